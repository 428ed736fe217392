' Drives the wizard's page handling. The constructor lays out the page panels, translates the
' designer captions and picks the first page. LoadDialogPage is the one switch every page change
' goes through: it sets the buttons, optionally calls the matching LoadDialogPageContentN, shows
' only that page's panel, resizes the dialog and sets focus. The content loaders fill their panels
' from mOptions or Configuration. Page 10 starts the background install indirectly, through a
' timer, so the page is on screen before the worker runs.
Imports System.IO
Imports WIN.Core.Constants
Imports WIN.Core.Types
Imports WIN.Install.Core
Imports WIN.Install.Core.Steps
Imports WIN.Install.Core.Steps.SqlServer


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Current install options
    Private Property Page12FailureTitle As String
    Private Property Page12FailureMessage As String
    Private LockObject As Object = New Object()
    ''' <summary>
    ''' Held as Object, so every use goes through If(value, New Size()); if this field were Nothing,
    ''' the dialog would be sized to an empty Size.
    ''' </summary>
    Private Panel13DialogSize As Object = New Size(450, 575)
    Private Panel5DialogSize As Object = New Size(560, 575)
    ''' <summary>
    ''' Most pages use the small size; pages 0 and 15 use the big one, and pages 5 and 13 use their
    ''' own sizes above.
    ''' </summary>
    Private SmallDialogSize As Size = New Size(462, 515)
    Private BigDialogSize As Size = New Size(800, 700)
