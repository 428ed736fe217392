' Handles the print preview's CSV export and CSV send commands. It shows a CSV options dialog and
' then a save-file dialog, and hands the writing to the report's provider, cast to
' ICustomCSVExport, together with the held DataSource. After a successful write, export offers to
' open the file and send mails it through MAPI. Failures while writing are forwarded to the
' optional exception handler.
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Export
Imports DevExpress.XtraReports.UI


Namespace Reporting.Export

    ''' <summary>
    ''' Generic over the row type so that the exact list given to the constructor reaches ExportCSV
    ''' unchanged.
    ''' </summary>
    Public Class ExportToCsvCommandHandler(Of RowType)
        Inherits ExportToCsvCommandHandler
        Implements ICommandHandler

        Public Property Report As XtraReport
        Public Property DataSource As List(Of RowType) = Nothing
        Private ReadOnly mExceptionHandler As IExceptionHandler = Nothing


        Sub New(report As XtraReport, dataSource As List(Of RowType), exceptionHandler As IExceptionHandler)
            Me.Report = report
            Me.DataSource = dataSource
            Me.mExceptionHandler = exceptionHandler
        End Sub


        Public Function CanHandleCommand(command As PrintingSystemCommand, printControl As IPrintControl) As Boolean Implements ICommandHandler.CanHandleCommand
            ' Only these two commands are claimed, so every other command is left to the preview's
            ' own handling.
            Return (command = PrintingSystemCommand.ExportCsv) Or (command = PrintingSystemCommand.SendCsv)
        End Function

        Public Sub HandleCommand(command As PrintingSystemCommand, args() As Object, printControl As IPrintControl, ByRef handled As Boolean) Implements ICommandHandler.HandleCommand
            If CanHandleCommand(command, printControl) = False Then Return
            ' Set before any dialog opens, so cancelling either dialog still stops the default CSV
            ' handling from running.
            handled = True

            ' CSV Options anzeigen und warten, dass Speichern geklickt wurde
            Dim savedAt As String
            ' The options form stays undisposed until after ExportCSV, because its CsvOptions are
            ' read there.
            Using csvOptsFrm As New CSVExportOptionsForm()
            If csvOptsFrm.ShowDialog <> DialogResult.OK Then Return

            Using saveDlg As New SaveFileDialog()
            saveDlg.AddExtension = True
            saveDlg.AutoUpgradeEnabled = True
            saveDlg.CheckPathExists = True
            ' The report's DisplayName becomes the proposed file name, and AddExtension appends
            ' the selected filter's extension.
            saveDlg.FileName = Report.DisplayName
            saveDlg.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            saveDlg.OverwritePrompt = True
            saveDlg.RestoreDirectory = True
            saveDlg.SupportMultiDottedExtensions = True
            saveDlg.Title = _T("CSV-Datei speichern")
            saveDlg.Filter = ConfigurationOld.GetCSVFileFilter()
            saveDlg.FilterIndex = 1

            ' Cancelling returns before anything is written, so savedAt is only ever used after a
            ' path was chosen.
            If saveDlg.ShowDialog() <> DialogResult.OK Then Return
            savedAt = saveDlg.FileName
            End Using

            ' Custom Export
            Dim reportProvider As ReportProvider = Util.GetReportProvider(Report)
            ' DirectCast requires the provider to implement ICustomCSVExport; otherwise
            ' InvalidCastException is raised here, before the Try.
            Dim cp = DirectCast(reportProvider, ICustomCSVExport)
            Try
                ' A False result ends the command without offering to open or mail the file.
                If cp.ExportCSV(savedAt, Me.DataSource, csvOptsFrm.CsvOptions) = False Then Return
            Catch ex As Exception
                handled = True
                ' With no handler supplied, the null-conditional call does nothing and the
                ' exception is dropped.
                mExceptionHandler?.HandleException(Me, ex)
                Return
            End Try
            End Using

            If command = PrintingSystemCommand.ExportCsv Then
                ' Open (=console start)
                If GlobalFunctions.MsgBox(_T("Möchten Sie diese Datei öffnen?"), MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button1, MessageBoxIcon.Question, Nothing) = DialogResult.Yes Then
                    Try
                        ' Starting a file path opens it with its associated application; errors
                        ' are only shown in a message box.
                        Process.Start(savedAt)
                    Catch ex As Exception
                        GlobalFunctions.MsgBox(ex.Message, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Error, Nothing)
                    End Try
                End If
            ElseIf command = PrintingSystemCommand.SendCsv Then
                ' Email
                Dim sender As New EmailSender()
                ' Default options are used, so no recipient or subject is set here.
                Dim options As EmailOptions = New EmailOptions()
                Try
                    sender.Send({savedAt}, options)
                Catch ex As Exception
                    ' Send failures are both shown to the user and passed to the exception
                    ' handler.
                    GlobalFunctions.MsgBox(ex.Message, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Error, Nothing)
                    handled = True
                    mExceptionHandler?.HandleException(Me, ex)
                End Try
            End If
        End Sub


        ''' <summary>
        ''' Exposes the protected SendCore through a public Send, which always goes through
        ''' SendViaMAPI with IntPtr.Zero as its third argument.
        ''' </summary>
        Private Class EmailSender
            Inherits EmailSenderBase

            Public Sub Send(files() As String, options As EmailOptions)
                SendCore(files, options)
            End Sub

            Protected Overrides Sub SendCore(files() As String, options As EmailOptions)
                MyBase.SendViaMAPI(files, options, IntPtr.Zero)
            End Sub
        End Class

    End Class

End Namespace
