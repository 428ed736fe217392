' A configuration dialog that lets the user switch an XML export and an XML import on or off and
' edit their file, directory, system id and retention settings, all stored through a
' WinServiceClient. The constructor loads the stored settings into the controls and then calls
' ReloadState, which fetches both state snapshots and hands them to SetDialogState and
' SetInterfaceState to enable controls and build the status text and icon. Each edit handler reads
' a fresh setting object from the service, changes one field and saves the whole object back,
' usually followed by a 500 ms pause and a ReloadState. A timer repeats ReloadState on each tick,
' and the service client is closed when the form closes.
Option Strict On
Option Explicit On

Imports DevExpress.XtraEditors.Controls
Imports GARNELIA.WIN.Task
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.Client
Imports GARNELIA.WIN.Client.Task
Imports DevExpress.XtraEditors
Imports GARNELIA.WIN.Helper
Imports GARNELIA.WIN.Data

Namespace Modules.XmlInterface
Public Class XMLInterfaceConfigForm

    ''' <summary>
    ''' The only channel to stored settings and interface state; every read and write in this form
    ''' goes through it, and it is closed in the FormClosed handler, so no call should reach it
    ''' after the form has closed.
    ''' </summary>
    Private ReadOnly mServiceClient As WinServiceClient

    ''' <summary>
    ''' Export and import snapshots are replaced only by ReloadState; SetDialogState and
    ''' SetInterfaceState read both, so both must be loaded before either runs, which is why the
    ''' constructor calls ReloadState last.
    ''' </summary>
    Private mCurrentExportState As XmlExportStateInfo
    Private mCurrentImportState As XmlImportStateInfo

    ''' <summary>
    ''' Holds the last system id loaded or saved, so the Validated handler can skip a service round
    ''' trip when the text has not changed.
    ''' </summary>
    Private mCurrentSystemId As String

    ''' <summary>
    ''' Severity of the combined status; SetInterfaceState starts at Ok and only ever assigns
    ''' Warning or Error, so an Error from either section outranks a Warning set earlier by the
    ''' export section.
    ''' </summary>
    Private Enum InterfaceState
        None
        [Error]
        Warning
        Ok
    End Enum

#Region "Set dialog state"

    ''' <summary>
    ''' Rejects a missing client before any service call, sets the spin edit limits before the
    ''' stored days value is assigned, fills export then import fields, and ends with ReloadState so
    ''' that the state snapshots exist before the first SetDialogState.
    ''' </summary>
    Sub New(ByVal serviceClient As WinServiceClient)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        If (serviceClient Is Nothing) Then
            Throw New ArgumentNullException("serviceClient")
        End If

        mServiceClient = serviceClient

        'Set min/max values of spin edit controls 
        ImportArchiveDaysToKeepSpinEdit.Properties.MinValue = FieldDefinitions.XmlImportDaysToKeepArchiveMin
        ImportArchiveDaysToKeepSpinEdit.Properties.MaxValue = FieldDefinitions.XmlImportDaysToKeepArchiveMax

        'load the export settings
        Dim exportSetting As XmlExportSetting = mServiceClient.GetXmlExportSetting()
        ExportFileNameText.Text = exportSetting.XmlExportFileName
        ExportSystemIdTextBox.Properties.MaxLength = FieldDefinitions.XmlExportSystemIdLength
        ExportSystemIdTextBox.Text = exportSetting.XmlExportSystemId
        ' Seeding the cached id with the loaded value means leaving the system id box without
        ' editing it does not trigger a save.
        mCurrentSystemId = exportSetting.XmlExportSystemId

        'load the import settings
        Dim importSetting As XmlImportSetting = mServiceClient.GetXmlImportSetting
        ImportDirText.Text = importSetting.XmlImportDir
        ImportResultDirText.Text = importSetting.XmlImportResultDir
        ImportArchiveDirText.Text = importSetting.XmlImportArchiveDir
        ImportArchiveDaysToKeepSpinEdit.Value = importSetting.XmlImportArchiveDaysToKeep


        'get the xml interface state
        ReloadState()
    End Sub

    ''' <summary>
    ''' Applies one rule to both sections: the Enable button is active only while that part is off,
    ''' and every input and label of the part mirrors the Enable button, so paths, file name and
    ''' system id can be edited only while that part is disabled. For example, with export enabled
    ''' the Disable button is the only active export toggle and the file name box is greyed out.
    ''' </summary>
    Private Sub SetDialogState()
        'set the interface state
        SetInterfaceState()

        'set the export state
        ExportEnableButton.Enabled = Not mCurrentExportState.Enabled 'only enable the button if export is currently disabled and vice versa
        ExportDisableButton.Enabled = mCurrentExportState.Enabled
        ExportFileNameText.Enabled = ExportEnableButton.Enabled
        ExportFileNameLabel.Enabled = ExportEnableButton.Enabled
        ExportFileNameDescriptionLabel.Enabled = ExportEnableButton.Enabled
        ExportLocalFileLabel.Enabled = ExportEnableButton.Enabled
        ExportSystemIdTextBox.Enabled = ExportEnableButton.Enabled
        ExportSystemIdLabel.Enabled = ExportEnableButton.Enabled
        ExportSystemIdOptionalLabel.Enabled = ExportEnableButton.Enabled
        ExportSystemIdInfoLabel.Enabled = ExportEnableButton.Enabled
        ' The manual export button follows the Working flag of the export snapshot, not the
        ' Enabled flag, so it stays inactive after a failed run even while export is enabled.
        ExportManualExportButton.Enabled = mCurrentExportState.Working

        'set the import state
        ImportEnableButton.Enabled = Not mCurrentImportState.Enabled
        ImportDisableButton.Enabled = mCurrentImportState.Enabled

        ' Import inputs follow the same rule as export: editable only while import is off.
        ImportDirText.Enabled = ImportEnableButton.Enabled
        ImportDirLabel.Enabled = ImportEnableButton.Enabled
        ImportDirDescriptionLabel.Enabled = ImportEnableButton.Enabled

        ImportResultDirText.Enabled = ImportEnableButton.Enabled
        ImportResultDirLabel.Enabled = ImportEnableButton.Enabled
        ImportResultDirDescriptionLabel.Enabled = ImportEnableButton.Enabled

        ImportArchiveDirText.Enabled = ImportEnableButton.Enabled
        ImportArchiveDirLabel.Enabled = ImportEnableButton.Enabled
        ImportArchiveDirDescriptionLabel.Enabled = ImportEnableButton.Enabled

        ImportArchiveDaysToKeepSpinEdit.Enabled = ImportEnableButton.Enabled
        ImportArchiveDaysToKeepLabel.Enabled = ImportEnableButton.Enabled

        ImportLocalDirsLabel.Enabled = ImportEnableButton.Enabled
    End Sub

    ''' <summary>
    ''' Builds a multi-line status text with an export section, a separator line and an import
    ''' section, then picks the icon from the worst severity seen. Example: export working with 3
    ''' queued rows sets Warning, then an import whose Working flag is false sets Error, so the
    ''' error icon is shown; export failed and import working keeps Error.
    ''' </summary>
    Private Sub SetInterfaceState()
        'get the current interface state
        Dim currentState As InterfaceState = InterfaceState.Ok
        Dim message As New Text.StringBuilder

        ' When both parts are off, the neutral gear icon and a single sentence are shown and the
        ' severity logic is skipped entirely.
        If (mCurrentExportState.Enabled = False AndAlso mCurrentImportState.Enabled = False) Then
            'export and import are disabled
            InterfaceStateImage.Image = ImageCache.Gear48x48
            InterfaceStateText.Text = Translate._T("Die XML-Schnittstelle (Export/Import) ist nicht aktiviert.")
            Return
        End If

        If (mCurrentExportState.Enabled) Then
            'export is active
            If (mCurrentExportState.Working = False) Then
                'An error ocurred by the last export process
                currentState = InterfaceState.Error
                message.AppendLine(Translate._T("Fehler bei der XML-Export-Schnittstelle:"))
                message.AppendLine(mCurrentExportState.ErrorMessage)
            Else
                'Export is working
                message.AppendLine(Translate._T("Die XML-Export-Schnittstelle wurde erfolgreich gestartet."))
                message.AppendLine(Translate._T("Seit dem letzten Start der Export-Schnittstelle wurden %1 Datensätze exportiert.", CStr(mCurrentExportState.ExportedRowCount)))
                ' Queued rows only raise the state to Warning; with zero queued rows an enabled,
                ' working export leaves the state at Ok.
                If (mCurrentExportState.QueuedRowsCount > 0) Then
                    message.AppendLine(Translate._T("Hinweis: %1 Datensätze sind in der Warteschlange und werden mit dem nächsten XML-Export-Durchlauf exportiert.", CStr(mCurrentExportState.QueuedRowsCount)))
                    currentState = InterfaceState.Warning
                End If
            End If
        Else
            'export is disabled
            message.AppendLine(Translate._T("Die XML-Export-Schnittstelle ist nicht aktiviert."))
        End If

        ' The separator is written in every case that reaches this point, whichever of the two
        ' parts are enabled.
        message.AppendLine(Translate._C("---------------------------------------------------"))

        If (mCurrentImportState.Enabled) Then
            'import is enabled
            If (mCurrentImportState.Working = False) Then
                'An error ocurred by the last import process
                currentState = InterfaceState.Error
                message.AppendLine(Translate._T("Fehler bei der XML-Import-Schnittstelle:"))
                message.AppendLine(mCurrentImportState.ErrorMessage)
            Else
                'Import is working
                message.AppendLine(Translate._T("Die XML-Import-Schnittstelle wurde erfolgreich gestartet."))
                message.AppendLine(Translate._T("Seit dem letzten Start der Import-Schnittstelle wurden %1 Datensätze verarbeitet.", CStr(mCurrentImportState.ImportedRowCount)))
            End If
        Else
            'import is disabled
            message.AppendLine(Translate._T("Die XML-Import-Schnittstelle ist nicht aktiviert."))
        End If

        'set the icon at the dialogtop 
        Select Case currentState
            Case InterfaceState.Error
                InterfaceStateImage.Image = ImageCache.GearDelete48x48
            Case InterfaceState.Warning
                InterfaceStateImage.Image = ImageCache.GearWarning48x48
            Case InterfaceState.Ok
                InterfaceStateImage.Image = ImageCache.GearOk48x48
            Case Else
                Throw New InvalidEnumException()
        End Select

        'display the text at the dialogtop 
        InterfaceStateText.Text = message.ToString
    End Sub