#Region "init"
    ''' <summary>
    ''' The order matters: store the options, size and lay out every page panel, translate the
    ''' captions, then pick the starting page.
    ''' </summary>
    Sub New(options As WIN.Install.InstallOptions)
        MyBase.New()

        'Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Stored before any page is loaded, because GotoAssistentStartPage and the content loaders
        ' read mOptions.
        mOptions = options
        'Neu die Dialoggröße generieren
        SetDialogSize(SmallDialogSize)

        'Die Positionen aller Dialogseiten anpassen
        pan1Welcome.Location = New System.Drawing.Point(0, panTop.Height)
        ' The panel fills the client area between the top and bottom bars. For example, a client
        ' height of 476 with a 60-high top bar and a 50-high bottom bar gives a panel height of
        ' 366.
        pan1Welcome.Size = New Size(ClientSize.Width, ClientSize.Height - panTop.Height - panBottom.Height)
        ' The other small-size pages reuse the welcome panel's place and size; they are measured
        ' once here while the dialog has the small size.
        pan2CustomDatabase.Location = pan1Welcome.Location
        pan2CustomDatabase.Size = pan1Welcome.Size
        pan3Export.Location = pan1Welcome.Location
        pan3Export.Size = pan1Welcome.Size
        pan4ConnectGarneliaDb.Location = pan1Welcome.Location
        pan4ConnectGarneliaDb.Size = pan1Welcome.Size
        pan6SuccessMessage.Location = pan1Welcome.Location
        pan6SuccessMessage.Size = pan1Welcome.Size
        pan9InstallLocalDb.Location = pan1Welcome.Location
        pan9InstallLocalDb.Size = pan1Welcome.Size
        pan10InstallLocalDbProgress.Location = pan1Welcome.Location
        pan10InstallLocalDbProgress.Size = pan1Welcome.Size
        ' Only the position is set here; page 5 keeps its designer size and gets its own dialog
        ' size when it is loaded.
        pan5ConnectOtherDb.Location = New Point(0, panTop.Height)
        ' The form is briefly resized to page 13's size so that ClientSize gives that panel's
        ' height, then to the big size for pages 0 and 15. Each panel must be measured right after
        ' its matching SetDialogSize call.
        SetDialogSize(If(Panel13DialogSize, New Size()))
        pan13ServiceOptions.Location = New Point(0, panTop.Height)
        pan13ServiceOptions.Size = (New Size(ClientSize.Width, ClientSize.Height - panTop.Height - panBottom.Height))
        SetDialogSize(BigDialogSize)
        pan0InstallType.Location = New Point(0, panTop.Height)
        pan0InstallType.Size = (New Size(ClientSize.Width, ClientSize.Height - panTop.Height - panBottom.Height))
        pan15NewServiceUpdate.Location = pan0InstallType.Location
        pan15NewServiceUpdate.Size = pan0InstallType.Size

        ' Each designer caption goes through the translation helper once at construction; button
        ' captions that change per page are translated again in the Set...Button methods.
        Translate.TranslateProperty(Me.Text)
        Translate.TranslateProperty(lbl1ConnectLinkDescription.Text)
        Translate.TranslateProperty(lbl1DefaultText.Text)
        Translate.TranslateProperty(lbl2EmptyDb.Text)
        Translate.TranslateProperty(lbl2ExistingDb.Text)
        Translate.TranslateProperty(lbl2Title.Text)
        Translate.TranslateProperty(lbl2GarneliaDb.Text)
        Translate.TranslateProperty(lbl3Title.Text)
        Translate.TranslateProperty(lbl3Description.Text)
        Translate.TranslateProperty(lbl4Server.Text)
        Translate.TranslateProperty(lbl4Title.Text)
        Translate.TranslateProperty(lbl5DatabaseTitle.Text)
        Translate.TranslateProperty(lbl5InstanceTitle.Text)
        Translate.TranslateProperty(lbl5PasswordTitle.Text)
        Translate.TranslateProperty(lbl5ServernameTitle.Text)
        Translate.TranslateProperty(lbl5Title.Text)
        Translate.TranslateProperty(lbl5UsernameTitle.Text)
        Translate.TranslateProperty(lbl6Title.Text)
        Translate.TranslateProperty(lbl9PathTitle.Text)
        Translate.TranslateProperty(lbl9Title.Text)
        Translate.TranslateProperty(lbl9PathTitle.Text)
        Translate.TranslateProperty(lblPageTitle.Text)
        Translate.TranslateProperty(lbl10Status.Text)
        Translate.TranslateProperty(lbl10Title.Text)
        Translate.TranslateProperty(opt2EditDb.Text)
        Translate.TranslateProperty(opt2EmptyDb.Text)
        Translate.TranslateProperty(opt2ExistingDb.Text)
        Translate.TranslateProperty(opt2GarneliaDb.Text)

        Translate.TranslateProperty(btn4Check.Text)
        Translate.TranslateProperty(btn5Check.Text)

        Translate.TranslateProperty(cmpn1ConnectLinkFile.Text)
        Translate.TranslateProperty(cmpn1ConnectLinkFile.TextBottom)
        Translate.TranslateProperty(cmpn1DefaultInstall.Text)
        Translate.TranslateProperty(cmpn1DefaultInstall.TextBottom)
        Translate.TranslateProperty(cmpn1Export.Text)
        Translate.TranslateProperty(cmpn1Export.TextBottom)
        Translate.TranslateProperty(cmpn1Import.Text)
        Translate.TranslateProperty(cmpn1Import.TextBottom)
        Translate.TranslateProperty(cmpn1UseLocalDb.Text)
        Translate.TranslateProperty(cmpn1UseLocalDb.TextBottom)
        Translate.TranslateProperty(cmpn1LocalDbInstalled.Text)
        Translate.TranslateProperty(cmpn1LocalDbInstalled.TextBottom)
        Translate.TranslateProperty(cmpn6Start.Text)
        Translate.TranslateProperty(cmpn6Start.TextBottom)
        Translate.TranslateProperty(cmpnCancel.Text)
        Translate.TranslateProperty(cmpnCancel.TextBottom)
        Translate.TranslateProperty(cmpnOk.Text)
        Translate.TranslateProperty(cmpnOk.TextBottom)

        Translate.TranslateProperty(lbl0Select.Text)
        Translate.TranslateProperty(lbl0InstallDescription.Text)
        Translate.TranslateProperty(lbl0ConnectDescription.Text)
        Translate.TranslateProperty(btn0ConnectDatabase.Text)
        Translate.TranslateProperty(btn0InstallDatabase.Text)
        Translate.TranslateProperty(cmpn0ExpertMode.Text)
        Translate.TranslateProperty(cmpn0ExpertMode.TextBottom)

        Translate.TranslateProperty(lbl5ServernameExample.Text)
        Translate.TranslateProperty(lbl5InstanceExample.Text)
        Translate.TranslateProperty(lbl5DatabaseExample.Text)
        Translate.TranslateProperty(lbl5UsernameExample.Text)
        Translate.TranslateProperty(lbl5PasswordExample.Text)

        ' Chooses the first page: the debug flag forces page 15; service-database update mode
        ' skips the wizard and goes straight to the progress page; otherwise the normal start page
        ' is used.
        If Startup.DebugNewServiceUpdate Then
            LoadDialogPage(DialogPageEnum.Page15NewServiceUpdate)
        ElseIf mOptions.SetupMode = SetupMode.UpdateServiceDb Then
            StartInstallProcess()
        Else
            GotoAssistentStartPage()
        End If

    End Sub
    ''' <summary>
    ''' Loading page 10 is enough to start the install, because its content loader arms the timer
    ''' that starts the background worker.
    ''' </summary>
    Private Sub StartInstallProcess()
        LoadDialogPage(DialogPageEnum.Page10InstallLocalDbProgress)
    End Sub
    Private Sub GotoAssistentStartPage()

        ' Options are reset on every return to the start page. The page is then chosen by whether
        ' a database is already configured: welcome page if it is, install type selection if not.
        WIN.Install.InstallOptionsHandler.ResetInstallOptions(mOptions)
        If Configuration.DbConfigured Then
            LoadDialogPage(DialogPageEnum.Page1Welcome)
        Else
            LoadDialogPage(DialogPageEnum.Page0InstallType)
        End If

    End Sub


