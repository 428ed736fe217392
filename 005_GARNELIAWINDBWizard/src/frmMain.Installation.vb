Option Strict On
Option Explicit On


Imports DevExpress.XtraEditors
Imports System.IO
Imports System.Windows.Forms
Imports System.Drawing
Imports GARNELIA.Generic
Imports GARNELIA.WIN.Client
Imports GARNELIA.WIN.Data
Imports GARNELIA.WIN.Install
Imports GARNELIA.WIN.Utility
Imports GARNELIA.WIN.SetupToolBox
Imports GARNELIA.WIN.Types
Imports GARNELIA.WIN.Setup
Imports System.ComponentModel
Imports System.Environment
Imports System.Net.Sockets
Imports GARNELIA.WIN.SetupToolBox.SQLSetupCheck
Imports GARNELIA.WIN.Security
Imports GARNELIA.WIN.ServiceHost
Imports System.Linq
Imports GARNELIA.WIN.Install.PreCheck
Imports GARNELIA.WIN.DBWizard.ValidationResult
Imports GARNELIA.WIN.DBWizard.ValidationResultList

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Variables and Constants"


#End Region

#Region "Installing Database"

    ''' <summary>
    ''' Runs on the BackgroundWorker thread. The thread language is set first so that every
    ''' Translate call below, for log lines and status texts, uses the frontend language.
    ''' </summary>
    Private Sub bgInstallLocalDb_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgInstallLocalDb.DoWork

        ' Set the current language
        Translation.SetThreadLanguage(MainModule.gsFrontendLanguage)

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Install database language independet in background
        Dim SetupResult As New InstallResult
        ' The worker reads only the clone returned here, never mOptions directly. Page handlers
        ' that change mOptions on the UI thread therefore do not reach the running install.
        Dim options As InstallOptions = DirectCast(mOptions.Clone, InstallOptions)
        Dim setupLog As ISetupLog = Nothing

        Try

            ' The log writer is created inside the Try. If its constructor throws, the Catch below
            ' sees setupLog as Nothing and tries to open it once more.
            setupLog = New SetupLogWriter(options.SetupLogFileName)
            InstallToolbox.WriteSqlSetupLog(setupLog, Me.GetType().Name, Translate._T("Installationsprozess wird gestartet"))
            InstallToolbox.WriteSqlSetupLogOptions(setupLog, Me.GetType().Name, options)

            Dim status As BackgroundWorkerProgress = New BackgroundWorkerProgress(bgInstallLocalDb)
            ' Progress goes through the worker, so it reaches bgInstallLocalDb_ProgressChanged on
            ' the UI thread. Success is forced to True only when Run returns without throwing,
            ' whatever Run put in it.
            SetupResult = InstallHandler.Run(options, setupLog, status)
            SetupResult.Success = True

            InstallToolbox.WriteSqlSetupLog(setupLog, Me.GetType().Name, Translate._T("Installationsprozess abgeschlossen"))
            status.Report(Translate._T("Setup abgeschlossen"))

        Catch ex As Exception When Not Util.IsThreadAbortException(ex)

            If setupLog Is Nothing Then
                setupLog = New SetupLogWriter(options.SetupLogFileName)
            End If
            InstallToolbox.WriteSqlSetupLogException(setupLog, Me.GetType().Name, ex)
            InstallToolbox.WriteSqlSetupLog(setupLog, Me.GetType().Name, Translate._T("Installationsprozess fehlgeschlagen"))

            SetupResult.Success = False
            SetupResult.Exception = ex

        Finally
            ' The log is closed on every path. This releases the file before InstallDbFailed reads
            ' its last lines through GetLastLogLines.
            If Not setupLog Is Nothing Then
                setupLog.Close()
                setupLog = Nothing
            End If

            ' The SQL Server configuration ini file is removed whether setup succeeded or failed.
            ' Any error, including an empty path, is swallowed so that cleanup cannot replace the
            ' install result.
            Try
                System.IO.File.Delete(options.SqlServerConfigIniFile)
            Catch ex As Exception When Not Util.IsThreadAbortException(ex)
            End Try

            ' Extracted setup files are cleaned up only when an extraction directory was recorded
            ' in the options. A failure here is only logged.
            If Not String.IsNullOrWhiteSpace(options.SqlSetupExtractionDir) Then


                Try
                    SQLSetupToolBox.CleanupSQLSetupFiles(options.SqlSetupExtractionDir)
                Catch ex As Exception When Not Util.IsThreadAbortException(ex)
                    Log.Error("Fehler beim Löschen der extrahierten SQL Server Setup-Dateien", ex)
                End Try
            End If
        End Try

        ' The result is published under LockObject, and RunWorkerCompleted reads it under the same
        ' lock. This is the only hand-off between the two threads.
        SyncLock LockObject
            mSetupResult = SetupResult
        End SyncLock

    End Sub

    ''' <summary>
    ''' ProgressPercentage does not carry a percentage. It carries an InstallProgressIcon value that
    ''' chooses the step picture, and UserState carries the status text.
    ''' </summary>
    Private Sub bgInstallLocalDb_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs) Handles bgInstallLocalDb.ProgressChanged
        Dim message As String = TryCast(e.UserState, String)
        Dim iconIndex As InstallProgressIcon = CType(e.ProgressPercentage, InstallProgressIcon)

        lbl10Status.Text = Translate._T("", message)

        Select Case iconIndex
            Case InstallProgressIcon.DisableIcon
                pic10Scan.Visible = False

            Case InstallProgressIcon.CheckSystem
                pic10Scan.Image = ImageCache.ProgressIconCheckSystem
                pic10Scan.Visible = True

            Case InstallProgressIcon.ConfigureDb
                pic10Scan.Image = ImageCache.ProgressIconConfigureDatabase
                pic10Scan.Visible = True

            Case InstallProgressIcon.ConfigureService
                pic10Scan.Image = ImageCache.ProgressIconConfigureService
                pic10Scan.Visible = True

            ' Any number outside the four known icon values throws on the UI thread.
            Case Else
                Throw New InvalidEnumException
        End Select
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork. It works on a clone of the shared result taken under the
    ''' lock, and e.Error is not consulted.
    ''' </summary>
    Private Sub bgInstallLocalDb_RunWorkerCompleted(ByVal sender As Object, _
    ByVal e As RunWorkerCompletedEventArgs) Handles bgInstallLocalDb.RunWorkerCompleted
        Dim SetupResult As InstallResult

        SyncLock LockObject
            SetupResult = DirectCast(mSetupResult.Clone(), InstallResult)
        End SyncLock

        If SetupResult.Success Then
            ' Success
            InstallDbSuccess(SetupResult)

        Else
            ' Fail
            InstallDbFailed(SetupResult)

        End If
    End Sub

    ''' <summary>
    ''' The success text depends on SetupMode. Only install and update are valid, and any other mode
    ''' throws. A failed firewall setup adds a warning paragraph to the text.
    ''' </summary>
    Private Sub InstallDbSuccess(ByVal result As InstallResult)
        Dim messageSuccess As String

        Select Case mOptions.SetupMode
            Case SetupMode.InstallToClient
                messageSuccess = Translate._T("GARNELIA-WIN wurde erfolgreich auf diesem Arbeitsplatz installiert.")

            Case SetupMode.UpdateOnClient
                messageSuccess = Translate._T("GARNELIA-WIN wurde erfolgreich auf diesem Arbeitsplatz aktualisiert.")
            Case Else
                Throw New InvalidEnumException
        End Select

        If Not result.FirewallSuccess Then
            messageSuccess += vbNewLine & vbNewLine & GetFirewallWarningString()
        End If
        Page6SuccessMessage = messageSuccess

        ' A fresh install as ServerAndClient goes to the export page first. Page3ShowSuccessAfter
        ' makes btnOk on that page continue to the success page instead of closing the wizard.
        If mOptions.SetupMode = SetupMode.InstallToClient AndAlso mOptions.InstallRole = InstallRole.ServerAndClient Then
            Page3ShowSuccessAfter = True
            LoadDialogPage(DialogPageEnum.Page3Export, True)
        Else
            LoadDialogPage(DialogPageEnum.Page6Success, True)
        End If
    End Sub

    ''' <summary>
    ''' Routes a failure by the fail mode carried in a SetupFailedException. Any other exception
    ''' type defaults to ShowLogFileAndExit, which has no Case of its own and so ends in Case Else.
    ''' For example, a plain IOException leads to the support message form showing the last 20 log
    ''' lines.
    ''' </summary>
    Private Sub InstallDbFailed(ByVal result As InstallResult)
        Dim failedException = TryCast(result.Exception, SetupFailedException)
        Dim failMode As SetupFailMode = If(failedException Is Nothing, SetupFailMode.ShowLogFileAndExit, failedException.SetupFailMode)

        Select Case failMode
            Case SetupFailMode.RestartAssistent
                GotoAssistentStartPage()

            Case SetupFailMode.ShowLogFileAndRestartAssistent
                MsgBox(result.Exception.Message, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
                GotoAssistentStartPage()

            Case SetupFailMode.MBCheckRemoteService
                LoadDialogPage(DialogPageEnum.Page15NewServiceUpdate, True)

            Case SetupFailMode.ShowLogFileAndCheckSqlPort
                MsgBox(result.Exception.Message, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
                LoadDialogPage(DialogPageEnum.Page13ServiceConfig, True)

            Case SetupFailMode.ShowLogFileAndRestartConnect
                ' Page 5 is loaded before the message box, so the message appears over the
                ' connection page the user must correct.
                LoadDialogPage(DialogPageEnum.Page5ConnectOtherDb, False)
                MsgBox(result.Exception.Message, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)

            ' This fail mode is only valid with a UserInteractionRequiredException. Any other
            ' exception type is reported as a NotSupportedException.
            Case SetupFailMode.UserInteractionRequired
                If TypeOf result.Exception Is UserInteractionRequiredException Then
                    HandleUserInteractionRequiredException(result)
                Else
                    Throw New NotSupportedException(Translate._NT("Throw UserInteractionRequiredException to use SetupFailMode.UserInteractionRequired"))
                End If

            Case Else
                'Fehlermeldung ausgeben und Link zum Supportmail anbieten
                Dim logLines As String = ""
                Dim message As String = ""
                ' Log lines are collected only when a log file name is set. GetLastLogLines
                ' returns nothing for a missing file, and the "..." marker is added only when
                ' lines were found.
                If mOptions.SetupLogFileName <> "" Then
                    logLines = String.Join(vbNewLine, GetLastLogLines(mOptions.SetupLogFileName, 20).ToArray())
                    If logLines <> "" Then logLines = Translate._C("...") & vbNewLine & logLines
                End If

                Select Case mOptions.SetupMode
                    Case SetupMode.InstallToClient
                        message = Translate._T("Bei der Installation von GARNELIA-WIN ist ein Fehler aufgetreten.")
                    Case SetupMode.UpdateOnClient
                        message = Translate._T("Bei der Aktualisierung von GARNELIA-WIN ist ein Fehler aufgetreten.")
                    Case Else
                        Throw New InvalidEnumException
                End Select
                message += vbNewLine + vbNewLine + Translate._T("Bitte klicken Sie auf 'Protokoll speichern unter...' und senden Sie bitte die Datei an folgende E-Mail Adresse:")
                InstallFailureMessageForm.ShowMessage(message, Translate._C("support@helpdesk.example"), Translate._C("mailto:support@helpdesk.example"), mOptions.SetupLogFileName, logLines, Me)

                ' After a failed install the wizard returns to its start page. After a failed
                ' update it closes.
                If mOptions.SetupMode = SetupMode.InstallToClient Then
                    GotoAssistentStartPage()
                Else
                    Me.Close()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The buttons and icon of the message box come from the exception. Cancel closes the wizard.
    ''' Ok or Retry first lets RetryAction adjust mOptions and then starts the whole install again.
    ''' Any other button result throws.
    ''' </summary>
    Private Sub HandleUserInteractionRequiredException(ByVal result As InstallResult)
        Dim interactionException = DirectCast(result.Exception, UserInteractionRequiredException)

        Select Case CType(MsgBox(interactionException.Message, interactionException.MessageBoxOptions, Me), MsgBoxResult)
            Case MsgBoxResult.Cancel
                Me.Close()
            Case MsgBoxResult.Ok, MsgBoxResult.Retry
                If interactionException.RetryAction IsNot Nothing Then interactionException.RetryAction.Invoke(mOptions)
                StartInstallProcess()
            Case Else
                Throw New InvalidEnumException
        End Select
    End Sub

#End Region

#Region "Connect to Link File"

    Private Sub btn11UseLocalDb_Click(sender As Object, e As EventArgs) Handles btn11UseLocalDb.Click
        ResetToLocalDatabase()


    End Sub

    Private Sub btn1ConnectLinkFile_Click(sender As Object, e As EventArgs) Handles btn1ConnectLinkFile.Click
        ConnectLinkFile()
    End Sub

    ''' <summary>
    ''' The link file dialog opens in the user's Documents folder with the .wde extension preset. A
    ''' read or parse exception is turned into Nothing, so it gets the same message as a file that
    ''' yields no connection info.
    ''' </summary>
    Private Sub ConnectLinkFile()
        openImportDialog.DefaultExt = ".wde"
        openImportDialog.Filter = Configuration.ImportExportDialogFilter
        openImportDialog.FilterIndex = 1
        openImportDialog.InitialDirectory = [Environment].GetFolderPath([Environment].SpecialFolder.Personal)

        If openImportDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Dim exportInfo As ConnectInfoExport

            Try
                exportInfo = Util.GetConnectionInfoFromString(File.ReadAllText(openImportDialog.FileName))
            Catch ex As Exception When Not Util.IsThreadAbortException(ex)
                exportInfo = Nothing
            End Try

            ' The checks run in order: unreadable file, then format version, then a service
            ' address that points at this computer. Only a file that passes all three reaches the
            ' install.
            If exportInfo Is Nothing Then
                MsgBox(Translate._T("Die Verbindungseinstellungen konnten aus der Linkdatei nicht geladen werden."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)

            ElseIf exportInfo.Version <> 2 Then
                ' The format version must be exactly 2. Any other value, older or newer, gets the
                ' outdated-format message.
                MsgBox(Translate._T("Das Datenformat der Linkdatei ist veraltet. " & vbNewLine &
                                    "Starten Sie den Datenbankassistenten auf dem Server und erstellen Sie eine neue Linkdatei." & vbNewLine & vbNewLine &
                                    "Hinweis: Installieren Sie ggf. zuerst die aktuelle GARNELIA-WIN Version auf dem Server und Client, damit das aktuelle Datenformat für die erstellte Linkdatei verwendet wird."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)

            ElseIf exportInfo.SvcDNSName <> "" AndAlso Util.IsLocalhost(exportInfo.SvcDNSName) Then

                MsgBox(Translate._T("Die Verbindungseinstellungen in der Linkdatei verweisen auf diesen Computer als Serverdienst." & vbNewLine &
                                    "Die Linkdatei kann nur auf anderen Computern verwendet werden, um eine Verbindung zum Serverdienst auf diesem Computer herzustellen." & vbNewLine & vbNewLine &
                                    "Bitte verwenden Sie die Option 'IT-Experten Installation', um die Verbindungseinstellungen auf diesem Computer zu ändern."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
            Else
                'Restlichen Parms fuellen
                If Not Configuration.WinServiceHostingEnabled OrElse MsgBox(Translate._T("Achtung: Wenn Sie sich mit der angegebenen GARNELIA-WIN Datenbank verbinden wird der Serverdienst auf diesem Arbeitsplatz beendet und deinstalliert. Andere Computer können dann nicht mehr auf die GARNELIA-WIN Datenbank auf diesem Computer zugreifen."), MessageBoxButtons.OKCancel, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me) <> System.Windows.Forms.DialogResult.Cancel Then
                    'Parameter mOptions.Connect... uebergeben
                    InstallOptionsHandler.SetConnectToLinkFileOptions(mOptions, exportInfo)
                    ' Reached only after SetConnectToLinkFileOptions has filled mOptions. When
                    ' service hosting is enabled on this machine, it is reached only if the user
                    ' did not cancel the warning that the local service will be stopped and
                    ' uninstalled.
                    StartInstallProcess()
                End If
            End If
        End If

    End Sub


#End Region

#Region "Navigation"

    ''' <summary>
    ''' On first display the wizard is forced to the foreground and the start button of the current
    ''' page gets focus.
    ''' </summary>
    Private Sub frmMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Softwork.Forms.Util.SetForegroundWindow(Me)
        Me.BringToFront()
        FocusPageStartButton()
    End Sub


#End Region

#Region "Page 0 Button clicks"

    ''' <summary>
    ''' Highlights the install choice through arrow pictures, the 3D style and a green gradient, and
    ''' resets the colours of the other button. Page0InstallType is what btnOk_Click reads on page
    ''' 0.
    ''' </summary>
    Private Sub btn0InstallDatabase_Click(sender As Object, e As EventArgs) Handles btn0InstallDatabase.Click
        pic0Db.Image = My.Resources.Database64x64
        pic0ArrowLeft1.Image = My.Resources.Pfeil_r_check
        pic0ArrowLeft2.Image = My.Resources.Pfeil_links_2_checked
        pic0ArrowRight1.Image = My.Resources.Pfeil_l
        pic0ArrowRight2.Image = My.Resources.Pfeil_links

        btn0ConnectDatabase.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Default
        btn0InstallDatabase.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Style3D

        btn0InstallDatabase.Appearance.BackColor = Color.LightGreen
        btn0InstallDatabase.Appearance.BackColor2 = Color.Green
        btn0InstallDatabase.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        btn0ConnectDatabase.Appearance.BackColor = Color.Empty
        btn0ConnectDatabase.Appearance.BackColor2 = Color.Empty

        Page0InstallType = InstallTypeEnum.InstallDb
        SetNextButton(True)
    End Sub

    ''' <summary>
    ''' Mirror of the install choice: the right-hand arrows and the connect button are highlighted,
    ''' and the type becomes ConnectDb.
    ''' </summary>
    Private Sub btn0ConnectDatabase_Click(sender As Object, e As EventArgs) Handles btn0ConnectDatabase.Click
        pic0Db.Image = My.Resources.Database64x64
        pic0ArrowLeft1.Image = My.Resources.Pfeil_r
        pic0ArrowLeft2.Image = My.Resources.Pfeil_links_2
        pic0ArrowRight1.Image = My.Resources.Pfeil_l_check
        pic0ArrowRight2.Image = My.Resources.Pfeil_links_checked

        btn0InstallDatabase.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Default
        btn0ConnectDatabase.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Style3D

        btn0ConnectDatabase.Appearance.BackColor = Color.LightGreen
        btn0ConnectDatabase.Appearance.BackColor2 = Color.Green
        btn0ConnectDatabase.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        btn0InstallDatabase.Appearance.BackColor = Color.Empty
        btn0InstallDatabase.Appearance.BackColor2 = Color.Empty

        Page0InstallType = InstallTypeEnum.ConnectDb
        SetNextButton(True)
    End Sub

    ''' <summary>
    ''' Setting Unknown means that btnOk on page 0 shows the "choose an installation type" prompt,
    ''' and the Next button is disabled.
    ''' </summary>
    Private Sub ResetInstallTypeSelection()
        pic0ArrowRight1.Image = My.Resources.Pfeil_l
        pic0ArrowRight2.Image = My.Resources.Pfeil_links
        pic0ArrowLeft1.Image = My.Resources.Pfeil_r
        pic0ArrowLeft2.Image = My.Resources.Pfeil_links_2

        btn0ConnectDatabase.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Default
        btn0InstallDatabase.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Default

        Page0InstallType = InstallTypeEnum.Unknown
        SetNextButton(False)
    End Sub

    ''' <summary>
    ''' Custom mode skips btnOk and goes straight to the custom database page.
    ''' </summary>
    Private Sub btn0ExportMode_Click(sender As Object, e As EventArgs) Handles btn0ExportMode.Click
        Page0InstallType = InstallTypeEnum.Custom
        LoadDialogPage(DialogPageEnum.Page2CustomDatabase, True)
    End Sub

#End Region

#Region "Page 13 Config Service ports"

    Private Sub btn13CheckLocal_Click(sender As Object, e As EventArgs) Handles btn13CheckLocal.Click
        If CheckPage13PortUsed() Then
            MsgBox(Translate._T("Der TCP-Port wurde erfolgreich geprüft."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Information, Me)
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the port can be used. The user has already been told when it cannot.
    ''' </summary>
    Private Function CheckPage13PortUsed() As Boolean
        If IsPortUsedByOtherApplication(CInt(txt13LocalPort.Value)) Then
            MsgBox(Translate._T("Der TCP-Port wird bereits durch eine andere Anwendung belegt und kann für den GARNELIA-WIN Serverdienst nicht verwendet werden."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' A port counts as available when it is unused, or when it is the configured hosting port and
    ''' the service is running and holding it. For example, with port 8000 busy, the service running
    ''' and a hosting port of 8000, the result is False. With the service stopped, the result is
    ''' True.
    ''' </summary>
    Private Function IsPortUsedByOtherApplication(ByVal port As Integer) As Boolean
        If Util.IsPortUnused(port, True, False) Then
            ' port is not used at all
            Return False
        End If

        If ServiceUtil.IsServiceRunning("GARNELIA-WIN-Service") AndAlso port = Configuration.WinServiceHostingPort Then
            ' GARNELIA-WIN-Service hält den Port geöffnet
            Return False
        End If
        ' Port wird von einer anderen Anwendung belegt
        Return True
    End Function

    Private Sub btn13CheckRemote_Click(sender As Object, e As EventArgs) Handles btn13CheckRemote.Click
        If Page13CheckRemoteService() Then
            MsgBox(Translate._T("Die Verbindung zum Serverdienst wurde erfolgreich geprüft."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Information, Me)
        End If
    End Sub

    ''' <summary>
    ''' The check has three steps. It rejects a server name that means this computer. It asks the
    ''' remote service for its database id. It then reads the id stored in the database that
    ''' mOptions.ConnectInfo points to. The connection passes only when both ids match, so
    ''' mOptions.ConnectInfo must already be set by page 4 or 5.
    ''' </summary>
    Private Function Page13CheckRemoteService() As Boolean
        Dim client As WinServiceClient = Nothing
        Dim connectInfo = New ServiceConnectInfo
        connectInfo.Server = txt13RemoteServer.Text
        connectInfo.Port = CInt(txt13RemotePort.Value)

        If Util.IsLocalhost(connectInfo.Server) Then
            MsgBox(Translate._T("Der angegebene Servername entspricht diesem Arbeitsplatz. Wenn Sie den Serverdienst auf diesem Arbeitsplatz ausführen möchten, nutzen Sie bitte die Auswahl 'Den Serverdienst auf diesem Arbeitsplatz installieren'."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
            Return False

        Else
            Dim databaseIdService As String

            Try
                client = New WinServiceClient(MainModule.gsFrontendLanguage, connectInfo, Nothing)
                databaseIdService = client.CreateDatabaseId()

            Catch ex As Exception When Not Util.IsThreadAbortException(ex)
                MsgBox(ex.Message, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
                Return False

            Finally
                ' The service client is closed on every path, including the early Return in the
                ' Catch.
                If Not client Is Nothing Then
                    client.Close()
                    client = Nothing
                End If
            End Try

            Dim databaseId As String
            Dim db As SqlDatabase = Nothing

            Try
                db = InstallToolbox.GetDBObject(mOptions.ConnectInfo)
                ' TOP 1 ordered by Id, so the row with the lowest Id in the setting table decides
                ' which database id is compared.
                databaseId = db.GetSqlResult(Translate._C("SELECT TOP 1 [databaseId] FROM [setting] ORDER BY [Id] ASC"), "")

            Catch ex As Exception When Not Util.IsThreadAbortException(ex)
                Log.Error("Es konnte keine Verbindung zu dem angegebenen Serverdienst hergestellt werden.", ex)
                MsgBox(Translate._T("Es konnte keine Verbindung zu dem angegebenen Serverdienst hergestellt werden."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
                Return False

            Finally
                If Not db Is Nothing Then
                    db.Close()
                    db = Nothing
                End If
            End Try

            ' Both ids were read successfully at this point. A mismatch means the service and this
            ' workstation use different databases.
            If databaseIdService <> databaseId Then
                MsgBox(Translate._T("Die Datenbankverbindung auf diesem Arbeitsplatz unterscheidet sich von der Datenbankverbindung des Serverdienst. Für einen fehlerfreien Betrieb muss dieser Arbeitsplatz und der Serverdienst die gleiche Datenbank verwenden." & vbNewLine & vbNewLine &
                                    "Bitte korrigieren Sie die Konfiguration der Datenbankverbindung auf diesem Arbeitsplatz."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
                Return False
            End If

            Return True
        End If
    End Function

    ''' <summary>
    ''' Both radio buttons raise CheckedChanged when the choice switches, so the state is refreshed
    ''' twice. Focus moves only for the button that became checked.
    ''' </summary>
    Private Sub opt13RemoteService_CheckedChanged(sender As Object, e As EventArgs) Handles opt13RemoteService.CheckedChanged
        SetPage13DialogState()
        If opt13RemoteService.Checked Then txt13RemoteServer.Focus()
    End Sub

    Private Sub opt13LocalService_CheckedChanged(sender As Object, e As EventArgs) Handles opt13LocalService.CheckedChanged
        SetPage13DialogState()
        If opt13LocalService.Checked Then txt13LocalPort.Focus()
    End Sub

    ''' <summary>
    ''' The local choice enables the port box and local check. The remote choice enables the server,
    ''' port and remote check. The uninstall warning shows only for a remote service while this
    ''' machine hosts the service.
    ''' </summary>
    Private Sub SetPage13DialogState()
        Dim isLocalService = opt13LocalService.Checked

        txt13LocalPort.Enabled = isLocalService
        btn13CheckLocal.Enabled = isLocalService
        txt13RemoteServer.Enabled = Not isLocalService
        txt13RemotePort.Enabled = Not isLocalService
        btn13CheckRemote.Enabled = Not isLocalService

        If opt13RemoteService.Checked And Configuration.WinServiceHostingEnabled Then
            lbl13UninstallWarning.Visible = True
        Else
            lbl13UninstallWarning.Visible = False
        End If
    End Sub

#End Region

    Private Function GetFirewallWarningString() As String
        Return Translate._T("Achtung: Die installierte Firewall konnte nicht automatisch konfiguriert werden. Beim Zugriff auf die GARNELIA-WIN-Daten von einem anderen Arbeitsplatz kann dies zu Problemen führen. Wenden Sie sich ggf. an Ihren Netzwerkadministrator.")

    End Function

    Private Sub btn15ExitUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn15ExitUpdate.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keeps the instance box in step with a "server\instance" name. For "SRV\SQLEXPRESS", IndexOf
    ''' gives 3 and Substring(4, 14 - 3 - 1) gives "SQLEXPRESS", shown in the disabled box.
    ''' GetPage5ConnectInfo ignores the instance box whenever the server name contains a backslash.
    ''' </summary>
    Private Sub txt5Servername_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txt5Servername.EditValueChanged
        Dim instanceName As String
        Dim instanceNamePosition As Integer
        Dim servername As String

        instanceName = ""
        instanceNamePosition = -1
        servername = ""

        servername = CStr(txt5Servername.Text)
        If String.IsNullOrWhiteSpace(servername) Then
            ' The box is cleared only when it was disabled, that is, when the instance came from
            ' the server name. An instance name the user typed survives edits to a plain server
            ' name.
            If Not txt5InstanceName.Enabled Then
                txt5InstanceName.Enabled = True
                txt5InstanceName.Text = ""
            End If
            Return
        End If

        If Not servername.Contains("\") Then

            If Not txt5InstanceName.Enabled Then
                txt5InstanceName.Enabled = True
                txt5InstanceName.Text = ""
            End If
            Return

        End If
        instanceNamePosition = servername.IndexOf("\", StringComparison.CurrentCultureIgnoreCase)

        ' A trailing backslash, as in "SRV\", leaves no instance text. The box is disabled and
        ' emptied rather than calling Substring with length 0.
        If servername.Length <= instanceNamePosition + 1 Then
            txt5InstanceName.Enabled = False
            txt5InstanceName.Text = ""
            Exit Sub
        End If

        instanceName = servername.Substring(instanceNamePosition + 1, servername.Length - instanceNamePosition - 1)

        txt5InstanceName.Enabled = False
        txt5InstanceName.Text = instanceName

    End Sub

    ''' <summary>
    ''' Starting minimized only applies to autostart, so the option is disabled without it.
    ''' </summary>
    Private Sub Chk6Autostart_CheckedChanged(sender As Object, e As EventArgs) Handles Chk6Autostart.CheckedChanged
        Chk6MinimizeStart.Enabled = CBool(Chk6Autostart.Checked)
    End Sub


#Region " Windows Form-Designer-generierter Code "

    ''' <summary>
    ''' Disposes designer components before the base form.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub


    'Wird vom Windows Form-Designer benötigt.

#End Region


End Class
