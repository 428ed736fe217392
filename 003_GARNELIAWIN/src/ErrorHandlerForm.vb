' Shows a loaded exception report: the constructor stores the report file path and parsed report
' and shows the top exception's message, the detail button replaces it with the whole
' inner-exception chain and stack frames, and the save button copies the report file to a place
' the user picks.
Imports GARNELIA.WIN.Forms
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.Resources

Friend Class ErrorHandlerForm
#Region "Class members"
    Private mFilename As String
    Private mReport As ExceptionReportInfo
#End Region

#Region "Konstruktor"
    Public Sub New(filename As String, report As ExceptionReportInfo)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mFilename = filename
        mReport = report
        ' Bare line feeds become CRLF so that multi-line messages break correctly in Windows text
        ' controls.
        MessageText.Text = mReport.Exception.Message.Replace(vbLf, vbCrLf)
    End Sub
#End Region

#Region "Control event handlers"
    Private Sub DetailButton_Click(sender As Object, e As EventArgs) Handles DetailButton.Click
        MessageText.Text = GetDetailMessage(mReport)
        DetailButton.Visible = False
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Close()
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click

        dlgSave.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        dlgSave.FileName = Format(Now(), _C("")) & _C(".xml")

        If dlgSave.ShowDialog() = DialogResult.OK Then
            Try
                Cursor.Current = Cursors.WaitCursor
                ' Copies the original file instead of re-serializing mReport, and overwrites any
                ' existing target file.
                IO.File.Copy(mFilename, dlgSave.FileName, True)
                Cursor.Current = Cursors.Default

                ' Disabled only after a successful copy, so a failed save can be retried.
                SaveButton.Enabled = False
            Catch ex As Exception
                Global.GARNELIA.WIN.GlobalFunctions.MsgBox(_T("Fehler beim Speichern des Fehlerberichts") & vbCrLf & ex.Message.ToString, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
            End Try
        End If
    End Sub
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Walks from the outer exception inward via InnerException. Each level adds its class and
    ''' message, a blank line, a call list heading, then one line per stack frame.
    ''' </summary>
    Private Function GetDetailMessage(report As ExceptionReportInfo) As String
        'Fehlermeldung
        Dim e As ExceptionInfo = report.Exception
        Dim result As String = ""

        While e IsNot Nothing
            ' Adds a separating line break before every level after the first.
            If result <> "" Then
                result += vbCrLf
            End If
            result += _T("(%1) %2", e.ClassName, e.Message) & vbCrLf & vbCrLf

            'Call list
            result += _T("Aufrufliste:") & vbCrLf
            For Each sf As ExceptionStackFrameInfo In e.StackFrames
                result += sf.Namespace & "." & sf.ModuleName & "." & sf.Method & _C("()") & vbCrLf
            Next

            e = e.InnerException
        End While

        Return result
    End Function
#End Region
End Class