#End Region 'init

#Region "Dialog Handling"
    ''' <summary>
    ''' Buttons are placed from the outer width passed in, not from ClientSize. With a width of 800
    ''' and an OK control 120 wide, cmpnOk.Left = 800 - 120 - 15 = 665. The form is then resized and
    ''' re-centred on each call.
    ''' </summary>
    Private Sub SetDialogSize(size As Size)
        cmpnCancel.Left = 15
        cmpnCancel.Top = 8
        cmpn0ExpertMode.Left = 15
        cmpn0ExpertMode.Top = 8
        cmpnOk.Left = size.Width - cmpnOk.Width - 15
        cmpnOk.Top = 8
        Me.Size = size
        Me.CenterToScreen()
    End Sub
    ''' <summary>
    ''' Startet die Installation automatisch, benötigt dazu eine gültige Installationsquelle
    ''' </summary>
    Private Sub StartAutoInstall()
        ' The path is also written into the page 9 textbox, so it is already filled in if the code
        ' falls back to that page.
        Dim path = mOptions.InstallMediaPath
        Dim showError = False
        txt9InstallPath.Text = path
        ' The install options are set from the path before it is validated.
        WIN.Install.InstallOptionsHandler.SetSqlServerInstallOptions(mOptions, path)

        ' If the expected component file is not under the path, the user gets page 9 to choose the
        ' media by hand.
        If Not IsValidInstallMedia(path) Then
            LoadDialogPage(DialogPageEnum.Page9InstallLocalDbInfo)
            Exit Sub
        End If

        ' If validation fails with showError still False, page 9 is shown. If it fails with
        ' showError True, this method does nothing further. Only a successful validation starts
        ' the install.
        If Not ValidatePage9LocalDbInstallInfo(showError) Then
            If Not showError Then
                'Fehler ohne Fehlermeldung
                LoadDialogPage(DialogPageEnum.Page9InstallLocalDbInfo)
                Exit Sub
            End If
        Else
            StartInstallProcess()
        End If
    End Sub
    ''' <summary>
    ''' loadContent False changes buttons, panel visibility and size without refilling the page's
    ''' fields.
    ''' </summary>
    Private Sub LoadDialogPage(page As DialogPageEnum, Optional loadContent As Boolean = True)
        ' Set first, because FocusPageStartButton at the end reads DialogPage rather than the
        ' parameter.
        Me.DialogPage = page
        ' Accept and Cancel buttons are cleared on every page change, so Enter and Esc never keep
        ' a previous page's binding.
        Me.AcceptButton = Nothing
        Me.CancelButton = Nothing
        ' The wait cursor covers the content loading and is set back to the default at the end of
        ' this method.
        Me.Cursor = Cursors.WaitCursor

        Select Case page
            Case DialogPageEnum.Page0InstallType
                HideBackButton()
                SetNextButton(False)
                If loadContent Then LoadDialogPageContent0()

            Case DialogPageEnum.Page1Welcome
                HideNextButton()
                HideBackButton()
                SetExitButton()
                If loadContent Then LoadDialogPageContent1()

            Case DialogPageEnum.Page2CustomDatabase
                SetBackButton()
                SetNextButton(True)
                If loadContent Then LoadDialogPageContent2()

            Case DialogPageEnum.Page3Export
                ' When Page3ShowSuccessAfter is set, there is no back button on the export page.
                If Page3ShowSuccessAfter Then HideBackButton() Else SetBackButton()
                SetSaveButton()
                If loadContent Then LoadDialogPageContent3()

            Case DialogPageEnum.Page4ConnectGarneliaDb
                SetBackButton()
                SetNextButton(True)
                If loadContent Then LoadDialogPageContent4()

            Case DialogPageEnum.Page5ConnectOtherDb
                SetBacKButton()
                SetNextButton(True)
                If loadContent Then LoadDialogPageContent5()

            Case DialogPageEnum.Page6Success
                HideBackButton()
                SetExitButton()
                If loadContent Then LoadDialogPageContent6()

            Case DialogPageEnum.Page9InstallLocalDbInfo
                SetBackButton()
                SetNextButton(True)
                If loadContent Then LoadDialogPageContent9()

            Case DialogPageEnum.Page10InstallLocalDbProgress
                HideBackButton()
                HideNextButton()
                If loadContent Then LoadDialogPageContent10()

            Case DialogPageEnum.Page13ServiceConfig
                SetBackButton()
                SetNextButton(True)
                If loadContent Then LoadDialogPageContent13()

            Case DialogPageEnum.Page15NewServiceUpdate
                HideBackButton()
                HideNextButton()
                If loadContent Then LoadDialogPageContent15()

            ' An unknown page throws before any panel visibility or size is changed.
            Case Else
                Throw New InvalidEnumException()

        End Select

        ' Sichtbarkeit von Panels einstellen
        pan0InstallType.Visible = page = DialogPageEnum.Page0InstallType
        ' Together with the line above, exactly one panel ends up visible: the one that matches
        ' page.
        pan1Welcome.Visible = page = DialogPageEnum.Page1Welcome
        pan2CustomDatabase.Visible = page = DialogPageEnum.Page2CustomDatabase
        pan3Export.Visible = page = DialogPageEnum.Page3Export
        pan4ConnectGarneliaDb.Visible = page = DialogPageEnum.Page4ConnectGarneliaDb
        pan5ConnectOtherDb.Visible = page = DialogPageEnum.Page5ConnectOtherDb
        pan6SuccessMessage.Visible = page = DialogPageEnum.Page6Success
        pan9InstallLocalDb.Visible = page = DialogPageEnum.Page9InstallLocalDbInfo
        pan10InstallLocalDbProgress.Visible = page = DialogPageEnum.Page10InstallLocalDbProgress
        pan13ServiceOptions.Visible = page = DialogPageEnum.Page13ServiceConfig
        pan15NewServiceUpdate.Visible = page = DialogPageEnum.Page15NewServiceUpdate

        ' Dialoggröße festlegen
        If page = DialogPageEnum.Page0InstallType Then
            ' Pages 0 and 15 get the big size with the expert-mode control shown, page 13 gets its
            ' own size with it hidden, and the remaining small pages hide it. Page 5 gets its own
            ' size and leaves the expert-mode visibility as it was.
            SetDialogSize(BigDialogSize)
            cmpn0ExpertMode.Visible = True
        ElseIf page = DialogPageEnum.Page15NewServiceUpdate Then
            SetDialogSize(BigDialogSize)
            cmpn0ExpertMode.Visible = True
        ElseIf page = DialogPageEnum.Page13ServiceConfig Then
            SetDialogSize(If(Panel13DialogSize, New Size()))
            cmpn0ExpertMode.Visible = False
        ElseIf page = DialogPageEnum.Page5ConnectOtherDb Then
            SetDialogSize(If(Panel5DialogSize, New Size()))
        Else
            SetDialogSize(SmallDialogSize)
            cmpn0ExpertMode.Visible = False
        End If

        ' Setzt Eingabefokus
        FocusPageStartButton()

        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Only pages 1, 4 and 5 move focus; every other page keeps whatever focus the form gives it.
    ''' </summary>
    Private Sub FocusPageStartButton()
        Select Case DialogPage
            Case DialogPageEnum.Page1Welcome
                btn1SetupLocalDatabase.Focus()
            Case DialogPageEnum.Page4ConnectGarneliaDb
                txt4Server.Focus()
            Case DialogPageEnum.Page5ConnectOtherDb
                txt5Servername.Focus()
        End Select
    End Sub
    ''' <summary>
    ''' cmpnCancel doubles as the back button, so hiding "back" also removes the cancel action from
    ''' the page.
    ''' </summary>
    Private Sub HideBackButton()
        cmpnCancel.Visible = False
    End Sub
    Private Sub HideNextButton()
        cmpnOk.Visible = False
    End Sub
    ''' <summary>
    ''' The composite control shows a main caption and a second caption below it; the image is set
    ''' on the inner btnCancel.
    ''' </summary>
    Private Sub SetBackButton()
        cmpnCancel.Text = Translate._T("Zurück")
        cmpnCancel.TextBottom = Translate._T("Abbrechen")
        btnCancel.Image = My.Resources.previous22xp
        cmpnCancel.Visible = True
    End Sub
    Private Sub SetSaveButton()
        cmpnOk.Text = Translate._T("Speichern")
        cmpnOk.TextBottom = Translate._T("Weiter")
        btnOk.Image = My.Resources.next22xp
        cmpnOk.Visible = True
    End Sub
    ''' <summary>
    ''' Page 0 passes False, so Next starts disabled there; the other pages that show Next pass
    ''' True.
    ''' </summary>
    Private Sub SetNextButton(enabled As Boolean)
        cmpnOk.Text = Translate._T("Weiter")
        cmpnOk.TextBottom = Translate._T("Ok")
        btnOk.Image = My.Resources.next22xp
        btnOk.Enabled = enabled
        cmpnOk.Visible = True
    End Sub
    ''' <summary>
    ''' The close action reuses the same OK control with another caption and image, so its click is
    ''' handled by the OK control's handler.
    ''' </summary>
    Private Sub SetExitButton()
        cmpnOk.Text = Translate._T("Schließen")
        cmpnOk.TextBottom = Translate._T("Abbrechen")
        btnOk.Image = My.Resources.exit22xp
        cmpnOk.Visible = True
    End Sub
    Private Sub LoadDialogPageContent0()
        ResetInstallTypeSelection()
    End Sub
#End Region 'Dialog Handling

#Region "Page 1"
    ''' <summary>
    ''' Shows either the repair panel or the new-database panel, chosen by whether a local database
    ''' is installed. Exporting settings is only enabled once a database is configured.
    ''' </summary>
    Private Sub LoadDialogPageContent1()
        Dim localDbInstalled = Configuration.LocalDbInstalled
        lblPageTitle.Text = Translate._T("Datenbank-Einrichtung")

        pan1NewDb.Visible = Not localDbInstalled
        pan1RepairDb.Visible = localDbInstalled
        ' Both alternatives sit at the same point, so whichever one is visible takes the same
        ' place on the page.
        pan1NewDb.Location = New Point(27, 44)
        pan1RepairDb.Location = New Point(27, 44)

        If Configuration.DbConfigured Then
            btn1ExportSettings.Enabled = True
        Else
            btn1ExportSettings.Enabled = False
        End If
    End Sub
#End Region 'Page 1

#Region "Page 2"
    Private Sub LoadDialogPageContent2()
        lblPageTitle.Text = Translate._T("Erweiterte Installation")
        ' Editing the database is possible only when one is configured; otherwise the GARNELIA
        ' database option is preselected.
        If Configuration.DbConfigured Then
            opt2EditDb.Checked = True
        Else
            opt2EditDb.Enabled = False
            opt2GarneliaDb.Checked = True
        End If
    End Sub
#End Region 'Page 2

#Region "Page 3"
    ''' <summary>
    ''' The password in the export info is replaced by its encrypted form before the text is built,
    ''' so the displayed link content never holds the plain password. The result is kept in
    ''' Page3ExportInfo.
    ''' </summary>
    Private Sub LoadDialogPageContent3()
        lblPageTitle.Text = Translate._T("Linkdatei für Mehrfachzugriff speichern")
        Page3ExportInfo = Util.GetConnectInfoExport()
        Page3ExportInfo.Password = Encryption.EncryptSymmetricPW(Page3ExportInfo.Password)
        txt3ExportContent.Text = GetConnectInfoText(Page3ExportInfo)
    End Sub
