Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports GARNELIA.WIN.Data
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The jobs of DB-Wizard.exe (005) behind its licence check: frmMain with the options as VMain
''' builds them, each test in a data folder of its own.
''' </summary>
Public Class DBWizardTests
    Implements IDisposable

    ''' <summary>
    ''' A new instance of the class is made for each test, so each test gets its own folder under
    ''' the temp directory, with a fresh Guid in its name.
    ''' </summary>
    Private ReadOnly mDataDir As String = Path.Combine(Path.GetTempPath(), "DBWizard.Tests-" & Guid.NewGuid().ToString("N"))
    Private mForm As frmMain
    Private ReadOnly mWatchdog As New Windows.Forms.Timer With {.Interval = 5000}
    ''' <summary>
    ''' The last dialog the watchdog had to close. Dispose fails the test when this is set.
    ''' </summary>
    Private mUnanswered As Form

    Public Sub New()
        ' As Application.Run does, so that the setup's background worker reports to this thread.
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        ' A dialog that no test answers would wait for ever: it is closed when a second look finds it, and the test fails.
        Dim seen As Form = Nothing
        ' Runs on the UI thread every 5 s. A modal form found on two ticks in a row, so open for 5
        ' to 10 s, is recorded and closed. A dialog that is answered in time is never the same on
        ' two ticks.
        AddHandler mWatchdog.Tick, Sub()
                                       Dim dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal)
                                       If dialog IsNot Nothing AndAlso dialog Is seen Then
                                           mUnanswered = dialog
                                           dialog.Close()
                                       End If
                                       ' Remembered even when Nothing, so a dialog has to be seen
                                       ' on two consecutive ticks, not on any two ticks.
                                       seen = dialog
                                   End Sub
        mWatchdog.Start()
        ' Set before Initialize is called, so the configuration of this test is read from and
        ' written to mDataDir.
        Environment.SetEnvironmentVariable(Configuration.DATA_DIR_VARIABLE, mDataDir)
        Configuration.Initialize(ConfigurationMode.Default)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Disposed first, so it can't close a dialog while the forms are torn down.
        mWatchdog.Dispose()
        ' Copied with ToList because disposing a form takes it out of OpenForms, which would
        ' change the collection during the loop.
        For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
            form.Dispose()
        Next
        ' This runs after the test body, so a test whose dialog had to be closed by the watchdog
        ' still fails, with the dialog title in the message.
        Assert.True(mUnanswered Is Nothing, "Dialog ohne Antwort: " & mUnanswered?.Text)
    End Sub

    ''' <summary>As VMain after the licence check: startup options, install options, frmMain.</summary>
    Private Function OpenWizard(ParamArray args As String()) As frmMain
        MainModule.Startup = New DBWizardStartupOptions(args)
        ' Update mode needs a configured database; without one the wizard starts as a plain
        ' install.
        If MainModule.Startup.Update AndAlso Not Configuration.DbConfigured Then MainModule.Startup.Update = False
        mForm = New frmMain(InstallOptionsHandler.GetInstallOptions(MainModule.Startup))
        mForm.Show()
        Return mForm
    End Function

    ''' <summary>Pumps the messages until the page shows (the setup runs in the background).</summary>
    Private Shared Sub WaitFor(page As Control)
        ' Thirty seconds at most. Each pass lets the posted reports of the background worker run
        ' on this thread, then sleeps 20 ms so the loop doesn't spin.
        Dim until As Date = Now.AddSeconds(30)
        While Not page.Visible AndAlso Now < until
            Application.DoEvents()
            Thread.Sleep(20)
        End While
        ' Fails with the page name when the deadline passed before the page became visible.
        Assert.True(page.Visible, page.Name)
    End Sub

    ''' <summary>Calls answer for each dialog that opens, until count dialogs are answered (by a timer: the
    ''' dialogs that open while the tests pump the setup's messages get no Idle event under Mono).</summary>
    Private Sub OnDialogs(count As Integer, answer As Action(Of Form))
        ' The dialog answered last. A dialog stays in OpenForms until its click is handled, so
        ' without this it could be answered again on the next tick.
        Dim last As Form = Nothing
        Dim timer As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   ' Takes the newest visible form other than the wizard itself.
                                   ' Dialogs opened from a dialog come after it in OpenForms.
                                   Dim dialog As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f IsNot mForm AndAlso f.Visible)
                                   If dialog Is Nothing OrElse dialog Is last Then Return
                                   last = dialog
                                   ' count is captured by the lambda and counts down once per
                                   ' distinct dialog. At zero the timer is disposed before the
                                   ' last answer runs, so no further ticks come.
                                   count -= 1
                                   If count = 0 Then timer.Dispose()
                                   answer(dialog)
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>Answers the next dialogs in turn as a user would ("Button" or "Button|file name") and collects their texts.</summary>
    Private Function AnswerDialogs(ParamArray answers As String()) As List(Of String)
        Dim texts As New List(Of String)
        Dim queue As New Queue(Of String)(answers)
        ' Must be called before the click that opens the dialogs: a modal dialog blocks
        ' PerformClick, and only the timer can answer it.
        OnDialogs(answers.Length, Sub(dialog)
                                      ' Where the dialog type has a private msgbox_text field, its
                                      ' value is taken as the text. Otherwise the window title is
                                      ' used.
                                      Dim field As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                      texts.Add(If(field IsNot Nothing, CStr(field.GetValue(dialog)), dialog.Text))
                                      ' Answers are used in the order the dialogs open. For
                                      ' example, "Save|C:\x.wde" splits into {"Save", "C:\x.wde"}:
                                      ' the path goes into the editable combo box and the Save
                                      ' button is clicked.
                                      Dim answer As String() = queue.Dequeue().Split("|"c)
                                      Dim controls As List(Of Control) = AllControls(dialog)
                                      If answer.Length > 1 Then controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = answer(1)
                                      ' Buttons are matched with the mnemonic ampersand removed,
                                      ' so "&Save" matches "Save".
                                      controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = answer(0)).PerformClick()
                                  End Sub)
        ' The list is still empty on return. It fills as the dialogs are answered, so callers read
        ' it only after the triggering click returns.
        Return texts
    End Function

    Private Shared Function AllControls(parent As Control) As List(Of Control)
        ' Depth first, each control before its children. The parent itself isn't in the list.
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c))).ToList()
    End Function

    ''' <summary>A folder with the SQL Server Express setup that the install checks.</summary>
    Private Function CreateInstallMedia() As String
        Dim media As String = Path.Combine(mDataDir, "Setup")
        Directory.CreateDirectory(Path.Combine(media, "Components"))
        ' An empty setup file in Components is enough for the install's check of the media folder.
        File.WriteAllText(Path.Combine(media, "Components", InstallHandler.SQL_SETUP_FILE), "")
        Return media
    End Function

    ''' <summary>Page 0 "Neue Datenbank installieren" up to the start of the setup (page 9 asks for the setup files).</summary>
    Private Sub StartNewLocalDatabase(form As frmMain)
        ' Chooses the install type, confirms it, checks that the media page is shown, and confirms
        ' the media folder. The last click starts the background setup, so callers wait for the
        ' result page.
        form.btn0InstallDatabase.PerformClick()
        form.btnOk.PerformClick()
        Assert.True(form.pan9InstallLocalDb.Visible)
        form.txt9InstallPath.Text = CreateInstallMedia()
        form.btnOk.PerformClick()
    End Sub

    ''' <summary>This workstation set up as the engine does for a new local database.</summary>
    Private Shared Sub ConfigureLocalDatabase(role As InstallRole)
        ' Built from empty startup arguments, as a plain start would.
        Dim options As InstallOptions = InstallOptionsHandler.GetInstallOptions(New DBWizardStartupOptions({}))
        InstallOptionsHandler.SetResetToLocalDatabaseOptions(options)
        ' Set after the reset so the reset can't overwrite the role.
        options.InstallRole = role
        ' Runs the install synchronously on the test thread, with its log and without a progress
        ' display.
        InstallHandler.Run(options, New SetupLogWriter(options.SetupLogFileName), New NoStatus)
    End Sub

    ''' <summary>
    ''' Discards every progress report.
    ''' </summary>
    Private Class NoStatus
        Implements IStatus
        Public Sub Report(text As String) Implements IStatus.Report
        End Sub
        Public Sub ReportWithIcon(text As String, progressIcon As InstallProgressIcon) Implements IStatus.ReportWithIcon
        End Sub
    End Class

    ''' <summary>
    ''' Opens a connection to the given database on localhost for each query. Finally closes it even
    ''' when the query throws. Callers use Of Object for updates whose result they ignore.
    ''' </summary>
    Private Shared Function Sql(Of T)(database As String, query As String, ParamArray values() As Object) As T
        Dim db As SqlDatabase = InstallToolbox.GetDBObject(New DbConnectInfo With {.DbServername = "localhost", .DbDatabase = database})
        Try
            Return db.GetSqlResult(Of T)(query, Nothing, values)
        Finally
            db.Close()
        End Try
    End Function

    <Fact>
    Public Sub NewLocalDatabaseIsInstalledAndConfigured()
        Dim form As frmMain = OpenWizard()
        Assert.True(form.pan0InstallType.Visible)
        StartNewLocalDatabase(form)
        WaitFor(form.pan6SuccessMessage)

        ' Four rows in productiveState show that the schema and its initial data were written.
        Assert.Equal(4L, Sql(Of Long)(InstallToolbox.DEFAULT_DATABASE, "SELECT COUNT(*) FROM [productiveState]"))
        Dim info As DbConnectionInfo = Configuration.GetDbConnectInfo()
        Assert.Equal("localhost\GARNELIAWIN", info.ServerWithInstance)
        Assert.Equal("localhost", info.ServiceServer)
        Assert.True(Configuration.WinServiceHostingEnabled)
        ' The title mentions the firewall only when this workstation hosts the service. The client
        ' test checks the opposite.
        Assert.Contains("Firewall", form.lbl6Title.Text)

        ' The finish page applies its check boxes on OK: autostart makes the client shortcut point
        ' to the program, and the update check at startup is turned off.
        form.Chk6Autostart.Checked = True
        form.Chk6CheckUpdatesOnStartup.Checked = False
        form.btnOk.PerformClick()
        Assert.Equal(Configuration.GarneliaWinExePath, Util.GetShortcutProperties(InstallToolbox.GetWinClientShortCutFilePath()).TargetPath)
        Assert.False(Configuration.CheckForUpdateOnStartup)
    End Sub

    <Fact>
    Public Sub PagesFollowInWrittenOrder()
        Dim form As frmMain = OpenWizard()
        ' OK stays disabled until a choice is made on page 0.
        Assert.False(form.btnOk.Enabled)
        form.btn0ExportMode.PerformClick()
        Assert.True(form.pan2CustomDatabase.Visible)
        Assert.False(form.opt2EditDb.Enabled)
        form.btnOk.PerformClick()
        Assert.True(form.pan4ConnectGarneliaDb.Visible)
        ' Cancel steps back one page instead of closing the wizard, which the last steps check
        ' back to page 0.
        form.btnCancel.PerformClick()
        form.opt2ExistingDb.Checked = True
        form.btnOk.PerformClick()
        Assert.True(form.pan5ConnectOtherDb.Visible)
        form.btnCancel.PerformClick()
        Assert.True(form.pan2CustomDatabase.Visible)
        form.btnCancel.PerformClick()
        Assert.True(form.pan0InstallType.Visible)
    End Sub

    <Fact>
    Public Sub LinkFileIsExportedAndRefusedOnItsOwnServer()
        ' With a configured database, the wizard opens on the repair page instead of page 0.
        ConfigureLocalDatabase(InstallRole.ServerAndClient)
        Dim file As String = Path.Combine(mDataDir, "Server.wde")
        Dim form As frmMain = OpenWizard()
        Assert.True(form.pan1RepairDb.Visible)
        form.btn1ExportSettings.PerformClick()
        ' The export text uses CRLF line breaks.
        Assert.Contains("Datenbank: GARNELIA" & vbCrLf, form.txt3ExportContent.Text)
        ' Saves the link file into the test folder, then confirms the message that follows. Both
        ' answers are set up before OK opens the dialogs.
        AnswerDialogs("Save|" & file, "OK")
        form.btnOk.PerformClick()

        Dim export As ConnectInfoExport = Util.GetConnectionInfoFromString(IO.File.ReadAllText(file))
        Assert.Equal(2, export.Version)
        ' The stored password is encrypted and must decrypt to the default one.
        Assert.Equal("GarneliaWin!1", Encryption.DecryptSymmetricPW(export.Password))
        Assert.Equal(Configuration.DEFAULT_SERVICE_PORT, export.SvcPort)

        ' The second dialog text, texts(1), is the message after the file is opened: the refusal,
        ' because the file points back to this computer.
        Dim texts As List(Of String) = AnswerDialogs("Open|" & file, "OK")
        OpenWizard().btn1ConnectLinkFile.PerformClick()
        Assert.Contains("verweisen auf diesen Computer", texts(1))
        ' Service hosting stays enabled, so the refused link changed nothing.
        Assert.True(Configuration.WinServiceHostingEnabled)
    End Sub

    <Fact>
    Public Sub LinkFileConnectsThisWorkstationAsClient()
        SqlDatabase.CreateDatabase("server", "GARNELIAWIN")
        Dim file As String = Path.Combine(mDataDir, "Client.wde")
        Dim export As New ConnectInfoExport With {.InstanceName = "GARNELIAWIN", .Database = "GARNELIAWIN", .Username = "garnelia",
            .Password = Encryption.EncryptSymmetricPW("geheim"), .SvcPort = 9800}
        ' The first list supplies the database server and the second the service server, as the
        ' assertions below show.
        export.IPAddresses.Add(New ConnectInfoExport.IPAddressInfo With {.IPAddress = "192.0.2.10"})
        export.SvcIPAddresses.Add(New ConnectInfoExport.IPAddressInfo With {.IPAddress = "192.0.2.11"})
        IO.File.WriteAllText(file, Util.GetConnectionInfoString(export))

        Dim form As frmMain = OpenWizard()
        form.btn0ConnectDatabase.PerformClick()
        AnswerDialogs("Open|" & file)
        form.btnOk.PerformClick()
        WaitFor(form.pan6SuccessMessage)

        Dim info As DbConnectionInfo = Configuration.GetDbConnectInfo()
        ' ServerWithInstance joins the address and the instance name with a backslash.
        Assert.Equal("192.0.2.10\GARNELIAWIN", info.ServerWithInstance)
        Assert.Equal("geheim", info.Password)
        Assert.Equal("192.0.2.11", info.ServiceServer)
        Assert.Equal(9800, info.ServicePort)
        Assert.False(Configuration.WinServiceHostingEnabled)
        Assert.DoesNotContain("Firewall", form.lbl6Title.Text)

        ' No Windows explorer here to start GARNELIA-WIN with: the wizard says so and stays open.
        Dim texts As List(Of String) = AnswerDialogs("OK")
        ' The failure message is answered by the handler set up just before.
        form.btn6Start.PerformClick()
        Assert.Contains("GARNELIA-WIN konnte nicht gestartet werden.", texts.Single())
        Assert.False(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub UseLocalDatabaseConnectsBackToIt()
        SqlDatabase.CreateDatabase("localhost", InstallToolbox.DEFAULT_DATABASE)
        ' Points the configuration at another server, so the wizard opens on the repair page, from
        ' which the local database is chosen again.
        Configuration.SetDbConnectInfo(New DbConnectionInfo With {.Server = "server", .Database = "ANDERE", .ServiceServer = "server", .ServicePort = 9710})
        Dim form As frmMain = OpenWizard()
        Assert.True(form.pan1RepairDb.Visible)
        form.btn11UseLocalDb.PerformClick()
        WaitFor(form.pan3Export)

        Assert.Equal(InstallToolbox.DEFAULT_DATABASE, Configuration.GetDbConnectInfo().Database)
        Assert.True(Configuration.WinServiceHostingEnabled)
    End Sub

    <Fact>
    Public Sub EmptyDatabaseGetsTheSchemaAndTheExportPageFollows()
        SqlServer.Server.CreateDatabase("LEER")
        Dim form As frmMain = OpenWizard()
        form.btn0ExportMode.PerformClick()
        form.opt2EmptyDb.Checked = True
        form.btnOk.PerformClick()
        form.txt5Servername.Text = "dbserver\SQLEXPRESS"
        ' The instance name is taken from the part after the backslash: "dbserver\SQLEXPRESS"
        ' gives "SQLEXPRESS".
        Assert.Equal("SQLEXPRESS", form.txt5InstanceName.Text)
        form.txt5Database.Text = "LEER"
        form.txt5Username.Text = "sa"
        form.btnOk.PerformClick()
        WaitFor(form.pan3Export)

        ' Once the schema is written, the export page can no longer be cancelled.
        Assert.False(form.cmpnCancel.Visible)
        ' A databaseId in setting shows that the schema was created in the empty database.
        Assert.NotEqual("", Sql(Of String)("LEER", "SELECT TOP 1 [databaseId] FROM [setting]"))
        Assert.Equal("dbserver\SQLEXPRESS", Configuration.GetDbConnectInfo().ServerWithInstance)
    End Sub

    <Theory>
    <InlineData(False, "LEER", "keine GARNELIA-WIN Datenbank")>
    <InlineData(True, "GARNELIAWIN", "nicht leer")>
    Public Sub DatabaseCheckRefusesTheWrongDatabase(emptyDb As Boolean, database As String, message As String)
        SqlServer.Server.CreateDatabase("LEER")
        SqlDatabase.CreateDatabase("localhost", "GARNELIAWIN")
        Dim form As frmMain = OpenWizard()
        form.btn0ExportMode.PerformClick()
        ' Both options are set so that exactly one is checked. The first case checks an empty
        ' database as an existing one; the second checks a filled one as empty.
        form.opt2EmptyDb.Checked = emptyDb
        form.opt2ExistingDb.Checked = Not emptyDb
        form.btnOk.PerformClick()
        form.txt5Servername.Text = "dbserver"
        form.txt5Database.Text = database
        form.txt5Username.Text = "sa"
        Dim texts As List(Of String) = AnswerDialogs("OK")
        form.btn5Check.PerformClick()

        Assert.Contains(message, texts.Single())
    End Sub

    <Fact>
    Public Sub GarneliaDatabaseWithServiceOnThisWorkstation()
        SqlDatabase.CreateDatabase("dbhost", InstallToolbox.DEFAULT_DATABASE)
        ' A port not yet in use, so the service on this workstation can take it.
        Dim port As Integer = Util.GetNextUnusedPort(20000, bindIfAvailable:=True, randomize:=True)
        Dim form As frmMain = OpenWizard()
        form.btn0ExportMode.PerformClick()
        form.btnOk.PerformClick()
        form.txt4Server.Text = "dbhost"
        form.btnOk.PerformClick()
        Assert.True(form.pan13ServiceOptions.Visible)
        ' The service is preselected as remote, on the database host entered before.
        Assert.True(form.opt13RemoteService.Checked)
        Assert.Equal("dbhost", form.txt13RemoteServer.Text)

        form.opt13LocalService.Checked = True
        form.txt13LocalPort.Value = port
        Dim texts As List(Of String) = AnswerDialogs("OK")
        form.btnOk.PerformClick()
        WaitFor(form.pan6SuccessMessage)

        ' One confirmation dialog comes before the local service is set up.
        Assert.Contains("Serverdienst wird nun auf diesem Arbeitsplatz installiert", texts.Single())
        Assert.Equal(port, Configuration.GetDbConnectInfo().ServicePort)
        ' The connection export stored in the database carries the new service port, as well as
        ' the local configuration.
        Dim stored As String = Sql(Of String)(InstallToolbox.DEFAULT_DATABASE, "SELECT [value] FROM [config] WHERE [name] = ?", "ConnectInfoExport")
        Assert.Equal(port, Util.GetConnectionInfoFromString(stored).SvcPort)
    End Sub

    <Fact>
    Public Sub UpdateBringsTheServersDatabaseToTheProgramsVersion()
        ConfigureLocalDatabase(InstallRole.ServerAndClient)
        ' Lowers the stored revision and sets the INI flag, so that update mode finds work to do.
        Sql(Of Object)(InstallToolbox.DEFAULT_DATABASE, "UPDATE [setting] SET [appRevision] = ?", "0.9.0.0")
        INI.SetValue(Configuration.DBINIPath, "Setup", "RequireUpdateProcess", 1)
        Dim form As frmMain = OpenWizard("--update")
        WaitFor(form.pan6SuccessMessage)

        ' After the server's database is updated, the flag is cleared.
        Assert.False(Configuration.RequireUpdateProcess)

        Assert.Contains("aktualisiert", form.lbl6Title.Text)
        Assert.Equal(GetType(InstallHandler).Assembly.GetName().Version.ToString(),
                     Sql(Of String)(InstallToolbox.DEFAULT_DATABASE, "SELECT [appRevision] FROM [setting]"))
    End Sub

    <Fact>
    Public Sub UpdateOnClientAsksToUpdateTheServerFirst()
        ' As a client, the update is not run. The flag stays set, and the wizard names the server
        ' to update first.
        ConfigureLocalDatabase(InstallRole.Client)
        Sql(Of Object)(InstallToolbox.DEFAULT_DATABASE, "UPDATE [setting] SET [appRevision] = ?", "0.9.0.0")
        INI.SetValue(Configuration.DBINIPath, "Setup", "RequireUpdateProcess", 1)
        Dim form As frmMain = OpenWizard("--update")
        WaitFor(form.pan15NewServiceUpdate)

        Assert.True(Configuration.RequireUpdateProcess)

        Assert.Equal("localhost", form.lbl15ComputerValue.Text)
        form.btn15ExitUpdate.PerformClick()
        ' Leaving the update closes the wizard.
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub FailureShowsAndSavesTheLogAndReturnsToStart()
        Directory.CreateDirectory(Configuration.DBConfigPath)
        Dim form As frmMain = OpenWizard()
        Dim message As String = Nothing, details As String = Nothing
        ' Set up before the setup starts. Inside it, a second handler is registered for the save
        ' dialog before Save Log is clicked. Details must show the text box; otherwise the text
        ' stays empty and the assertion fails.
        OnDialogs(1, Sub(dialog)
                         Dim failure As InstallFailureMessageForm = DirectCast(dialog, InstallFailureMessageForm)
                         AnswerDialogs("Save|" & Path.Combine(mDataDir, "Setup.log"))
                         failure.btnSaveLog.PerformClick()
                         failure.btnDetails.PerformClick()
                         message = failure.lblMessage.Text
                         details = If(failure.txtDetails.Visible, failure.txtDetails.Text, "")
                         failure.btnOk.PerformClick()
                     End Sub)
        StartNewLocalDatabase(form)
        ' After the failure dialog is closed, the wizard is back on page 0.
        WaitFor(form.pan0InstallType)

        Assert.StartsWith("Bei der Installation von GARNELIA-WIN ist ein Fehler aufgetreten.", message)
        Assert.Contains("Installationsprozess fehlgeschlagen", details)
        ' The saved copy must match the setup log byte for byte.
        Assert.Equal(File.ReadAllText(Path.Combine(Configuration.LogDirectory, "GARNELIA-WIN-Setup.log")), File.ReadAllText(Path.Combine(mDataDir, "Setup.log")))
    End Sub

    <Fact>
    Public Sub AsStartedTheWizardStopsAtTheLicenceCheck()
        Dim exe As String = Path.Combine(Configuration.ApplicationDir, "DB-Wizard.exe")
        Dim windows As String = ""
        Application.DoEvents()
        ' The real program runs as its own process, so its licence check runs as it does at a real
        ' start.
        Using p As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
            ' Lists the window tree every 500 ms for up to 30 s, stopping once a window named "OK"
            ' appears. Then it kills the process if it is still running.
            For i As Integer = 1 To 60
                Thread.Sleep(500)
                Using tree As Process = Process.Start(New ProcessStartInfo("xwininfo", "-root -tree") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                    windows = tree.StandardOutput.ReadToEnd()
                End Using
                If windows.Contains("""OK""") Then Exit For
            Next
            If Not p.HasExited Then p.Kill()
        End Using

        ' The window tree quotes window names. The wizard's own window shows up, but the
        ' assistant's pages never do.
        Assert.Contains("""GARNELIA-WIN DB-Wizard""", windows)
        Assert.DoesNotContain("Datenbank-Assistent", windows)
    End Sub

End Class
