' Imports orders from a CSV file through a wizard dialog with four stacked pages, running the work
' in two background stages. The Next button stores the chosen encoding, and StartImport opens the
' file, bundles it with a database object in a CSVImportInfo and starts bgCheck, which reads the
' orders. On completion, the UI thread asks about duplicates and then starts bgImport, which
' imports the orders through a service client. Both workers report to the form through
' IProgress.Progress, whose tag string selects the worker. Progress throws a cancel exception once
' cancellation is pending. Each worker's outcome is routed by SetImportResult to the success page,
' the failure page or closing, and DialogPage with SetDialogState decides which page and buttons
' show.
Imports System.IO
Imports GARNELIA.WIN.DB.DTO.CSV
Imports GARNELIA.WIN.Client

Namespace Modules.OrderManagement
Public Class CSVImportForm
    Implements IProgress

    ''' <summary>
    ''' The value decides which page panel is visible and what the Next button does.
    ''' </summary>
    Private Enum DialogPageEnum
        SelectFile = 0
        ImportProgress = 1
        SuccessMessage = 2
        FailureMessage = 3
    End Enum

    ''' <summary>
    ''' Passed as the ReportProgress user state, carrying position, total and status text from the
    ''' worker thread to the UI thread.
    ''' </summary>
    Private Class ProgressInfo
        Public Property TextInfo As String
        Public Property CurrentPos As Long
        Public Property Count As Long

        Public Sub New(ByVal currentPos As Long, ByVal count As Long, ByVal textInfo As String)
            Me.TextInfo = textInfo
            Me.CurrentPos = currentPos
            Me.Count = count
        End Sub

    End Class

    ''' <summary>
    ''' Tags handed to the business layer and returned through Progress, so Progress can tell which
    ''' worker is reporting.
    ''' </summary>
    Private Const PROGRESS_CHECK As String = "PROGRESS_CHECK"
    Private Const PROGRESS_IMPORT As String = "PROGRESS_IMPORT"

    ''' <summary>
    ''' Every change is followed by a call to SetDialogState so the visible page matches.
    ''' </summary>
    Private Property DialogPage As DialogPageEnum = DialogPageEnum.SelectFile
    ''' <summary>
    ''' Kept as a template because ShowResultSuccess overwrites the label text, which would lose the
    ''' placeholder for a later run.
    ''' </summary>
    Dim mSuccessMessage As String
    Private mCancelFlagSet As Boolean = False

    ''' <summary>
    ''' Time of the last status update, used by SetProgressInfo to throttle repeated texts.
    ''' </summary>
    Private mLastStatusRefresh As Date = Now

    ''' <summary>
    ''' Dieser Konstrukter ist der Standart Konstrukter.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' TranslateControls does not cover lblSuccessMessage; its text is translated on the next
        ' line and kept as the success template.
        Call Me.TranslateControls()

        mSuccessMessage = Translate.TranslateString(lblSuccessMessage.Text)

        Me.Size = New Size(374, 224)

        ' Restores the last file and encoding. Item order must stay Default then UTF8, because
        ' StartImport maps index 0 and 1 in that order. A negative stored index leaves the combo
        ' unselected.
        txtFilename.Text = Configuration.LastCSVImportFile
        Dim importFormat As Integer = Configuration.LastCSVImportFileFormat
        Call Me.cboImportFileFormat.Properties.Items.Clear()
        Call Me.cboImportFileFormat.Properties.Items.Add(System.Text.Encoding.Default.EncodingName)
        Call Me.cboImportFileFormat.Properties.Items.Add(System.Text.Encoding.UTF8.EncodingName)
        If importFormat >= 0 Then
            Me.cboImportFileFormat.SelectedIndex = importFormat
        End If
        ' DialogPage starts at SelectFile, so the dialog opens on the file selection page.
        Call SetDialogState()

    End Sub

#Region "Private Methoden"

    '''<summary>
    '''Übersetzt alle Controls des Formulars in der Oberfläche.
    '''</summary>
    Private Sub TranslateControls()
        Translate.TranslateProperty(Me.Text)
        Translate.TranslateProperty(CType(Me.lblImportMessage, Label).Text)
        Translate.TranslateProperty(CType(Me.lblDatabase, Label).Text)
        Translate.TranslateProperty(Me.page1SelectFile.Text)

        Translate.TranslateProperty(CType(Me.lblTextInfo, Label).Text)
        Translate.TranslateProperty(Me.page2Progress.Text)

        Translate.TranslateProperty(CType(Me.lblImportFailure, Label).Text)
        Translate.TranslateProperty(Me.page4Failure.Text)

        Translate.TranslateProperty(Me.page3Success.Text)

        Translate.TranslateProperty(Me.panCancel.Text)
        Translate.TranslateProperty(Me.panCancel.TextBottom)

        Translate.TranslateProperty(Me.panNext.Text)
        Translate.TranslateProperty(Me.panNext.TextBottom)
    End Sub

    ''' <summary>
    ''' One button serves three pages: close after failure, close and remember the file after
    ''' success, or start from the file page. panNext is hidden during ImportProgress, and that
    ''' value ends in Case Else.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Select Case DialogPage
            Case DialogPageEnum.FailureMessage
                Call Me.CloseImport(False)
            Case DialogPageEnum.SuccessMessage
                Call Me.CloseImport(True)
            Case DialogPageEnum.SelectFile
                ' With nothing selected the import uses index 0, the system default encoding.
                Dim importFileFormat As Integer = 0
                If cboImportFileFormat.SelectedIndex >= 0 Then
                    importFileFormat = cboImportFileFormat.SelectedIndex
                End If
                ' Stored before StartImport because StartImport reads the encoding from
                ' Configuration, not from the combo box.
                Configuration.LastCSVImportFileFormat = importFileFormat
                Call Me.StartImport()
            Case Else
                Throw New ArgumentException
        End Select
    End Sub

    ''' <summary>
    ''' A missing or unopenable file shows a message and leaves the dialog on the file page. The
    ''' read-only stream, allowing other readers, is handed to the worker inside importInfo.
    ''' </summary>
    Private Sub StartImport()
        Dim importInfo As New CSVImportInfo()

        Dim filename As String = Me.txtFilename.Text

        Dim filestream As FileStream = Nothing
        If Not File.Exists(filename) Then
            Dim exception As New GARNELIA.WIN.DB.DTO.CSV.FileNotFoundException()
            Call GlobalFunctions.MsgBox(exception.Message, MsgBoxStyle.Exclamation, gsAppTitle)
            Exit Sub
        End If
        Try
            filestream = IO.File.Open(filename, FileMode.Open, FileAccess.Read, FileShare.Read)
        Catch ex As Exception
            Dim exception As New OpenFileException()
            Call GlobalFunctions.MsgBox(exception.Message, MsgBoxStyle.Exclamation, gsAppTitle)
            Exit Sub
        End Try

        importInfo.Filename = filename
        importInfo.FileStream = filestream
        ' This database object stays open through both workers and is closed by CloseDatabase when
        ' the run ends or stops early.
        importInfo.DB = GetDBObject()
        importInfo.App = New GARNELIA.WIN.DB.Application(importInfo.DB, Nothing)

        ' Any stored value other than 0 or 1 falls back to the system default encoding.
        Select Case Configuration.LastCSVImportFileFormat
            Case 0
                importInfo.Encoding = System.Text.Encoding.Default
            Case 1
                importInfo.Encoding = System.Text.Encoding.UTF8
            Case Else
                importInfo.Encoding = System.Text.Encoding.Default
        End Select
        ' RunWorkerAsync returns at once, so the page switch below happens while the check is
        ' already running.
        Me.bgCheck.RunWorkerAsync(importInfo)
        Me.DialogPage = DialogPageEnum.ImportProgress
        Call SetDialogState()
    End Sub

    Private Sub ShowResultSuccess(ByVal importResult As CSVImportResult)
        ' Fills the stored template's placeholder with the row count, for example 12 imported rows
        ' yields the template with 12 inserted.
        lblSuccessMessage.Text = Translate._P(mSuccessMessage, CStr(importResult.RowsImported))
        Me.DialogPage = DialogPageEnum.SuccessMessage
        Call SetDialogState()
    End Sub

    Private Sub ShowResultFailure(ByVal exception As CSVException)
        Me.txtException.Text = exception.Message
        Me.DialogPage = DialogPageEnum.FailureMessage
        Call SetDialogState()
    End Sub

    ''' <summary>
    ''' The IsDisposed guard lets worker completions call this after the form is gone. Only a
    ''' successful run remembers the file name.
    ''' </summary>
    Private Sub CloseImport(ByVal success As Boolean)
        If Me.IsDisposed Then
            Exit Sub
        End If

        If success Then
            Configuration.LastCSVImportFile = txtFilename.Text
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' All four pages are placed at the same location and size, and exactly one is shown for the
    ''' current DialogPage. Result pages show only an OK button, the file page shows Next and
    ''' Cancel, and the progress page shows only Cancel.
    ''' </summary>
    Private Sub SetDialogState()
        page1SelectFile.Location = New Point(7, 12)
        page1SelectFile.Size = New Size(354, 136)
        page2Progress.Location = page1SelectFile.Location
        page2Progress.Size = page1SelectFile.Size
        page3Success.Location = page1SelectFile.Location
        page3Success.Size = page1SelectFile.Size
        page4Failure.Location = page1SelectFile.Location
        page4Failure.Size = page1SelectFile.Size

        page1SelectFile.Visible = (DialogPage = DialogPageEnum.SelectFile)
        page2Progress.Visible = (DialogPage = DialogPageEnum.ImportProgress)
        page3Success.Visible = (DialogPage = DialogPageEnum.SuccessMessage)
        page4Failure.Visible = (DialogPage = DialogPageEnum.FailureMessage)

        If DialogPage = DialogPageEnum.SuccessMessage Or DialogPage = DialogPageEnum.FailureMessage Then
            btnNext.Image = UIImageCache.Instance.exit22xp
            panNext.Text = Translate._T("Ok")
            panNext.TextBottom = Translate._T("Schließen")
            panNext.Visible = True
            panCancel.Visible = False
            Exit Sub
        End If

        If DialogPage = DialogPageEnum.SelectFile Then
            btnNext.Image = UIImageCache.Instance.next22xp
            panNext.Text = Translate._T("Weiter")
            panNext.TextBottom = Translate._T("Starten")
            panNext.Visible = True
            panCancel.Visible = True
            Exit Sub
        End If

        If DialogPage = DialogPageEnum.ImportProgress Then
            panNext.Visible = False
            panCancel.Visible = True
            Exit Sub
        End If

        Throw New ArgumentException
    End Sub

#End Region

    Private Sub btnSearchSoundFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearchSoundFile.Click

        Dim currFilename As String = Me.txtFilename.Text
        ' Starts the picker in the current file's folder, or in the personal documents folder if
        ' that folder does not exist. Cancelling the picker leaves the text box unchanged.
        Dim initialFolder As String = Softwork.IO.File.GetDirectory(currFilename)
        If Not Directory.Exists(initialFolder) Then
            initialFolder = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        End If

        Me.dlgOpenOrder.Title = Translate._T("Auftragsliste öffnen...")
        Me.dlgOpenOrder.InitialDirectory = initialFolder
        Me.dlgOpenOrder.FileName = ""
        Me.dlgOpenOrder.Filter = ConfigurationOld.GetCSVFileFilter()
        Me.dlgOpenOrder.FilterIndex = 1

        If Not (Me.dlgOpenOrder.ShowDialog = Windows.Forms.DialogResult.OK) Then Exit Sub

        Me.txtFilename.Text = dlgOpenOrder.FileName

    End Sub

    ''' <summary>
    ''' Runs on a worker thread, so the translation language is set for this thread first. Only
    ''' CSVException is caught and turned into the result. The database is closed in that case
    ''' because no import follows.
    ''' </summary>
    Private Sub bgCheck_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgCheck.DoWork
        Call Translation.SetThreadLanguage(Configuration.Language)

        Dim importInfo As CSVImportInfo = CType(e.Argument, CSVImportInfo)

        Try
            importInfo.Orders = importInfo.App.BO.CSVImport.GetOrderImportInfo(importInfo, Me, CSVImportForm.PROGRESS_CHECK)
            ' A file without orders is treated as a CSV error and reaches the failure page.
            If importInfo.Orders.Count = 0 Then
                Throw New CSVNoRowException()
            End If
            e.Result = importInfo

        Catch ex As CSVException
            e.Result = ex
            Call CloseDatabase(importInfo)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. A null result or anything other than CSVImportInfo is passed to
    ''' SetImportResult. A successful check leads to the duplicate question and then to the import
    ''' worker.
    ''' </summary>
    Private Sub bgCheck_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgCheck.RunWorkerCompleted
        If e.Result Is Nothing Then
            Call Me.SetImportResult(e.Result)
            Exit Sub
        End If

        If Not e.Result.GetType() Is GetType(CSVImportInfo) Then
            Call Me.SetImportResult(e.Result)
            Exit Sub
        End If

        Dim importInfo As CSVImportInfo = CType(e.Result, CSVImportInfo)

        ' Hides the record counter and shows a full bar while the duplicate question is open.
        Me.lblRecordNumber.Visible = False
        Me.prgImport.Value = Me.prgImport.Maximum

        ' If the user declines, the database is closed here because bgImport will not run to close
        ' it.
        If Not Me.DuplicationCheck(importInfo) Then
            Call CloseDatabase(importInfo)
            Me.CloseImport(False)
            Exit Sub
        End If

        Me.lblRecordNumber.Visible = True
        Me.bgImport.RunWorkerAsync(importInfo)
    End Sub

    Private Function DuplicationCheck(ByVal importInfo As CSVImportInfo) As Boolean
        ' Only orders marked as duplicates and not already skipped count. With none, the import
        ' continues without asking.
        If importInfo.Orders.Where(Function(qItem) qItem.Duplicate = True And qItem.Skip = False).Count = 0 Then Return True

        Dim duplicateform = New CSVDuplicateForm()
        ' The dialog's Boolean result decides whether the import goes ahead.
        Return duplicateform.ShowDialog(importInfo, Me)
    End Function

    ''' <summary>
    ''' Imports through the business layer using a service client with a silent exception handler.
    ''' The Finally block closes the client and the database whether the import succeeds, fails with
    ''' a CSV error or throws anything else.
    ''' </summary>
    Private Sub bgImport_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgImport.DoWork
        Call Translation.SetThreadLanguage(Configuration.Language)

        Dim server As WinServiceClient = Nothing
        Dim importInfo As CSVImportInfo = CType(e.Argument, CSVImportInfo)
        Try

            ' Created inside the outer Try so the Finally block also runs when the import call
            ' fails.
            server = New WinServiceClient(Configuration.Language, New SilentServiceExceptionHandler(Translate._T("Serverdienst")))
            Try
                Dim importResult As CSVImportResult = importInfo.App.BO.CSVImport.Import(importInfo, Me, PROGRESS_IMPORT, server)
                e.Result = importResult

            Catch ex As CSVException
                e.Result = ex
            End Try
        Finally
            If Not server Is Nothing Then
                server.Close()
                server.Dispose()
                server = Nothing
            End If

            Call CloseDatabase(importInfo)
        End Try
    End Sub

    ''' <summary>Closes the database object opened in StartImport, once: after the import, or where the import does not start.</summary>
    Private Shared Sub CloseDatabase(importInfo As CSVImportInfo)
        If Not importInfo.DB Is Nothing Then
            importInfo.DB.Close()
            importInfo.DB = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Both workers share SetProgressInfo. ProgressChanged runs on the UI thread, so the controls
    ''' can be set directly.
    ''' </summary>
    Private Sub bgImport_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgImport.ProgressChanged
        Call SetProgressInfo(CType(e.UserState, ProgressInfo))
    End Sub
    Private Sub bgCheck_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgCheck.ProgressChanged
        Call SetProgressInfo(CType(e.UserState, ProgressInfo))
    End Sub

    ''' <summary>
    ''' Setzt die Pregress Anzeige / Dialog
    ''' </summary>
    ''' <param name="progressInfo">Objekt mit Aktionsangabe, aktueller Pos und Gesamtanzahl</param>
    Private Sub SetProgressInfo(ByVal progressInfo As ProgressInfo)
        ' Skips an update that repeats the current text within 250 ms of the last one. For
        ' example, the same text 100 ms later is dropped, while a new text always shows. Math.Abs
        ' treats a clock difference in either direction alike.
        If lblTextInfo.Text = progressInfo.TextInfo AndAlso Math.Abs(Now.Subtract(mLastStatusRefresh).TotalMilliseconds) < 250 Then
            Exit Sub
        End If
        ' A count of 0 means no total is known, so the counter and bar are hidden.
        If progressInfo.Count = 0 Then
            Me.lblRecordNumber.Visible = False
            Me.prgImport.Visible = False
        Else
            ' Raises the total so the bar value never exceeds its maximum. For example, position
            ' 105 of 100 shows 105 of 105 with a full bar.
            If progressInfo.Count < progressInfo.CurrentPos Then
                progressInfo.Count = progressInfo.CurrentPos
            End If
            Me.lblRecordNumber.Text = Translate._T("Datensatz %1 von %2", CStr(progressInfo.CurrentPos), CStr(progressInfo.Count))
            Me.prgImport.Minimum = 0
            Me.prgImport.Maximum = CInt(progressInfo.Count)
            Me.prgImport.Value = CInt(progressInfo.CurrentPos)
            If Not Me.lblRecordNumber.Visible Then Me.lblRecordNumber.Visible = True
            If Not Me.prgImport.Visible Then Me.prgImport.Visible = True
        End If
        Me.lblTextInfo.Text = progressInfo.TextInfo
        mLastStatusRefresh = Now
    End Sub

    Private Sub bgImport_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgImport.RunWorkerCompleted
        Call Me.SetImportResult(e.Result)
    End Sub

    ''' <summary>
    ''' A user cancel closes the dialog without a message and is tested before the general
    ''' CSVException branch. Only an object whose exact type is Exception is rethrown; any other
    ''' type raises an ArgumentException.
    ''' </summary>
    Private Sub SetImportResult(result As Object)
        If result Is Nothing Then
            Throw New ArgumentException(Translate._NT("unexpected result type"))
        End If
        If TypeOf result Is CSVUserCancelException Then
            Me.CloseImport(False)
        ElseIf TypeOf result Is CSVImportResult Then
            Me.ShowResultSuccess(CType(result, CSVImportResult))
        ElseIf (TypeOf result Is CSVException) Then
            Me.ShowResultFailure(CType(result, CSVException))
        Else
            If result.GetType Is GetType(Exception) Then
                Throw CType(result, Exception)
            End If
            Throw New ArgumentException(Translate._NT("unexpected result type"))
        End If
    End Sub

    ''' <summary>
    ''' Called by the business layer on the worker thread. The tag selects the worker. A pending
    ''' cancellation throws CSVUserCancelException to unwind the running business call. Any other
    ''' tag is ignored.
    ''' </summary>
    Public Sub Progress(ByVal pos As Long, ByVal count As Long, ByVal tag As Object, ByVal info As String, ByRef cancel As Boolean) Implements IProgress.Progress
        If tag = CSVImportForm.PROGRESS_CHECK Then
            If Me.bgCheck.CancellationPending Then
                Throw New CSVUserCancelException()
            End If
            ' The percentage is unused; all values travel in the ProgressInfo object.
            Me.bgCheck.ReportProgress(0, New ProgressInfo(pos, count, info))
        ElseIf tag = CSVImportForm.PROGRESS_IMPORT Then
            If Me.bgImport.CancellationPending Then
                Throw New CSVUserCancelException()
            End If
            Me.bgImport.ReportProgress(0, New ProgressInfo(pos, count, info))

        End If
    End Sub
    ''' <summary>
    ''' Closing the form raises FormClosing, which asks the workers to stop.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click
        Call CloseImport(False)
    End Sub

    Private Sub frmCSVImport_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' CancelAsync only sets a flag. A running worker stops at its next Progress call.
        Me.bgImport.CancelAsync()
        Me.bgCheck.CancelAsync()
    End Sub

    Private Sub CSVImportForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' Restores the stored window position when the form loads.
            Configuration.LoadWindowPos(Me)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub CSVImportForm_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' Saves the window position for the next time the dialog opens.
            Configuration.SaveWindowPos(Me)
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
End Namespace