#End Region 'Page 3

#Region "Page 4"
    Private Sub LoadDialogPageContent4()

    End Sub
#End Region 'Page 4

#Region "Page 5"
    ''' <summary>
    ''' Fills the fields from the page 2 choice. Empty or existing database clears every field, and
    ''' editing loads the current connection. Any other choice, including the preselected database
    ''' option, throws NotImplementedException.
    ''' </summary>
    Private Sub LoadDialogPageContent5()
        If opt2EmptyDb.Checked Or opt2ExistingDb.Checked Then
            txt5Servername.Text = ""
            txt5InstanceName.Text = ""
            txt5Database.Text = ""
            txt5Username.Text = ""
            txt5Password.Text = ""
        ElseIf opt2EditDb.Checked Then
            Dim connectInfo = Configuration.GetDbConnectInfo()
            txt5Servername.Text = connectInfo.Server
            txt5InstanceName.Text = connectInfo.Instance
            txt5Database.Text = connectInfo.Database
            txt5Username.Text = connectInfo.Username
            txt5Password.Text = connectInfo.Password
            ' The change handler is called directly, with the server textbox as sender, so the
            ' state that depends on the server name follows the loaded value.
            txt5Servername_EditValueChanged(txt5Servername, Nothing)
        Else
            Throw New NotImplementedException()
        End If
    End Sub
#End Region 'Page 5

#Region "Page 10"
    ''' <summary>
    ''' Title and message depend on the setup mode, and any mode other than local install or
    ''' service-database update throws. The worker is not started here: a timer is enabled instead,
    ''' and its tick only runs after this page load has returned to the message loop.
    ''' </summary>
    Private Sub LoadDialogPageContent10()
        Dim message As String
        If mOptions.SetupMode = SetupMode.InstallLocalDb Then
            lblPageTitle.Text = Translate._T("GARNELIA-WIN installieren")
            message = Translate._T("GARNELIA-WIN wird installiert.")
        ElseIf mOptions.SetupMode = SetupMode.UpdateServiceDb Then
            lblPageTitle.Text = Translate._T("GARNELIA-WIN aktualisieren")
            message = Translate._T("GARNELIA-WIN wird aktualisiert.")
        Else
            Throw New InvalidEnumException()
        End If
        ' The two-line wait note is translated as one key and appended after a blank line.
        message &= vbNewLine & vbNewLine & Translate._T("Dieser Vorgang kann einige Minuten in Anspruch nehmen." & vbNewLine & "Bitte warten ...")
        lbl10Title.Text = message

        StartUpdateTimer.Enabled = True
    End Sub
    Private Sub StartUpdateTimer_Tick(sender As Object, e As EventArgs) Handles StartUpdateTimer.Tick
        ' The timer is disabled first so the tick acts once; BackgroundWorker.RunWorkerAsync
        ' throws if the worker is already busy.
        StartUpdateTimer.Enabled = False
        bgInstallLocalDb.RunWorkerAsync()
    End Sub
