Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Imports GARNELIA.WIN.DTO
Imports Xunit

''' <summary>The jobs of Admin.exe (001) behind the licence check, against the stand-in service.</summary>
Public Class AdminTests

    ''' <summary>
    ''' Every test calls StartService, which returns at once after its first call, so all tests in
    ''' the class share one service host, one data folder and one connect file.
    ''' </summary>
    Public Sub New()
        StartService()
    End Sub

    ''' <summary>
    ''' CreateDirectory leaves an existing folder as it is, so calling this twice with the same name
    ''' returns the same full path both times.
    ''' </summary>
    Private Shared Function Folder(name As String) As String
        Return Directory.CreateDirectory(Path.Combine(DataDir, name)).FullName
    End Function

    ''' <summary>
    ''' The system id is always "SYS1", and the manual export test checks that exactly this value
    ''' reaches the systemId attribute of the written file.
    ''' </summary>
    Private Shared Function ExportTo(file As String, enabled As Boolean) As XmlExportSetting
        Return New XmlExportSetting With {.XmlExportFileName = file, .XmlExportSystemId = "SYS1", .XmlExportEnabled = enabled}
    End Function

    <Fact>
    Public Sub LicenceCheckRefusesAsStarted()
        Dim exe As String = Path.Combine(Configuration.ApplicationDir, "Admin.exe")
        ' Admin.exe runs as a real process under mono, with its path quoted so that spaces
        ' survive, and the process is killed below whether or not its window ever appears.
        Using p As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
            Dim windows As String = ""
            ' The X window tree is read every half second, at most 60 times, so the wait is capped
            ' at about 30 seconds; xwininfo prints window names in double quotes, which is why the
            ' match includes them.
            For i As Integer = 1 To 60
                Thread.Sleep(500)
                Using tree As Process = Process.Start(New ProcessStartInfo("xwininfo", "-root -tree") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                    windows = tree.StandardOutput.ReadToEnd()
                End Using
                If windows.Contains("""GARNELIA-WIN Administrationskonsole""") Then Exit For
            Next
            ' The process is killed before the asserts, so a failing assert cannot leave it
            ' running.
            p.Kill()
            Assert.Contains("""GARNELIA-WIN Administrationskonsole""", windows)
            ' Besides the window appearing, the run must not have written any log file whose name
            ' starts with GARNELIA-WIN-Admin.
            Assert.Empty(Directory.GetFiles(Configuration.LogDirectory, "GARNELIA-WIN-Admin*"))
        End Using
    End Sub

    <Fact>
    Public Sub WithoutDatabaseOrWithUpdateTheWizardStarts()
        Dim record As String = Path.Combine(DataDir, "wizard.txt")
        ' The wizard path is replaced by a shell script that writes its arguments in brackets to
        ' wizard.txt, so "[]" means it got no arguments and "[--update]" means it got the update
        ' flag.
        File.WriteAllText(Configuration.DBWizardExePath, "#!/bin/sh" & vbLf & "echo ""[$*]"" > """ & record & """" & vbLf)
        ' WaitForExit ensures the script is executable before StartAdmin tries to launch it.
        Process.Start("chmod", "+x """ & Configuration.DBWizardExePath & """").WaitForExit()
        Try
            ' Two rounds reach the wizard branch of StartAdmin: with False the connect file names
            ' no database and no update is required, and with True a database is named but
            ' RequireUpdateProcess is 1.
            For Each update As Boolean In {False, True}
                SetConnectFile(update, True)
                INI.SetValue(Configuration.DBINIPath, "Setup", "RequireUpdateProcess", If(update, 1, 0))
                ' The record from the previous round is deleted first, so the wait below can only
                ' see this round's file.
                File.Delete(record)
                Assert.Null(StartAdmin())
                ' Process.Start does not wait for the script, so the record is polled every 100 ms
                ' for up to about 5 seconds.
                For i As Integer = 1 To 50
                    If File.Exists(record) Then Exit For
                    Thread.Sleep(100)
                Next
                Assert.Equal(If(update, "[--update]", "[]"), File.ReadAllText(record).Trim())
            Next
        Finally
            ' This restores what later tests in the shared data folder rely on: no pending update,
            ' a named database, hosting enabled and no wizard file.
            INI.SetValue(Configuration.DBINIPath, "Setup", "RequireUpdateProcess", 0)
            SetConnectFile(True, True)
            File.Delete(Configuration.DBWizardExePath)
        End Try
    End Sub

    <Fact>
    Public Sub OffTheServerItSaysSoAndEnds()
        ' The database stays named while hosting is switched off, so StartAdmin passes the wizard
        ' check and stops at the server message.
        SetConnectFile(True, False)
        Dim message As String = Nothing
        Try
            ' Answer clicks OK on the message box at idle time and returns its text, while the
            ' inner assert checks that StartAdmin returned Nothing; the Finally below restores
            ' hosting even if no box appeared.
            message = Answer(Sub() Assert.Null(StartAdmin()), "OK")
        Finally
            SetConnectFile(True, True)
        End Try
        Assert.Contains("nur auf dem GARNELIA-WIN Server", message)
    End Sub

    <Fact>
    Public Sub SmallScreenIsWarnedOnce()
        ' The result depends on the screen the test runs on, so each branch checks only the half
        ' of the rule that this screen can show.
        If Drawing.Util.IsMinScreenSize() Then
            ' This screen meets the minimum: no box, and the flag clears so that a smaller one warns again.
            Configuration.ResolutionWarningShowed = True
            ' Answer returns Nothing when no new window opened, so Null here means CheckScreenSize
            ' showed no box at all.
            Assert.Null(Answer(AddressOf MainModule.CheckScreenSize, "OK"))
            Assert.False(Configuration.ResolutionWarningShowed)
            Return
        End If
        ' Clearing the flag makes the first call warn; the second call, made with the flag now
        ' set, must open nothing.
        Configuration.ResolutionWarningShowed = False
        Assert.Contains("Mindestauflösung von 1024x768", Answer(AddressOf MainModule.CheckScreenSize, "OK"))
        Assert.True(Configuration.ResolutionWarningShowed)
        Assert.Null(Answer(AddressOf MainModule.CheckScreenSize, "OK"))
    End Sub

    <Fact>
    Public Sub MainWindowOpensTheXmlInterfaceDialog()
        ' Archive days of 12 are saved in the service before the window opens, so reading 12 from
        ' the spin edit later proves that the dialog loaded its settings from the service.
        SaveSettings(ExportTo("", False), New XmlImportSetting With {.XmlImportArchiveDaysToKeep = 12})
        ' With the flag set, CheckScreenSize inside StartAdmin opens no box that would block the
        ' test, since no Answer is wrapped around that call.
        Configuration.ResolutionWarningShowed = True
        Dim days As Decimal
        Using main As MainForm = StartAdmin()
            Assert.StartsWith("GARNELIA-WIN Administrationskonsole Version ", main.Text)
            main.Show()
            ' Answer waits for a new window with a Schließen button, reads the spin edit inside
            ' respond and closes the window with that button; the dialog is no message box, so its
            ' title is what comes back.
            Dim title As String = Answer(AddressOf main.XmlInterfaceButton.PerformClick, "Schließen",
                                         Sub(dialog)
                                             days = DirectCast(dialog, Modules.XmlInterface.XMLInterfaceConfigForm).ImportArchiveDaysToKeepSpinEdit.Value
                                             FindButton(dialog, "Schließen").PerformClick()
                                         End Sub)
            Assert.Equal("XML-Schnittstelle", title)
        End Using
        ' The days value was captured inside respond and is checked only after the main window has
        ' been disposed.
        Assert.Equal(12D, days)
    End Sub

    <Fact>
    Public Sub InfoShowsTheTitleAndExitCloses()
        Configuration.ResolutionWarningShowed = True
        Using main As MainForm = StartAdmin()
            main.Show()
            ' StartsWith takes the main window's title as the expected prefix, so the info box's
            ' text must begin with that title.
            Assert.StartsWith(main.Text, Answer(AddressOf main.InfoButton.PerformClick, "OK"))
            ' Exit only has to hide the window; the Using block still disposes it.
            main.ExitButton.PerformClick()
            Assert.False(main.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ManualAndHelpOpenTheManual()
        ' No web browser is installed here, so both end in ManualHelper's message.
        Configuration.ResolutionWarningShowed = True
        Using main As MainForm = StartAdmin()
            main.Show()
            Assert.Equal("ManualNotInstalled", Answer(AddressOf main.ManualButton.PerformClick, "OK"))
        End Using
        Using form = ShowDialogForm()
            ' OnHelpButtonClicked is protected in Form, so it is called through reflection as the
            ' title bar's help button would call it, and the shared args let the test see what the
            ' handler set.
            Dim help As Reflection.MethodInfo = GetType(Form).GetMethod("OnHelpButtonClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim args As New CancelEventArgs
            Assert.Equal("ManualNotInstalled", Answer(Sub() help.Invoke(form, {args}), "OK"))
            Assert.True(args.Cancel)
        End Using
    End Sub

    <Fact>
    Public Sub StatePollShowsStateAndIcon()
        ' Export starts disabled with a file in an existing folder, which the form shows as the
        ' Gear48x48 image.
        SaveSettings(ExportTo(Path.Combine(Folder("poll"), "x.xml"), False), New XmlImportSetting)
        Using form = ShowDialogForm()
            Assert.Same(ImageCache.Gear48x48, form.InterfaceStateImage.Image)
            ' The settings change in the service while the form stays open, so the form only
            ' notices through its own refresh; messages are pumped until the error text appears or
            ' 8 seconds pass.
            SaveSettings(ExportTo(Path.Combine(DataDir, "fehlt", "x.xml"), True), New XmlImportSetting)
            Dim until As Date = Now.AddSeconds(8)
            Do While Not form.InterfaceStateText.Text.Contains("existiert nicht") AndAlso Now < until
                ' DoEvents lets the form process its pending messages on this thread, which
                ' Thread.Sleep alone would block.
                Application.DoEvents()
                Thread.Sleep(50)
            Loop
            ' The asserts run even when the loop timed out, so a timeout shows up as a failed
            ' StartsWith.
            Assert.StartsWith("Fehler bei der XML-Export-Schnittstelle:", form.InterfaceStateText.Text)
            Assert.Same(ImageCache.GearDelete48x48, form.InterfaceStateImage.Image)
            Assert.False(form.ExportManualExportButton.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub EnableExportNeedsAFileName()
        SaveSettings(ExportTo("", False), New XmlImportSetting)
        Using form = ShowDialogForm()
            Assert.Contains("Dateinamen", Answer(AddressOf form.ExportEnableButton.PerformClick, "OK"))
        End Using
        ' The setting is read from the service after the form has closed, so a refused enable must
        ' not have been saved.
        Assert.False(Export().XmlExportEnabled)
    End Sub

    <Fact>
    Public Sub ExportIsEnabledAndDisabledAfterAsking()
        SaveSettings(ExportTo(Path.Combine(Folder("export"), "x.xml"), False), New XmlImportSetting)
        Using form = ShowDialogForm()
            ' No Answer is wrapped around this click, because enabling with a file in an existing
            ' folder must open no box.
            form.ExportEnableButton.PerformClick()
            Assert.True(Export().XmlExportEnabled)
            Assert.Contains("Datensätze exportiert", form.InterfaceStateText.Text)
            Assert.Same(ImageCache.GearOk48x48, form.InterfaceStateImage.Image)
            ' Answering No on the confirmation leaves export enabled in the service; only Yes
            ' disables it and makes the enable button usable again.
            Answer(AddressOf form.ExportDisableButton.PerformClick, "No")
            Assert.True(Export().XmlExportEnabled)
            Answer(AddressOf form.ExportDisableButton.PerformClick, "Yes")
            Assert.False(Export().XmlExportEnabled)
            Assert.True(form.ExportEnableButton.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ManualExportWritesTheFileAndShowsAFailure()
        Dim file As String = Path.Combine(Folder("manual"), "x.xml")
        SaveSettings(ExportTo(file, True), New XmlImportSetting)
        Using form = ShowDialogForm()
            ' With no button named, the first new visible window is taken, and a respond that does
            ' nothing means that window is only recorded, not clicked; its title must be
            ' "Exportiere".
            Assert.Equal("Exportiere", Answer(AddressOf form.ExportManualExportButton.PerformClick, Nothing, Sub(waitDialog) Return))
            ' The written file must hold four SlaveState elements under its root and carry SYS1
            ' from ExportTo as its systemId.
            Assert.Equal(4, XDocument.Load(file).Root.Elements("SlaveState").Count())
            Assert.Equal("SYS1", XDocument.Load(file).Root.@systemId)
            IO.File.Delete(file)
            ' A directory now occupies the export file's path, so the next write fails and must
            ' surface as the error box.
            Directory.CreateDirectory(file)
            Assert.StartsWith("Der XML-Export ist fehlgeschlagen.", Answer(AddressOf form.ExportManualExportButton.PerformClick, "OK"))
        End Using
    End Sub

    <Fact>
    Public Sub ExportFileIsPickedAndSaved()
        Dim target As String = Path.Combine(Folder("picked"), "export.xml")
        SaveSettings(ExportTo("", False), New XmlImportSetting)
        Using form = ShowDialogForm()
            ' The edit's first button opens the file dialog; respond types the target into the
            ' dialog's editable combo box and clicks Save.
            Answer(Sub() form.ExportFileNameText.PerformClick(form.ExportFileNameText.Properties.Buttons(0)), "Save",
                   Sub(dialog)
                       AllControls(dialog).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = target
                       FindButton(dialog, "Save").PerformClick()
                   End Sub)
            Assert.Equal(target, form.ExportFileNameText.Text)
        End Using
        ' Picking the file alone must save the name in the service, which is checked after the
        ' form has closed.
        Assert.Equal(target, Export().XmlExportFileName)
    End Sub

    <Fact>
    Public Sub SystemIdAndArchiveDaysAreSavedOnValidation()
        SaveSettings(ExportTo("", False), New XmlImportSetting)
        Using form = ShowDialogForm()
            ' The system id is capped at 10 characters, and "Halle 2" has 7, so it is stored
            ' whole.
            Assert.Equal(10, form.ExportSystemIdTextBox.Properties.MaxLength)
            form.ExportSystemIdTextBox.Text = "Halle 2"
            form.ImportArchiveDaysToKeepSpinEdit.Value = 45
            ' No save button is pressed; both values must reach the service through validation of
            ' the child controls alone.
            form.ValidateChildren()
        End Using
        Assert.Equal("Halle 2", Export().XmlExportSystemId)
        Assert.Equal(45, Import().XmlImportArchiveDaysToKeep)
    End Sub

    <Fact>
    Public Sub EnableImportNeedsThreeFoldersThatExist()
        SaveSettings(ExportTo("", False), New XmlImportSetting)
        Using form = ShowDialogForm()
            form.MainXtraTabControl.SelectedTabPage = form.ImportTabPage
            ' Missing folders are reported one at a time in a fixed order: import, then result,
            ' then archive; each message is answered with OK before the next folder is filled in.
            Assert.Contains("Importverzeichnis", Answer(AddressOf form.ImportEnableButton.PerformClick, "OK"))
            form.ImportDirText.Text = Folder("in")
            Assert.Contains("Ergebnisverzeichnis", Answer(AddressOf form.ImportEnableButton.PerformClick, "OK"))
            form.ImportResultDirText.Text = Folder("result")
            Assert.Contains("Archivverzeichnis", Answer(AddressOf form.ImportEnableButton.PerformClick, "OK"))
            form.ImportArchiveDirText.Text = "/nicht/da"
            ' The same three folders, including the archive path that does not exist, are also
            ' saved in the service before the fourth click, whose message must name that path.
            SaveSettings(ExportTo("", False), New XmlImportSetting With {.XmlImportDir = Folder("in"), .XmlImportResultDir = Folder("result"), .XmlImportArchiveDir = "/nicht/da"})
            Assert.Contains("'/nicht/da' existiert nicht", Answer(AddressOf form.ImportEnableButton.PerformClick, "OK"))
            Assert.False(Import().XmlImportEnabled)
        End Using
    End Sub

    <Fact>
    Public Sub ImportFoldersArePickedThenImportIsEnabledAndDisabledAfterAsking()
        SaveSettings(ExportTo("", False), New XmlImportSetting)
        Using form = ShowDialogForm()
            form.MainXtraTabControl.SelectedTabPage = form.ImportTabPage
            ' Each folder edit's button opens a picker that is answered with OK, and the picked
            ' path must be ProgramDataDir.
            For Each edit In {form.ImportDirText, form.ImportResultDirText, form.ImportArchiveDirText}
                Answer(Sub() edit.PerformClick(edit.Properties.Buttons(0)), "OK")
                Assert.Equal(Configuration.ProgramDataDir, edit.Text)
            Next
            ' With three existing folders, enabling opens no box and turns the import flag on in
            ' the service.
            form.ImportEnableButton.PerformClick()
            Assert.True(Import().XmlImportEnabled)
            Assert.Contains("Import-Schnittstelle wurde erfolgreich gestartet", form.InterfaceStateText.Text)
            Answer(AddressOf form.ImportDisableButton.PerformClick, "Yes")
        End Using
        Assert.False(Import().XmlImportEnabled)
        ' Disabling import does not clear the picked folders; the archive folder is still stored
        ' afterwards.
        Assert.Equal(Configuration.ProgramDataDir, Import().XmlImportArchiveDir)
    End Sub

End Class
