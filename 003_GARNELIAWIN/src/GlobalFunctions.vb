' Wraps message boxes. One overload forwards to the Visual Basic MsgBox and is hidden from editor
' completion. The other shows a MessageBox captioned with the application's product name.
Imports System.Reflection
Imports System.Security
Imports GARNELIA.WIN.Resources

Friend Module GlobalFunctions

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
    Public Function MsgBox(prompt As String, buttons As MsgBoxStyle, title As String) As MsgBoxResult
        'für die MSGBOX unter VB6
        Return Global.Microsoft.VisualBasic.MsgBox(prompt, buttons, title)
    End Function

    Public Function MsgBox(ByVal text As String, ByVal buttons As MessageBoxButtons, ByVal defaultButton As MessageBoxDefaultButton, ByVal icon As MessageBoxIcon, ByVal owner As IWin32Window) As DialogResult
        ' MessageBox.Show takes the icon before the default button, unlike this signature.
        Return MessageBox.Show(owner, text, My.Application.Info.ProductName, buttons, icon, defaultButton)
    End Function

End Module