#End Region 'Page 10

#Region "Page 13"
    ''' <summary>
    ''' The server text comes from RemoteServerName when it is set, otherwise from the connection's
    ''' full server name. Any instance part is then cut off, and local versus remote service is
    ''' decided from mOptions.RemoteServerName.
    ''' </summary>
    Private Sub LoadDialogPageContent13()
        txt13LocalPort.Value = mOptions.LocalPort
        If mOptions.RemoteServerName = "" Then
            'Variante mit Defaultport als kompletter String
            txt13RemoteServer.Text = mOptions.ConnectInfo.DbServername
        Else
            'Variante mit separaten Port
            txt13RemoteServer.Text = mOptions.RemoteServerName
        End If

        'Instance name abschneiden
        Dim index = txt13RemoteServer.Text.IndexOf("\")
        ' Cuts at the first backslash, so "SRV01\INST" becomes "SRV01". With no backslash, or one
        ' at position 0, the text is left as it is.
        If index > 0 Then
            txt13RemoteServer.Text = txt13RemoteServer.Text.Remove(index)
        End If

        txt13RemotePort.Value = mOptions.RemotePort
        If Util.IsLocalhost(mOptions.RemoteServerName) Then
            opt13LocalService.Checked = True
        Else
            opt13RemoteService.Checked = True
        End If
        ' The page state is refreshed only after the radio buttons and fields are set, so it sees
        ' the loaded values.
        SetPage13DialogState()
    End Sub

#End Region

#Region "Page 15"

    ''' <summary>
    ''' Names the computer that must be updated first. That is the service server when one is
    ''' recorded; when that value is blank, it is the database server, with a matching message. The
    ''' host's first resolved address is shown, and the IP labels are hidden when the lookup returns
    ''' nothing.
    ''' </summary>
    Private Sub LoadDialogPageContent15()
        Dim info = Configuration.GetDbConnectInfo()
        Dim message = Translate._T("Bitte installieren Sie das Update auf folgendem Server-PC mit dem GARNELIA-WIN Serverdienst." & vbNewLine & "Erst danach kann das Update auf diesem Arbeitsplatz abgeschlossen werden.")
        lbl15ComputerValue.Text = info.ServiceServer
        If String.IsNullOrWhiteSpace(lbl15ComputerValue.Text) Then
            lbl15ComputerValue.Text = info.Server
            message = Translate._T("Bitte installieren Sie das Update auf folgendem Arbeitsplatz mit der GARNELIA-WIN Datenbank." & vbNewLine & "Erst danach kann das Update auf diesem Arbeitsplatz abgeschlossen werden.")
        End If

        lbl15Warning.Text = message

        Dim ipAddresses = Util.GetHostIPAddressList(lbl15ComputerValue.Text)
        If ipAddresses.Count = 0 Then
            lbl15IPTitle.Visible = False
            lbl15IPValue.Visible = False
        Else
            lbl15IPValue.Text = ipAddresses(0)
            ' If the first address equals the displayed name, the name was already a literal
            ' address, so the name label shows the translated "unknown" text instead of repeating
            ' it.
            If lbl15IPValue.Text = lbl15ComputerValue.Text Then lbl15ComputerValue.Text = Translate._T("<unbekannt>")
            lbl15IPTitle.Visible = True
            lbl15IPValue.Visible = True
        End If


    End Sub
#End Region

#Region "Page 9"
    ''' <summary>
    ''' The path is copied into the field only when one is set, so a path already typed by the user
    ''' is not blanked. Loading this page always sets the install flag and the express-server role
    ''' before the package list is built.
    ''' </summary>
    Private Sub LoadDialogPageContent9()
        If mOptions.InstallMediaPath <> "" Then txt9InstallPath.Text = mOptions.InstallMediaPath
        mOptions.InstallSqlServer2014 = True
        mOptions.InstallRole = InstallRole.InstallExpressServer

        txt9Packages.Text = mOptions.GetPackageNames()
    End Sub

    ''' <summary>
    ''' The path is given a trailing backslash before each component name is appended, so "D:\Setup"
    ''' is checked as "D:\Setup\" followed by the file name. A missing file, or any exception other
    ''' than a thread abort, returns False.
    ''' </summary>
    Private Function IsValidInstallMedia(path As String) As Boolean
        Dim files = {Translate._C("Components\SQLEXPR_x86_ENU_WithSP3.exe")}

        If Not path.EndsWith("\", StringComparison.OrdinalIgnoreCase) Then
            path = path & "\"
        End If

        Try
            For Each file In files
                If Not System.IO.File.Exists(path & file) Then
                    Return False
                End If
            Next
        Catch ex As Exception When Not Util.IsThreadAbortException(ex)
            Return False
        End Try
        Return True
    End Function
#End Region

#Region "Page 6"
    Private Sub LoadDialogPageContent6()
        lbl6Title.Text = Page6SuccessMessage

        'Autostart des WIN-Designer
        Dim startupFolder = Environment.GetFolderPath(Environment.SpecialFolder.Startup)

        ' The autostart box is checked when any of the ShortcutNames exists in the current user's
        ' Startup folder.
        Chk6Autostart.Checked = ShortcutNames.Select(Function(link) Path.Combine(startupFolder, link)).Any(Function(path) IO.File.Exists(path))
        Chk6MinimizeStart.Checked = GetAutostartMinimized()

        ' %1 in the translated caption is replaced with the running application's version.
        Chk6ShowNewFunctions.Text = Translate._T("Übersicht über die neuen Funktionen in Version %1 anzeigen", Util.GetAppVersion())
        Chk6CheckUpdatesOnStartup.Checked = Configuration.CheckForUpdateOnStartup
    End Sub
#End Region

End Class
