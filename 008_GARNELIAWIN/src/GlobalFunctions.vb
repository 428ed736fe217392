' Wraps message box calls behind one name for the project, and the second overload always supplies
' a fixed application title.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports GARNELIA.WIN.Exceptions

Friend Module GlobalFunctions

	'Braucht man weil man sonst in Visual Studio so einen dummen Fehler hat
	<EditorBrowsable(EditorBrowsableState.Never)>
	Public Function MsgBox(ByVal prompt As String, ByVal buttons As MsgBoxStyle,
									 ByVal title As String) As MsgBoxResult
		' The call is qualified with Interaction so it reaches the runtime MsgBox rather than
		' recursing into this module's own overloads.
		Return Interaction.MsgBox(prompt, buttons, title)
	End Function

	Public Function MsgBox(ByVal text As String, ByVal buttons As MessageBoxButtons,
									 ByVal defaultButton As MessageBoxDefaultButton, ByVal icon As MessageBoxIcon,
									 owner As IWin32Window) As DialogResult
		Return MessageBox.Show(owner, text, "WINtoApplication - GARNELIA Signaltechnik GmbH + Co. KG", buttons, icon, defaultButton)
	End Function
End Module
