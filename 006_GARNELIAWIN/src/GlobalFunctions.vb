''' <summary>
''' Wraps two message box calls: one passes straight through to Interaction.MsgBox and is hidden
''' from editor completion lists, and the other shows a MessageBox owned by the given window and
''' always titled gsAppTitle.
''' </summary>
Module GlobalFunctions

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
    Public Function MsgBox(prompt As String, buttons As MsgBoxStyle, title As String) As MsgBoxResult
        Return Interaction.MsgBox(prompt, buttons, title)
    End Function

    Public Function MsgBox(text As String, buttons As MessageBoxButtons, defaultButton As MessageBoxDefaultButton, icon As MessageBoxIcon, owner As System.Windows.Forms.IWin32Window) As DialogResult

        Return System.Windows.Forms.MessageBox.Show(owner, text, gsAppTitle, buttons, icon, defaultButton)

    End Function

End Module
