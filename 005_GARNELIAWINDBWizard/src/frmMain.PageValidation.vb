#Region "Imports"

Imports System.IO
Imports GARNELIA.WIN.Data
Imports GARNELIA.WIN.Install
Imports GARNELIA.WIN.SetupToolBox

#End Region 'Imports

Partial Public Class frmMain
    Inherits Form

#Region "Private Methods"

    ''' <summary>
    ''' Builds the plain-text summary of a link file. It has a database section and a service
    ''' section, and the password is always masked. An address assigned by DHCP is prefixed with "*
    ''' ". The DHCP footnote is added once if either list holds such an address.
    ''' </summary>
    Private Function GetConnectInfoText(ByVal info As ConnectInfoExport) As String
        Dim text As String = ""
        Dim displayDhcpNote As Boolean = False

        text &= _T("1. Verbindung zu Datenbank") & gsCRLF & gsCRLF
        text &= _T("Servername: %1", info.DNSName) & gsCRLF
        If info.DNSDomain <> "" Then
            text &= _T("Domain: %1", info.DNSDomain) & gsCRLF
        End If
        text &= _T("Instanz: %1", info.InstanceName) & gsCRLF
        text &= _T("Datenbank: %1", info.Database) & gsCRLF
        text &= _T("Benutzer: %1", info.Username) & gsCRLF
        text &= _T("Passwort: %1", "*****") & gsCRLF

        If info.IPAddresses.Count > 0 Then
            text &= gsCRLF
            text &= _T("IP-Adressen für alternative Suche:") & gsCRLF
            For Each ipInfo In info.IPAddresses
                text &= If(ipInfo.IsDHCP, _C("* "), "") + ipInfo.IPAddress & gsCRLF
            Next

            ' Sets the flag but does not add the note here, so one note covers both address lists.
            If info.IPAddresses.Where(Function(qItem) qItem.IsDHCP).Count > 0 Then displayDhcpNote = True
        End If


        text &= gsCRLF

        text &= _T("2. Verbindung zu Serverdienst") & gsCRLF & gsCRLF
        text &= _T("Servername: %1", info.SvcDNSName) & gsCRLF
        If info.SvcDNSDomain <> "" Then
            text &= _T("Domain: %1", info.SvcDNSDomain) & gsCRLF
        End If
        text &= _T("TCP-Port: %1", info.SvcPort) & gsCRLF

        If info.SvcIPAddresses.Count > 0 Then
            text &= gsCRLF
            text &= _T("IP-Adressen für alternative Suche:") & gsCRLF
            For Each ipsvcInfo In info.SvcIPAddresses
                text &= If(ipsvcInfo.IsDHCP, _C("* "), "") + ipsvcInfo.IPAddress & gsCRLF
            Next

            If info.SvcIPAddresses.Where(Function(qItem) qItem.IsDHCP).Count > 0 Then displayDhcpNote = True
        End If

        If displayDhcpNote Then
            text &= gsCRLF
            text &= _T("* Achtung: Die markierten IP-Adressen wurden per DHCP zugewiesen und können sich in Zukunft ändern.")
        End If

        Return text
    End Function

#End Region 'Private Methods

#Region "Page 0: Installation Type"

#Region "Properties"

#End Region 'Properties

    ''' <summary>
    ''' Opens the custom database page and loads its content.
    ''' </summary>
    Private Sub btn1CustomDatabase_Click(sender As Object, e As EventArgs) Handles btn1CustomDatabase.Click
        LoadDialogPage(DialogPageEnum.Page2CustomDatabase, loadContent:=True)
    End Sub

    ''' <summary>
    ''' Starts the automatic local installation directly, without going through the page 0
    ''' selection.
    ''' </summary>
    Private Sub btn1SetupLocalDatabase_Click(sender As Object, e As EventArgs) Handles btn1SetupLocalDatabase.Click
        StartAutoInstall()
    End Sub

