' Shows a modal progress dialog that loads a report's data source on a background worker as soon
' as the dialog appears, and lets the user cancel. The worker opens a database connection and a
' service client, then asks the provider for the data, passing the form as the progress sink. Any
' failure is stored in the Exception property instead of being thrown. The completion handler
' reads that property, sets DialogResult to OK or Cancel and closes the form, leaving the result
' in DataSource. The window position is loaded on Load and saved on FormClosed.
Imports GARNELIA.WIN.Client
Imports GARNELIA.WIN.Data

Namespace Reporting
Public Class ReportProgressForm
    Implements GARNELIA.WIN.IProgress

    ''' <summary>
    ''' Provider and argument are stored before the dialog is shown, and the worker only starts on
    ''' Shown, so both are set before DoWork reads them.
    ''' </summary>
    Public Sub New(provider As ReportProvider, dataSourceArgument As Object)
        InitializeComponent()

        TranslateControls()

        Me.Provider = provider
        Me.DataSourceArgument = dataSourceArgument
    End Sub

    ''' <summary>
    ''' Each text is copied to a local, translated through TranslateProperty, then written back to
    ''' its control.
    ''' </summary>
    Private Sub TranslateControls()
        Dim text As String = Me.Text
        Translate.TranslateProperty(text)
        Me.Text = text

        With Me.lblTitle
            text = .Text
            Translate.TranslateProperty(text)
            .Text = text
        End With

        With Me.btnCancel
            text = .Text
            Translate.TranslateProperty(text)
            .Text = text
        End With
    End Sub

    Private Sub ReportProgressForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            bgQueryDataSource.RunWorkerAsync()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ReportProgressForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            Configuration.SaveWindowPos(Me)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "Background Worker"
#Region "Daten abfragen"
    Private Sub bgQueryDataSource_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgQueryDataSource.DoWork
        ' Runs on a pool thread, so the configured language is set here for translated messages
        ' raised during the query.
        Translation.SetThreadLanguage(Configuration.Language)
        Dim sdb As SqlDatabase = Nothing
        Dim client As WinServiceClient = Nothing
        Dim app As DB.Application
        Dim startTime As DateTime = Now
        Try
            sdb = MainModule.GetDBObject()
            If sdb Is Nothing Then
                ' The completion handler shows this type as a message box instead of logging it.
                Throw New UserMessageException(Translate._T("Die Datenbankverbindung konnte nicht hergestellt werden."))
            End If

            client = New WinServiceClient(Configuration.Language, New WIN.SilentServiceExceptionHandler(Translate._T("Serverdienst")))
            app = New DB.Application(sdb, client)

            ' Passing Me routes the provider's progress calls to Progress, which returns the
            ' cancel flag.
            DataSource = Provider.GetDataSource(app, DataSourceArgument, Me)

            ' Keeps the dialog up for at least 700 ms; a query finishing after 200 ms waits about
            ' 500 ms more in 10 ms sleeps.
            While Now.Subtract(startTime).TotalMilliseconds < 700
                Threading.Thread.Sleep(10)
            End While
            ' Cancel is checked again after the provider returns, so a late click still ends as an
            ' abort.
            If CancelPressed Then
                Throw New UserAbortException()
            End If

        Catch ex As Exception
            Exception = ex
        Finally
            ' Runs on success and on failure, so the client and connection are released either
            ' way.
            If client IsNot Nothing Then
                client.Close()
                client.Dispose()
                client = Nothing
            End If
            If sdb IsNot Nothing Then
                sdb.Close()
                sdb = Nothing
            End If
        End Try
    End Sub

    Private Sub bgQueryDataSource_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgQueryDataSource.RunWorkerCompleted
        If Exception IsNot Nothing Then
            Dim exType As Type = Exception.[GetType]()
            ' Compares exact types, so subclasses fall through to the logging branch; an abort
            ' closes silently.
            If exType = GetType(UserMessageException) Then
                Call GlobalFunctions.MsgBox(Exception.Message, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
            ElseIf exType = GetType(UserAbortException) Then
            Else
                Log.Error("Die Report-Daten konnten nicht abgefragt werden", Exception)
                ' Handed to the program's handler: Mono drops what RunWorkerCompleted throws, and the dialog would stay open.
                ExceptionHandler.HandleException(Exception)
            End If

            ' Every stored exception, including an abort, ends with Cancel.
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        Else
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub
#End Region

#Region "ProgressFrom ProgressDelegate"
    Private Delegate Sub ProgressDelegate(pos As Long, count As Long, tag As Object, info As String, ByRef cancel As Boolean)

    Public Sub Progress(pos As Long, count As Long, tag As Object, info As String, ByRef cancel As Boolean) Implements GARNELIA.WIN.IProgress.Progress
        ' From the worker thread the call is marshalled to the UI thread; the ByRef cancel travels
        ' in the argument array and is read back from args(4) after Invoke.
        If InvokeRequired Then
            Dim d As New ProgressDelegate(AddressOf Progress)
            Dim args As Object() = New Object() {pos, count, tag, info, cancel}
            Invoke(d, args)
            cancel = CBool(args(4))
        Else
            lblStatus.Text = info

            cancel = CancelPressed
        End If
    End Sub

#End Region

#End Region

#Region "Cancel"
    ''' <summary>
    ''' Written on the UI thread by the button and read by Progress and by the worker after the
    ''' query.
    ''' </summary>
    Private Property CancelPressed As Boolean = False

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Disabling the button stops repeated clicks; the flag takes effect at the next progress
        ' call.
        btnCancel.Enabled = False
        CancelPressed = True
    End Sub

#End Region


#Region "Laden und Speichern der Formularpositionen und Grössen"
    Private Sub ReportProgressForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Configuration.LoadWindowPos(Me)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Properties"
    Public Property Provider As ReportProvider
    Public Property DataSourceArgument As Object
    Public Property DataSource As Object = Nothing
    Public Property Exception As Exception = Nothing
#End Region
End Class
End Namespace
