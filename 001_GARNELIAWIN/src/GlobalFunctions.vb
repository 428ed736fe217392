Imports System.ComponentModel
Imports System.Windows.Forms

Module GlobalFunctions
#Region "MsgBox Replacement"
    ''' <summary>
    ''' Displays a message in a dialog box, waits for the user to click a button, and then returns the result.
    ''' </summary>
    ''' <param name="prompt">[in] Required. String expression displayed in the dialog box as the message. The maximum length of prompt is approximately 1024 characters, depending on the characters you use. If prompt is a multiple line string, you can separate the lines using a carriage return character (Chr(13)), a linefeed character (Chr(10)), or carriage return-linefeed character combination (Chr(13) & Chr(10)) between each line.</param>
    ''' <param name="buttons">[in] Optional. Numeric expression that is the sum of values specifying the number and type of buttons to display, the icon style to use, the identity of the default button, and the modality of the message box. If omitted, the default value for buttons is 0.</param>
    ''' <param name="title">[in] Optional. String expression displayed in the title bar of the dialog box. If you omit title, the application name is placed in the title bar.</param>
    ''' <returns>Types of MsgBoxResult values a dialog box displays when it finishes execution.</returns>
    ''' <remarks>
    ''' The Buttons argument settings are listed in Parameters.
    ''' </remarks>
    <EditorBrowsable(EditorBrowsableState.Never)>
    Public Function MsgBox(prompt As String, buttons As Microsoft.VisualBasic.MsgBoxStyle, title As String) As Microsoft.VisualBasic.MsgBoxResult
        Return Global.Microsoft.VisualBasic.Interaction.MsgBox(prompt, buttons, title)
    End Function
    ''' <summary>
    ''' Displays a message bar.
    ''' </summary>
    ''' <param name="text">[in] Required. String expression displayed in the dialog box as the message. The maximum length of prompt is approximately 1024 characters, depending on the characters you use. If prompt is a multiple line string, you can separate the lines using a carriage return character (Chr(13)), a linefeed character (Chr(10)), or carriage return-linefeed character combination (Chr(13) & Chr(10)) between each line.</param>
    ''' <param name="buttons">One of the System.Windows.Forms.MessageBoxButtons values that specifies which buttons to display in the message box.</param>
    ''' <param name="defaultButton">One of the System.Windows.Forms.MessageBoxDefaultButton values that specifies the default result of the message box.</param>
    ''' <param name="icon">One of the MessageBoxIcon values that specifies the icon to display in the message box.</param>
    ''' <param name="owner">[in] Optional. Indicates the owner window used when displaying the MessageBox.</param>
    ''' <returns>One of the System.Windows.Forms.DialogResult values.</returns>
    Public Function MsgBox(text As String, buttons As MessageBoxButtons, defaultButton As MessageBoxDefaultButton, icon As MessageBoxIcon, owner As IWin32Window) As DialogResult
        Return MessageBox.Show(owner, text, MainModule.ApplicationName, buttons, icon, defaultButton)
    End Function
#End Region
End Module