#End Region 'Page 0: Installation Type


    ''' <summary>
    ''' Setzt die aktuell verwendete lokale Datenbank zurück, legt eine neue GARNELIA-WIN Datenbank an und startet die Installation.
    ''' </summary>
    Private Sub ResetToLocalDatabase()
        ' The reset options must be in mOptions before the install starts, because the install
        ' worker works from a clone of mOptions.
        InstallOptionsHandler.SetResetToLocalDatabaseOptions(mOptions)

        StartInstallProcess()
    End Sub


    ''' <summary>
    ''' btnOk acts as Next or Finish, depending on DialogPage. Each case either validates and moves
    ''' on, stays on the page, starts the install, or closes the wizard. Any unknown page throws.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Select Case DialogPage
            Case DialogPageEnum.Page0InstallType
                Select Case Page0InstallType
                    Case InstallTypeEnum.InstallDb
                        StartAutoInstall()

                    Case InstallTypeEnum.ConnectDb
                        ConnectLinkFile()

                    Case Else
                        MsgBox(_T("Bitte wählen Sie eine Installationsart."), MsgBoxStyle.Exclamation, gsAppTitle)
                End Select

            Case DialogPageEnum.Page1Welcome
                Close()

            Case DialogPageEnum.Page2CustomDatabase
                If opt2GarneliaDb.Checked Then
                    LoadDialogPage(DialogPageEnum.Page4ConnectGarneliaDb, loadContent:=True)
                Else
                    LoadDialogPage(DialogPageEnum.Page5ConnectOtherDb, loadContent:=True)
                End If

            Case DialogPageEnum.Page3Export
                ' The return value is not checked, so the wizard moves on or closes even when the
                ' link file was not saved.
                Page3SaveExportFile()

                If Page3ShowSuccessAfter Then
                    LoadDialogPage(DialogPageEnum.Page6Success, loadContent:=True)
                Else
                    Close()
                End If

            Case DialogPageEnum.Page4ConnectGarneliaDb '# Zu Page13ServiceConfig oder verbleibe auf Page4ConnectGarneliaDb, falls ungültige Daten eingegeben wurden
                If SavePage4GarneliaDb() Then
                    LoadDialogPage(DialogPageEnum.Page13ServiceConfig, loadContent:=True)
                End If

            Case DialogPageEnum.Page5ConnectOtherDb
                ' Both ValidationFailed and InstallStarted keep page 5 shown. After
                ' InstallStarted, the install's completion handler decides the next page.
                Select Case SavePage5OtherDb()
                    Case SavePage5ActionEnum.ValidationFailed
                        '# verbleibe auf Page5ConnectOtherDb

                    Case SavePage5ActionEnum.InstallStarted
                        '# verbleibe auf Page5ConnectOtherDb

                    Case SavePage5ActionEnum.ShowServiceConfig
                        LoadDialogPage(DialogPageEnum.Page13ServiceConfig, loadContent:=True)

                    Case Else
                        Throw New InvalidEnumException
                End Select

            Case DialogPageEnum.Page6Success
                SavePage6Options()
                Close()

            Case DialogPageEnum.Page9InstallLocalDbInfo
                ' Only the return value decides whether to install. When the check closes the
                ' wizard, it also returns False, so no install starts.
                Dim exitForm As Boolean = False
                If ValidatePage9LocalDbInstallInfo(exitForm) Then
                    StartInstallProcess()
                End If

            Case DialogPageEnum.Page13ServiceConfig
                If ValidatePage13ServiceConnection() Then
                    ' For a local service, the remote server becomes localhost and both ports get
                    ' the same value, with role Server. For example, local port 8000 gives
                    ' LocalPort = RemotePort = 8000. For a remote service, only the remote fields
                    ' are set, with role Client.
                    If opt13LocalService.Checked Then
                        mOptions.LocalPort = txt13LocalPort.Value
                        mOptions.RemoteServerName = _C("localhost")
                        mOptions.RemotePort = txt13LocalPort.Value
                        mOptions.InstallRole = InstallRole.Server
                    ElseIf opt13RemoteService.Checked Then
                        mOptions.RemoteServerName = txt13RemoteServer.Text
                        mOptions.RemotePort = txt13RemotePort.Value
                        mOptions.InstallRole = InstallRole.Client
                    Else
                        Throw New NotImplementedException
                    End If

                    StartInstallProcess()
                End If

            Case Else
                Throw New InvalidEnumException
        End Select
    End Sub

    ''' <summary>
    ''' One of the two options is expected to be checked. When neither is, NotImplementedException
    ''' is thrown.
    ''' </summary>
    Private Function ValidatePage13ServiceConnection() As Boolean
        If opt13LocalService.Checked Then
            Return ValidatePage13LocalService()
        ElseIf opt13RemoteService.Checked Then
            Return ValidatePage13RemoteService()
        Else
            Throw New NotImplementedException
        End If
    End Function

    ''' <summary>
    ''' The port is checked first. The OK/Cancel warning about installing the service appears only
    ''' when the service is not yet installed on this machine, and Cancel blocks the install.
    ''' </summary>
    Private Function ValidatePage13LocalService() As Boolean
        If Not CheckPage13PortUsed() Then Return False

        If Not ServiceUtil.IsServiceInstalled("GARNELIA-WIN-Service") Then
            Dim text As String = _T("Achtung: Der Serverdienst wird nun auf diesem Arbeitsplatz installiert." & gsCRLF &
                gsCRLF &
                "Bitte stellen Sie sicher, dass der Serverdienst auf keinem weiteren Arbeitsplatz installiert ist. Für eine fehlerfreie Funktion von GARNELIA-WIN darf der Serverdienst pro Netzwerk nur 1x installiert werden.")

            Dim msg As DialogResult = MsgBox(text, MessageBoxButtons.OKCancel, MessageBoxDefaultButton.Button1,
                                             MessageBoxIcon.Exclamation, owner:=Me)
            If msg <> DialogResult.OK Then Return False
        End If

        Return True
    End Function

    Private Function ValidatePage13RemoteService() As Boolean
        If Not Page13CheckRemoteService() Then Return False
        Return True
    End Function

    ''' <summary>
    ''' The install media path is stored in mOptions before any check, so it is kept even when
    ''' validation fails. exitForm is True only when the wizard was closed because of a pending
    ''' reboot.
    ''' </summary>
    Private Function ValidatePage9LocalDbInstallInfo(ByRef exitForm As Boolean) As Boolean
        Dim reason As RebootUtil.RebootReasonMasks = RebootUtil.GetSystemRebootReason
        exitForm = False

        mOptions.InstallMediaPath = txt9InstallPath.Text

        If reason <> RebootUtil.RebootReasonMasks.None Then
            Dim reasons As List(Of String) = RebootUtil.GetSystemRebootReasonText(reason)

            ' Each reboot reason becomes a "- " bullet line for the message.
            For i As Integer = 0 To reasons.Count - 1
                reasons(i) = _T("- %1", reasons(i))
            Next

            Dim locksText As String = String.Join(gsCRLF, reasons.ToArray)

            Dim text As String = _T("Achtung: Der Computer muss neu gestartet werden, um eine laufende Installation oder ein Update abzuschließen. Wir empfehlen Ihnen den Computer neu starten. Rufen Sie danach den Datenbankassistent aus dem Startmenü auf, um die Installation fortzusetzen." & gsCRLF &
                gsCRLF &
                "Falls diese Meldung nach dem Neustart weiterhin angzeigt wird, können Sie die Installation fortsetzen.") & gsCRLF &
                gsCRLF &
                _T("Ursache(n):") & gsCRLF &
                locksText & gsCRLF &
                gsCRLF &
                _T("Möchten Sie die Installation abbrechen?")

            ' Only an explicit No, meaning do not cancel, continues. Yes, or closing the box,
            ' closes the wizard.
            If MsgBox(text, MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, gsAppTitle) <> MsgBoxResult.No Then
                Close()

                exitForm = True
                Return False
            End If
        End If

        If Not IsValidInstallMedia(mOptions.InstallMediaPath) Then
            MsgBox(_T("Zur Installation des Microsoft SQL Servers sind die GARNELIA-WIN Installationsdateien notwendig." & gsCRLF &
                   "Bitte geben Sie den Pfad zu den entpackten GARNELIA-WIN Installationsdateien ein."), MsgBoxStyle.Exclamation, gsAppTitle)
            Return False
        End If

        Return True
    End Function

#Region "Page 4: Connect GARNELIA DB"

    ''' <summary>
    ''' The connection is validated first. Only then is the connect info stored, and the service
    ''' server and port are read from that same database.
    ''' </summary>
    Private Function SavePage4GarneliaDb() As Boolean
        If Not Page4CheckDbConnectInfo() Then Return False
        mOptions.ConnectInfo = GetPage4ConnectInfo()

        '# Server-Dienst-Verbindungsinfo einlesen
        SetPreferredServerServiceNameFromDatabase()

        Return True
    End Function

    ''' <summary>
    ''' Befüllt die Optionen RemoteServerName, LocalPort, RemotePort mit den Daten aus der mOptions.ConnectInfo-Datenbank.
    ''' </summary>
    Private Sub SetPreferredServerServiceNameFromDatabase()
        ' When the database gives no service info, the fallback is the database server name with a
        ' fixed default port.
        Dim sci As ServiceConnectInfo = QueryServiceConnectInfoFromDatabase(mOptions.ConnectInfo)

        If sci Is Nothing Then
            sci = New ServiceConnectInfo With {
                .Server = mOptions.ConnectInfo.DbServername,
                .Port = 9710
            }
        End If

        ' For a service on this machine, the port becomes the next free port, starting at the
        ' configured hosting port.
        If Util.IsLocalhost(sci.Server) Then
            sci.Port = Util.GetNextUnusedPort(Configuration.WinServiceHostingPort, bindIfAvailable:=True, randomize:=False)
        End If


        '# Bei vorhandenem Remote Server nach Bestätigung überschreiben; aber nicht umgekehrt
        If mOptions.RemoteServerName <> "" Then
            ' When both the current and the found service are local, the found values are applied
            ' without asking. Otherwise, the same server name (ignoring case) with the same port
            ' keeps everything as it is. A difference asks the user, and Cancel keeps the current
            ' settings.
            If Not (Util.IsLocalhost(sci.Server) AndAlso Util.IsLocalhost(mOptions.RemoteServerName)) Then
                If (mOptions.RemoteServerName.ToUpperInvariant = sci.Server.ToUpperInvariant) _
                AndAlso (mOptions.RemotePort = sci.Port) Then
                    '# Remote Server entspricht gefundenem, nichts tun
                    Return
                Else
                    Dim mainName As String = If(Util.IsLocalhost(mOptions.RemoteServerName), _T("Dieser Arbeitsplatz"), mOptions.RemoteServerName)
                    Dim subName As String = If(Util.IsLocalhost(sci.Server), _T("Dieser Arbeitsplatz"), sci.Server)

                    Dim text As String = _T("Die aktuelle Server-Kopplung ist auf den Arbeitsplatz ""%1""." & gsCRLF & gsCRLF &
                                         "Die für diese Datenbank konfigurierte Server-Kopplung ist auf ""%2""." & gsCRLF & gsCRLF &
                                         "Möchten Sie die Server-Kopplung basierend auf der neuen Datenbank überschreiben?", mainName, subName)

                    Dim msg As DialogResult = MsgBox(text, MessageBoxButtons.OKCancel, MessageBoxDefaultButton.Button1, MessageBoxIcon.Information, owner:=Me)
                    If msg <> DialogResult.OK Then Return
                End If
            End If
        End If

        ' LocalPort follows RemotePort only when the service runs on this machine.
        mOptions.RemoteServerName = sci.Server
        mOptions.RemotePort = sci.Port
        If Util.IsLocalhost(mOptions.RemoteServerName) Then _
            mOptions.LocalPort = mOptions.RemotePort
    End Sub

    ''' <summary>
    ''' Returns Nothing when the database cannot be reached (ConnectException), when it holds no
    ''' link info, or when no preferred service server can be chosen (UserMessageException). Other
    ''' exceptions reach the caller.
    ''' </summary>
    Private Function QueryServiceConnectInfoFromDatabase(connectInfo As DbConnectInfo) As ServiceConnectInfo
        Dim db As SqlDatabase
        Try
            db = InstallToolbox.GetDBObject(connectInfo)
        Catch ex As ConnectException
            Return Nothing
        End Try

        Dim cii As ConnectInfoExport = InstallToolbox.GetConnectionInfoFromDb(db)
        If cii Is Nothing Then Return Nothing

        Dim server As String
        Try
            server = InstallToolbox.GetPreferredServiceServerName(cii, Nothing)
        Catch ex As UserMessageException
            Return Nothing
        End Try

        Return New ServiceConnectInfo With {
            .Server = server,
            .Port = cii.SvcPort
        }
    End Function

#End Region

#Region "Page 5: Connect Other DB"

    ''' <summary>
    ''' Tells btnOk what SavePage5OtherDb did, so that it knows whether to leave page 5.
    ''' </summary>
    Private Enum SavePage5ActionEnum
        ValidationFailed
        InstallStarted
        ShowServiceConfig '# erfolgreich und Page13ServiceConfig anzeigen
    End Enum

    ''' <summary>
    ''' For an empty database, the empty-database options are set and the install starts at once.
    ''' Otherwise the connect info is stored, the service settings are read from that database, and
    ''' page 13 follows.
    ''' </summary>
    Private Function SavePage5OtherDb() As SavePage5ActionEnum
        If Not Page5CheckDbConnectInfo() Then Return SavePage5ActionEnum.ValidationFailed
        Dim connectInfo As DbConnectInfo = GetPage5ConnectInfo()

        If opt2EmptyDb.Checked Then
            InstallOptionsHandler.SetEmptyDbOptions(mOptions, connectInfo)
            StartInstallProcess()

            Return SavePage5ActionEnum.InstallStarted
        Else
            mOptions.ConnectInfo = connectInfo

            '# Server-Dienst-Verbindungsinfo einlesen
            SetPreferredServerServiceNameFromDatabase()

            Return SavePage5ActionEnum.ShowServiceConfig
        End If
    End Function

#End Region 'Page 5: Connect Other DB

    ''' <summary>
    ''' Acts as Back. Each page returns to the page before it, and any unknown page throws.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Select Case DialogPage
            Case DialogPageEnum.Page2CustomDatabase
                GotoAssistentStartPage()

            Case DialogPageEnum.Page3Export
                LoadDialogPage(DialogPageEnum.Page1Welcome, loadContent:=True)

            Case DialogPageEnum.Page4ConnectGarneliaDb, DialogPageEnum.Page5ConnectOtherDb
                LoadDialogPage(DialogPageEnum.Page2CustomDatabase, loadContent:=True)

            Case DialogPageEnum.Page9InstallLocalDbInfo
                GotoAssistentStartPage()

            Case DialogPageEnum.Page13ServiceConfig
                If opt2GarneliaDb.Checked Then
                    LoadDialogPage(DialogPageEnum.Page4ConnectGarneliaDb, loadContent:=True)
                Else
                    ' opt2EditDb is forced on, so that a later page 5 check tests for an installed
                    ' database rather than an empty one.
                    opt2EditDb.Checked = True
                    LoadDialogPage(DialogPageEnum.Page5ConnectOtherDb, loadContent:=True)
                End If

            Case Else
                Throw New InvalidEnumException
        End Select
    End Sub

#Region "Page 3: Export"

#Region "Properties"

#End Region 'Properties

    ''' <summary>
    ''' Export started from the welcome page: OK on page 3 closes the wizard after saving instead of
    ''' showing the success page.
    ''' </summary>
    Private Sub btn1ExportSettings_Click(sender As Object, e As EventArgs) Handles btn1ExportSettings.Click
        Page3ShowSuccessAfter = False

        LoadDialogPage(DialogPageEnum.Page3Export, loadContent:=True)
    End Sub

    ''' <summary>
    ''' Returns True only when the link file was written. A user abort gets its own hint about where
    ''' to export later, and any other error shows its message.
    ''' </summary>
    Private Function Page3SaveExportFile() As Boolean
        Try
            Util.ExportLinkFile(Me, Page3ExportInfo)
            MsgBox(_T("Die Linkdatei wurde erfolgreich gespeichert."), MsgBoxStyle.Information, gsAppTitle)
            Return True
        Catch caEx As UserAbortException
            MsgBox(_T("Die Linkdatei wurde nicht gespeichert." &
                   gsCRLF & gsCRLF & "Um die Linkdatei zu speichern, öffnen Sie bitte die Einstellungen" &
                   gsCRLF & "und wählen unter dem Reiter Datenbank den Datenbankassistent aus."),
                   MsgBoxStyle.Exclamation, gsAppTitle)
            Return False

        Catch exp As Exception When Not Util.IsThreadAbortException(exp)
            MsgBox(_T("Die Datei konnte nicht gespeichert werden." &
                   gsCRLF & gsCRLF & "Fehlerdetails: %1", exp.Message),
                   MsgBoxStyle.Exclamation, gsAppTitle)

            Return False
        End Try
    End Function

#End Region 'Page 3: Export

#Region "Page 6: Success"

#Region "Properties"

#End Region 'Properties

    ''' <summary>
    ''' Creates or deletes the autostart shortcut, stores the update-check setting, and opens the
    ''' changes page when that option is asked for. It always returns True.
    ''' </summary>
    Private Function SavePage6Options() As Boolean
        If Chk6Autostart.Checked Then
            CreateAutorunShortcut(Chk6MinimizeStart.Checked)
        Else
            DeleteAutorunShortcut()
        End If
        Configuration.CheckForUpdateOnStartup = Chk6CheckUpdatesOnStartup.Checked

        If Chk6ShowNewFunctions.Checked Then OpenChangesWebsite()

        Return True
    End Function

    Private Sub OpenChangesWebsite()
        Dim url As String = _C("http://www.product-vendor.example/win/changes/v_%1/l_%2#v%3",
            Util.GetAppVersion(), gsFrontendLanguage, New Version(Util.GetAppVersion()).ToString(2))

        Try
            ' When the page cannot be opened, the URL is shown in a warning instead.
            System.Diagnostics.Process.Start(url)
        Catch exp As Exception When Not Util.IsThreadAbortException(exp)
            MsgBox(_T("", url), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Warning, owner:=Me)
        End Try
    End Sub

    Private Sub CreateAutorunShortcut(minimzed As Boolean)
        Dim shortcutProps As ShortcutProperties = InstallToolbox.GetWinClientShortcutProperties(minimzed)

        ' The shortcut name and target are logged before the shortcut is created.
        Log.Info(_P("Startmenü-Verknüpfung wird angelegt (%1 -> %2)", shortcutProps.FileName, shortcutProps.TargetPath))

        Util.CreateShortcut(shortcutProps)
    End Sub

    Private Sub DeleteAutorunShortcut()
        ' File.Delete does not throw when the shortcut does not exist, so turning autostart off
        ' twice is harmless.
        File.Delete(InstallToolbox.GetWinClientShortCutFilePath)
    End Sub

    ''' <summary>
    ''' Autostart counts as minimized only when a shortcut exists and its arguments are exactly
    ''' "--minimized".
    ''' </summary>
    Private Function GetAutostartMinimized() As Boolean
        If Not File.Exists(InstallToolbox.GetWinClientShortCutFilePath) Then Return False

        Dim props As ShortcutProperties = Util.GetShortcutProperties(InstallToolbox.GetWinClientShortCutFilePath)
        Return (props.Arguments = _C("--minimized"))
    End Function

    ''' <summary>
    ''' The page 6 options are saved before launch. The client is started through explorer.exe with
    ''' the configured path. If the launch fails, the wizard stays open on the success page.
    ''' </summary>
    Private Sub btn6Start_Click(sender As Object, e As EventArgs) Handles btn6Start.Click
        SavePage6Options()

        Try
            System.Diagnostics.Process.Start(_C("C:\Windows\explorer.exe"), Configuration.GarneliaWinExePath)
        Catch exp As Exception When Not Util.IsThreadAbortException(exp)
            MsgBox(_T("GARNELIA-WIN konnte nicht gestartet werden." & gsCRLF & gsCRLF & "Fehlerdetails: %1", exp.Message), MsgBoxStyle.Exclamation, gsAppTitle)
            Return
        End Try

        Close() '# GARNELIA-WIN gestartet; Assistent beenden
    End Sub

#End Region 'Page 6: Success

#Region "Page 4: Connect GARNELIA DB"

#Region "Properties"

#End Region 'Properties

    Private Sub btn4Check_Click(sender As Object, e As EventArgs) Handles btn4Check.Click
        If Not Page4CheckDbConnectInfo() Then Return

        MsgBox(_T("Die Datenbankeinstellungen wurden erfolgreich getestet."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Information, owner:=Me)
    End Sub

    Private Function GetPage4ConnectInfo() As DbConnectInfo
        Return InstallToolbox.GetDefaultGarneliaDbConnectInfo(txt4Server.Text.Trim)
    End Function

    ''' <summary>
    ''' Checks the database for the server name on page 4. A blank name is rejected before
    ''' connecting. Otherwise the default connect info is built for that server, and the database
    ''' must pass the installed-database check, including write access. Every error is shown, and
    ''' the server box is selected for correction.
    ''' </summary>
    Private Function Page4CheckDbConnectInfo() As Boolean
        Dim db As SqlDatabase = Nothing

        If String.IsNullOrWhiteSpace(txt4Server.Text) Then
            MsgBox(_T("Die Datenbankeinstellungen konnten nicht getestet werden, da kein Servername angegeben wurde."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Warning, owner:=Me)

            txt4Server.SelectAll()
            txt4Server.Focus()

            Return False
        End If


        Dim connectInfo As DbConnectInfo = GetPage4ConnectInfo()

        Try
            ' The wait cursor ends before any message box is shown, because the Using block closes
            ' before the Catch runs.
            Using New WaitCursor
                db = InstallToolbox.GetDBObject(connectInfo)

                DatabaseCheck.CheckIsInstalledWinDb(db, ignoreWriteCheck:=False)
            End Using

            Return True
        Catch exp As Exception When Not Util.IsThreadAbortException(exp)
            MsgBox(exp.Message, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Warning, owner:=Me)

            txt4Server.SelectAll()
            txt4Server.Focus()

            Return False
        Finally
            ' The database object is closed on every path, including after a failed check.
            If db IsNot Nothing Then
                db.Close()
                db = Nothing
            End If
        End Try
    End Function

#End Region 'Page 4: Connect GARNELIA DB

#Region "Page 5: Connect Other DB"

#Region "Properties"

#End Region 'Properties

    Private Sub btn5Check_Click(sender As Object, e As EventArgs) Handles btn5Check.Click
        If Not Page5CheckDbConnectInfo() Then Return

        MsgBox(_T("Die Datenbankeinstellungen wurden erfolgreich getestet."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Information, owner:=Me)
    End Sub

    ''' <summary>
    ''' The connect info is built before the field checks, which run in order: server, then
    ''' database, then user name. A blank password is allowed. The empty-database choice uses the
    ''' compatibility check instead of the installed-database check.
    ''' </summary>
    Private Function Page5CheckDbConnectInfo() As Boolean
        Dim db As SqlDatabase = Nothing
        Dim connectInfo As DbConnectInfo = GetPage5ConnectInfo()

        If String.IsNullOrWhiteSpace(txt5Servername.Text) Then
            MsgBox(_T("Die Datenbankeinstellungen konnten nicht getestet werden, da kein Servername angegeben wurde."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Warning, owner:=Me)

            txt5Servername.SelectAll()
            txt5Servername.Focus()

            Return False
        ElseIf String.IsNullOrWhiteSpace(txt5Database.Text) Then
            MsgBox(_T("Die Datenbankeinstellungen konnten nicht getestet werden, da keine Datenbank angegeben wurde."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Warning, owner:=Me)

            txt5Database.SelectAll()
            txt5Database.Focus()

            Return False
        ElseIf String.IsNullOrWhiteSpace(txt5Username.Text) Then
            MsgBox(_T("Die Datenbankeinstellungen konnten nicht getestet werden, da kein Benutzername angegeben wurde."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Warning, owner:=Me)

            txt5Username.SelectAll()
            txt5Username.Focus()

            Return False
        End If

        Try
            Using New WaitCursor
                db = InstallToolbox.GetDBObject(connectInfo)

                If opt2EmptyDb.Checked Then
                    DatabaseCheck.CheckEmptyDbCompatible(db)
                Else
                    DatabaseCheck.CheckIsInstalledWinDb(db, ignoreWriteCheck:=False)
                End If
            End Using

            Return True
        Catch exp As Exception When Not Util.IsThreadAbortException(exp)
            ' Focus always goes to the server field, whichever part of the connection failed.
            MsgBox(exp.Message, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Warning, owner:=Me)

            txt5Servername.SelectAll()
            txt5Servername.Focus()

            Return False
        Finally
            If db IsNot Nothing Then
                db.Close()
                db = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' The instance box is used only when the server name has no backslash, since a backslash means
    ''' the name already carries the instance. All fields are trimmed except the password.
    ''' </summary>
    Private Function GetPage5ConnectInfo() As DbConnectInfo
        Dim connectInfo As New DbConnectInfo

        connectInfo.DbServername = txt5Servername.Text.Trim
        If Not connectInfo.DbServername.Contains("\") Then
            connectInfo.DbInstanceName = txt5InstanceName.Text.Trim
        End If
        connectInfo.DbDatabase = txt5Database.Text.Trim
        connectInfo.DbUsername = txt5Username.Text.Trim
        connectInfo.DbPassword = txt5Password.Text

        Return connectInfo
    End Function

#End Region 'Page 5: Connect Other DB

#Region "Page 9: Install Local DB Info"

#Region "Properties"

#End Region 'Properties

    Private Sub btn9SearchInstallPath_Click(sender As Object, e As EventArgs) Handles btn9SearchInstallPath.Click
        ' Only a confirmed folder choice replaces the typed install path.
        If folderBrowseInstallMedia.ShowDialog(Me) = DialogResult.OK Then
            txt9InstallPath.Text = folderBrowseInstallMedia.SelectedPath
        End If
    End Sub

#End Region 'Page 9: Install Local DB Info

End Class