#End Region

#Region "Enable/disable export"

    ''' <summary>
    ''' Refuses to enable export without a file name; only an exactly empty string is rejected here,
    ''' whereas the import checks use IsNullOrWhiteSpace.
    ''' </summary>
    Private Sub ExportEnableButton_Click(sender As Object, e As EventArgs) Handles ExportEnableButton.Click
        'do not activate the xml export if file name is not set
        If ExportFileNameText.Text = "" Then
            MsgBox(Translate._T("Wählen Sie zuerst einen Dateinamen für die XML-Exportdatei aus."),
                    MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
            Return
        End If

        ' Save, pause and reload run inside the WaitCursor scope, which is disposed when the block
        ' ends, including on an exception.
        Using mWaitCursor = New WaitCursor
            'enable the xml export
            Dim exportSetting As XmlExportSetting = mServiceClient.GetXmlExportSetting
            exportSetting.XmlExportEnabled = True
            ' The Sleep below blocks the UI thread for 500 ms between the save and the state
            ' reload, so the state read back is taken after that pause.
            mServiceClient.SaveXmlExportSetting(exportSetting)

            'Wait for 500 ms
            System.Threading.Thread.Sleep(500)

            'reload the interface state
            ReloadState()
        End Using
    End Sub

    ''' <summary>
    ''' Disabling needs confirmation; the dialog defaults to the second button (No) and only Yes
    ''' proceeds. Unlike enabling, the state is reloaded at once without the 500 ms pause.
    ''' </summary>
    Private Sub ExportDisableButton_Click(sender As Object, e As EventArgs) Handles ExportDisableButton.Click
        If (MsgBox(Translate._T("Achtung: Bis zur erneuten Aktivierung der Export-Schnittstelle werden keine " +
                "Zustände mehr für den Export berücksichtigt." +
                vbNewLine + vbNewLine +
                "Möchten Sie die Export-Schnittstelle dennoch deaktivieren?"),
                  MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2, MessageBoxIcon.Exclamation, Me) = DialogResult.Yes) Then

            'disable the xml export
            Dim exportSetting As XmlExportSetting = mServiceClient.GetXmlExportSetting
            exportSetting.XmlExportEnabled = False
            mServiceClient.SaveXmlExportSetting(exportSetting)

            'reload the interface state
            ReloadState()
        End If
    End Sub

    ''' <summary>
    ''' Runs one export on demand: Begin returns a task whose Id ties the wait dialog and the End
    ''' call to the same run, so End must come after Begin with that Id. On failure the result
    ''' message and details are shown; on success nothing is shown.
    ''' </summary>
    Private Sub ManualExportButton_Click(sender As Object, e As EventArgs) Handles ExportManualExportButton.Click
        'start the synchronous export
        Dim taskInfo As TaskInfo = mServiceClient.XmlExportSyncBegin
        TaskProgressMonitor.WaitDialog(Translate._T("Exportiere"), False, taskInfo.Id, TaskWaitFormStyle.GetMarqueeStyle(), False, Me)
        Dim syncResult As XmlExportSyncResult = mServiceClient.XmlExportSyncEnd(taskInfo.Id)

        'show error message if export failed
        If Not syncResult.SyncSuccessFull Then
            MsgBox(syncResult.ResultMessage + vbNewLine + syncResult.ResultDetails, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Hand, Me)
            Return
        End If

    End Sub

    ''' <summary>
    ''' Chooses the export file with a save dialog. A rooted current path starts the dialog in its
    ''' directory, e.g. "C:\Export\out.xml" starts in "C:\Export"; an empty or relative path starts
    ''' in the program data directory.
    ''' </summary>
    Private Sub ExportFileNameText_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles ExportFileNameText.ButtonClick
        'determine the current path
        Dim currentFilePath As String = ExportFileNameText.Text
        Dim initialDir As String

        If (IO.Path.IsPathRooted(currentFilePath)) Then
            'path is rooted => use the directory directory name as default path
            initialDir = IO.Path.GetDirectoryName(currentFilePath)
        Else
            initialDir = Configuration.ProgramDataDir
        End If

        'configure the save dialog
        SaveExportFileDialog.AddExtension = True
        ' CheckFileExists = False lets the user type a new file name, while CheckPathExists still
        ' requires the folder to exist and OverwritePrompt asks before an existing file is chosen.
        SaveExportFileDialog.CheckFileExists = False
        SaveExportFileDialog.CheckPathExists = True
        SaveExportFileDialog.DefaultExt = Translate._C("xml")
        SaveExportFileDialog.FileName = currentFilePath
        SaveExportFileDialog.Filter = Translate._T("XML-Datei (*.xml)|*.xml|Alle Dateien (*.*)|*.*")
        SaveExportFileDialog.FilterIndex = 0
        SaveExportFileDialog.InitialDirectory = initialDir
        SaveExportFileDialog.OverwritePrompt = True

        ' Cancelling the dialog leaves both the text box and the stored setting unchanged; on OK
        ' the name is saved immediately, independent of the Enable button.
        If (SaveExportFileDialog.ShowDialog() = DialogResult.OK) Then
            'set the selected file name
            ExportFileNameText.Text = SaveExportFileDialog.FileName

            'save the xml export file name
            Dim exportSetting As XmlExportSetting = mServiceClient.GetXmlExportSetting
            exportSetting.XmlExportFileName = ExportFileNameText.Text
            mServiceClient.SaveXmlExportSetting(exportSetting)

            'reload the interface state
            System.Threading.Thread.Sleep(500) 'Wait for 500 ms
            ReloadState()
        End If
    End Sub

    ''' <summary>
    ''' The timer is stopped before Close so that no further tick calls ReloadState on the way out.
    ''' </summary>
    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        ReloadTimer.Enabled = False
        Close()
    End Sub

    ''' <summary>
    ''' The service client is closed once the form has closed, whichever way it was closed.
    ''' </summary>
    Private Sub XMLExportConfigForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            mServiceClient.Close()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The timer is switched off while ReloadState runs so that a slow service call cannot overlap
    ''' with the next tick; if ReloadState throws, the re-enable below is not reached and the timer
    ''' stays off.
    ''' </summary>
    Private Sub ReloadTimer_Tick(sender As Object, e As EventArgs) Handles ReloadTimer.Tick
        ReloadTimer.Enabled = False

        ReloadState()

        ReloadTimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Both snapshots are fetched before SetDialogState because the status text and the control
    ''' states depend on export and import together.
    ''' </summary>
    Private Sub ReloadState()
        'receive the current export state
        mCurrentExportState = mServiceClient.GetXmlExportStateInfo()
        mCurrentImportState = mServiceClient.GetXmlImportStateInfo()

        SetDialogState()
    End Sub

    ''' <summary>
    ''' Saves the system id when focus leaves the box and the text differs by ordinal,
    ''' case-sensitive comparison, so "abc" changed to "ABC" is saved. The cache is updated only
    ''' after the save returns, so if the save throws, the next validation tries again.
    ''' </summary>
    Private Sub SystemIdTextBox_Validated(sender As Object, e As EventArgs) Handles ExportSystemIdTextBox.Validated
        'only save changes if current system id is changed
        If (String.Equals(mCurrentSystemId, ExportSystemIdTextBox.Text, StringComparison.Ordinal) = True) Then
            Return
        End If

        Dim exportSetting As XmlExportSetting = mServiceClient.GetXmlExportSetting
        exportSetting.XmlExportSystemId = ExportSystemIdTextBox.Text
        mServiceClient.SaveXmlExportSetting(exportSetting)
        mCurrentSystemId = ExportSystemIdTextBox.Text
    End Sub

#End Region

#Region "Enable/disable import"

    ''' <summary>
    ''' The three directories are checked in order import, result, archive; the first one that is
    ''' null, empty or whitespace gets a message and the focus, and nothing is saved.
    ''' </summary>
    Private Sub ImportEnableButton_Click(sender As Object, e As EventArgs) Handles ImportEnableButton.Click
        'check if the import directory is set
        If (String.IsNullOrWhiteSpace(ImportDirText.Text) = True) Then
            MsgBox(Translate._T("Wählen Sie zuerst das Importverzeichnis aus."),
                   MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
            ImportDirText.Focus()
            Return
        End If

        'check if the result directory is set
        If (String.IsNullOrWhiteSpace(ImportResultDirText.Text) = True) Then
            MsgBox(Translate._T("Wählen Sie zuerst das Ergebnisverzeichnis aus."),
                   MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
            ImportResultDirText.Focus()
            Return
        End If

        'check if the archive directory is set
        If (String.IsNullOrWhiteSpace(ImportArchiveDirText.Text) = True) Then
            MsgBox(Translate._T("Wählen Sie zuerst das Archivverzeichnis aus."),
                   MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
            ImportArchiveDirText.Focus()
            Return
        End If

        Using mWaitCursor = New WaitCursor
            'enable the xml import
            Dim importSetting As XmlImportSetting = mServiceClient.GetXmlImportSetting
            importSetting.XmlImportEnabled = True
            ' Only UserMessageException is caught: its message is shown and the handler returns
            ' without the pause and reload, so the dialog keeps showing the previous state. Any
            ' other exception propagates.
            Try
                mServiceClient.SaveXmlImportSetting(importSetting)
            Catch ex As UserMessageException
                MsgBox(ex.Message, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
                Return
            End Try

            'Wait for 500 ms
            System.Threading.Thread.Sleep(500)

            'reload the interface state
            ReloadState()
        End Using
    End Sub

    ''' <summary>
    ''' Same confirmation pattern as disabling export: the default button is No and the state is
    ''' reloaded without a pause.
    ''' </summary>
    Private Sub ImportDisableButton_Click(sender As Object, e As EventArgs) Handles ImportDisableButton.Click
        If (MsgBox(Translate._T("Achtung: Bis zur erneuten Aktivierung der Import-Schnittstelle werden keine " +
                "Daten mehr importiert." +
                vbNewLine + vbNewLine +
                "Möchten Sie die Import-Schnittstelle dennoch deaktivieren?"),
                  MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2, MessageBoxIcon.Exclamation, Me) = DialogResult.Yes) Then

            'disable the xml import
            Dim importSetting As XmlImportSetting = mServiceClient.GetXmlImportSetting
            importSetting.XmlImportEnabled = False
            mServiceClient.SaveXmlImportSetting(importSetting)

            'reload the interface state
            ReloadState()
        End If
    End Sub

    ''' <summary>
    ''' Picks the import directory, starting from the current path if it is rooted, otherwise from
    ''' the program data directory. Cancel returns before any save; on OK only XmlImportDir is
    ''' changed in a freshly fetched setting, saved, then the 500 ms pause and a reload follow.
    ''' </summary>
    Private Sub ImportDirText_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles ImportDirText.ButtonClick
        'determine the current path
        Dim currentPath As String = ImportDirText.Text

        If (IO.Path.IsPathRooted(currentPath) = False) Then
            currentPath = Configuration.ProgramDataDir
        End If

        Using openFolderDialog As New FolderBrowserDialog
            openFolderDialog.Description = Translate._T("Wählen Sie das Importverzeichnis aus.")
            openFolderDialog.ShowNewFolderButton = True
            openFolderDialog.SelectedPath = currentPath

            If (openFolderDialog.ShowDialog() <> DialogResult.OK) Then
                Return
            End If

            'get the selected folder name
            ImportDirText.Text = openFolderDialog.SelectedPath
        End Using

        'save the xml import directories
        Dim importSetting As XmlImportSetting = mServiceClient.GetXmlImportSetting
        importSetting.XmlImportDir = ImportDirText.Text
        mServiceClient.SaveXmlImportSetting(importSetting)

        'Wait for 500 ms
        System.Threading.Thread.Sleep(500)

        'reload the interface state
        ReloadState()
    End Sub

    ''' <summary>
    ''' Same flow as the import directory picker, but it stores the selection as XmlImportResultDir.
    ''' </summary>
    Private Sub ImportResultDirText_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles ImportResultDirText.ButtonClick
        'determine the current path
        Dim currentPath As String = ImportResultDirText.Text

        If (IO.Path.IsPathRooted(currentPath) = False) Then
            currentPath = Configuration.ProgramDataDir
        End If

        Using openFolderDialog As New FolderBrowserDialog
            openFolderDialog.Description = Translate._T("Wählen Sie das Ergebnisverzeichnis aus.")
            openFolderDialog.ShowNewFolderButton = True
            openFolderDialog.SelectedPath = currentPath

            If (openFolderDialog.ShowDialog() <> DialogResult.OK) Then
                Return
            End If

            'get the selected folder name
            ImportResultDirText.Text = openFolderDialog.SelectedPath
        End Using

        'save the xml import directories
        Dim importSetting As XmlImportSetting = mServiceClient.GetXmlImportSetting
        importSetting.XmlImportResultDir = ImportResultDirText.Text
        mServiceClient.SaveXmlImportSetting(importSetting)

        'Wait for 500 ms
        System.Threading.Thread.Sleep(500)

        'reload the interface state
        ReloadState()
    End Sub

    ''' <summary>
    ''' Same flow as the import directory picker, but it stores the selection as
    ''' XmlImportArchiveDir.
    ''' </summary>
    Private Sub ImportArchiveDirText_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles ImportArchiveDirText.ButtonClick
        'determine the current path
        Dim currentPath As String = ImportArchiveDirText.Text

        If (IO.Path.IsPathRooted(currentPath) = False) Then
            currentPath = Configuration.ProgramDataDir
        End If

        Using openFolderDialog As New FolderBrowserDialog
            openFolderDialog.Description = Translate._T("Wählen Sie das Archivverzeichnis aus.")
            openFolderDialog.ShowNewFolderButton = True
            openFolderDialog.SelectedPath = currentPath

            If (openFolderDialog.ShowDialog() <> DialogResult.OK) Then
                Return
            End If

            'get the selected folder name
            ImportArchiveDirText.Text = openFolderDialog.SelectedPath
        End Using

        'save the xml import directories
        Dim importSetting As XmlImportSetting = mServiceClient.GetXmlImportSetting
        importSetting.XmlImportArchiveDir = ImportArchiveDirText.Text
        mServiceClient.SaveXmlImportSetting(importSetting)

        'Wait for 500 ms
        System.Threading.Thread.Sleep(500)

        'reload the interface state
        ReloadState()
    End Sub

    ''' <summary>
    ''' Saves the days-to-keep value on every validation without comparing it to the stored value,
    ''' unlike the system id handler, and without a reload.
    ''' </summary>
    Private Sub ImportArchiveDaysToKeepSpinEdit_Validated(sender As Object, e As EventArgs) Handles ImportArchiveDaysToKeepSpinEdit.Validated
        Dim importSetting As XmlImportSetting = mServiceClient.GetXmlImportSetting
        ' CInt converts the Decimal value by rounding to the nearest integer with halves going to
        ' the even number, e.g. 2.5 becomes 2 and 3.5 becomes 4.
        importSetting.XmlImportArchiveDaysToKeep = CInt(ImportArchiveDaysToKeepSpinEdit.Value)
        mServiceClient.SaveXmlImportSetting(importSetting)
    End Sub

#End Region

    ''' <summary>
    ''' Cancels the default context-help mode triggered by the title bar help button and opens the
    ''' manual page for this dialog instead.
    ''' </summary>
    Private Sub XMLInterfaceConfigForm_HelpButtonClicked(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        'do not open the help in the context help
        e.Cancel = True

        'open the correct help page
        Helper.ManualHelper.OpenManual(ManualContentIndex.XmlInterfaceConfiguration, Me)
    End Sub
End Class
End Namespace
