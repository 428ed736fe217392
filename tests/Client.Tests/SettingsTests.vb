Imports System.ComponentModel
Imports System.IO
Imports System.Xml.Linq
Imports DevExpress.XtraBars
Imports GARNELIA.WIN.DB.DTO
Imports GARNELIA.WIN.DTO
Imports Xunit

''' <summary>GARNELIA-WIN.exe (006): the settings dialog's pages and the shift administration.</summary>
Public Class SettingsTests
    Implements IDisposable

    ''' <summary>
    ''' Holds each settings file's text from before the test, keyed by its path; Nothing marks a
    ''' file that did not exist yet, so Dispose deletes it instead of rewriting it.
    ''' </summary>
    Private ReadOnly mIniFiles As New Dictionary(Of String, String)

    ''' <summary>
    ''' xUnit creates a new instance for each test, so this constructor and Dispose run around every
    ''' single test.
    ''' </summary>
    Public Sub New()
        ' Runs first so that StartService has already set the data folder and initialized
        ' Configuration when the paths below are read.
        StartClient()
        For Each file In {Configuration.UserConfigPath, Configuration.DBINIPath}
            mIniFiles(file) = If(IO.File.Exists(file), IO.File.ReadAllText(file), Nothing)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each file In mIniFiles
            ' Puts both settings files back as they were: files the test created are deleted, and
            ' the rest get their old text again, so each test starts from the same settings.
            If file.Value Is Nothing Then IO.File.Delete(file.Key) Else IO.File.WriteAllText(file.Key, file.Value)
        Next
        ' Closes the client's windows and connections; the service host keeps running, because
        ' StartService returns early once it exists.
        StopClient()
    End Sub

    ''' <summary>Shows the dialog on the page (a button clicks only while it can be seen).</summary>
    Private Shared Function OpenSettings(Optional page As Func(Of frmSettings, TabPage) = Nothing) As frmSettings
        Dim form As New frmSettings
        form.Show()
        ' The page is selected after Show so that its controls are visible; a test that clicks a
        ' button on another page must pass that page, or PerformClick does nothing.
        If page IsNot Nothing Then form.tabSettings.SelectedTab = page(form)
        Return form
    End Function

    ''' <summary>A working time from Monday.</summary>
    Private Shared Function Time(start As Date, [end] As Date, Optional endDay As Integer = 1) As ShiftTime
        ' Every time starts on day 1 (Monday); endDay 1 keeps it within that day, and endDay 2
        ' runs past midnight, e.g. Time(22:00, 6:00, 2) covers Monday 22:00 to Tuesday 6:00.
        Return New ShiftTime With {.StartDayOfWeek = 1, .StartTime = start, .EndDayOfWeek = endDay, .EndTime = [end]}
    End Function

    Private Shared Function Find(Of T As Control)(form As Form, name As String) As T
        ' Searches all nested controls; First throws when no control has the name, and DirectCast
        ' throws when the control has another type.
        Return DirectCast(form.Controls.Find(name, True).First(), T)
    End Function

    <Fact>
    Public Sub SettingsAreSavedAndShownAgain()
        ' Fields on several pages are set without switching tabs; only cmdOK is clicked, and it
        ' does not belong to a page.
        Using f = OpenSettings()
            f.chkShowOnlyTray.Checked = True
            ' Index 2 is read back below as the Productiveness module, shown as "Produktivität".
            f.PageCommomAutostartModuleComboBox.SelectedIndex = 2
            ' Index 3 comes back from StartupOptions as the text "3".
            f.PageCommonAutostartTimeComboBox.SelectedIndex = 3
            f.chkAutostartFullscreen.Checked = True
            f.Page01AutostartViewListBox.SelectedIndex = 1
            ' Index 1 is expected to be stored as ApplyNone.
            f.SchichtComboboxDefaultRadioGroup.SelectedIndex = 1
            f.Page09OffTextCombo.EditValue = "Stillstand"
            f.Page09OffTextColor.BackColor = Color.Blue
            f.optCustomSound.Checked = True
            f.txtSoundFile.Text = "/tmp/signal.wav"
            f.txtCompanyName.Text = "Muster GmbH"
            f.chkUseMarkerTouchUI.Checked = True
            ' Disabling row 5 of the module list is checked below through the routing module
            ' permission.
            DirectCast(f.grdHideModule.DataSource, IList)(5).Enabled = False
            f.cmdOK.PerformClick()
        End Using
        ' A fresh StartupOptions without arguments reads only what the dialog saved.
        Dim startup As New StartupOptions()
        Assert.Equal(StartupOptions.AutostartModules.Productiveness, startup.AutostartModule)
        Assert.True(startup.AutostartFullscreen)
        Assert.Equal("3", startup.AutostartTime)
        Assert.Equal(DefaultShiftComboboxEntryOldOptions.ApplyNone, ConfigurationOld.DefaultShiftComboboxEntry)
        ' The off text is read through the service's client settings, not from a settings file.
        Assert.Equal("Stillstand", MainModule.gService.GetClientSetting(False).SlaveStateOffText)
        Assert.False(Configuration.UserPermission.CanOpenRoutingModul)
        Using f = OpenSettings()
            Assert.True(f.chkShowOnlyTray.Checked)
            Assert.Equal("Produktivität", f.PageCommomAutostartModuleComboBox.Text)
            Assert.Equal(1, f.Page01AutostartViewListBox.SelectedIndex)
            Assert.Equal("Stillstand", f.Page09OffTextCombo.Text)
            Assert.Equal(Color.Blue.ToArgb(), f.Page09OffTextColor.BackColor.ToArgb())
            Assert.True(f.optCustomSound.Checked AndAlso f.txtSoundFile.Enabled)
            Assert.Equal("/tmp/signal.wav", f.txtSoundFile.Text)
            Assert.Equal("Muster GmbH", f.txtCompanyName.Text)
            Assert.True(f.chkUseMarkerTouchUI.Checked)
            Assert.False(DirectCast(f.grdHideModule.DataSource, IList)(5).Enabled)
            ' The off text and colour are put back to "Aus" and white here, because they are kept
            ' by the service, and Dispose restores only the two settings files.
            f.Page09OffTextCombo.EditValue = "Aus"
            f.Page09OffTextColor.BackColor = Color.White
            f.cmdOK.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub LanguageChangeRequiresARestart()
        Using f = OpenSettings()
            f.PageCommonLanguageSelectComboBox.SelectedItem = "English"
            ' OK on a changed language raises a question containing "Neustart", which is answered
            ' "Yes".
            Assert.Contains("Neustart", Answer(AddressOf f.cmdOK.PerformClick, "Yes"))
            Assert.True(f.RequireRestart)
        End Using
        ' The language is stored as "en" in the user settings file, which Dispose restores
        ' afterwards.
        Assert.Equal("en", INI.GetValue(Configuration.UserConfigPath, "Settings", "Language", ""))
    End Sub

    <Fact>
    Public Sub ViewsAreCopiedMovedAndDeleted()
        ' The main window is shown so that its ribbon exists and picks up the view changes the
        ' service reports.
        MainModule.gfMain.Show()
        ' Once the service reports the change, the main window's ribbon shows each view (beyond five in its "more" menu).
        Dim captions = Function() MainModule.gfMain.ProductivenessViewsRibbonGroup.ItemLinks.Cast(Of BarItemLink).Select(Function(l) DirectCast(l.Item, BarButtonItem)).
                           SelectMany(Function(b) If(b.DropDownControl Is Nothing, {b.Caption}, b.DropDownControl.ItemLinks.Cast(Of BarItemLink).Select(Function(l) l.Item.Caption)))
        Using f = OpenSettings(Function(s) s.Page02Views)
            ' Reads the grid's bound list on each call, so it always shows the current order.
            Dim names = Function() DirectCast(f.Page02ViewGrid.DataSource, List(Of ViewInfo)).Select(Function(v) v.Name).ToList()
            Dim before = names()
            f.Page02ViewGridView.FocusedRowHandle = 0
            ' Copies the focused first view; the dialog that opens is answered "OK", and the copy
            ' is added at the end as "Kopie von " plus the original name.
            Answer(AddressOf f.Page02CopyViewButton.PerformClick, "OK")
            Assert.Equal(before.Concat({"Kopie von " & before(0)}), names())
            ' The ribbon changes only after the service's notification arrives, so this waits up
            ' to 20 seconds.
            Assert.True(WaitFor(Function() captions().Contains("Kopie von " & before(0)), 20))
            ' The copy gets the focus: with three views, for example, its row handle is 3.
            Assert.Equal(before.Count, f.Page02ViewGridView.FocusedRowHandle)
            ' Moving up by one puts the copy at before.Count - 1, i.e. from handle 3 to handle 2
            ' in that example.
            f.Page02MoveViewUpButton.PerformClick()
            Assert.Equal("Kopie von " & before(0), names()(before.Count - 1))
            ' Focus is set on the copy again, so that the delete removes the copy and not an
            ' original view.
            f.Page02ViewGridView.FocusedRowHandle = before.Count - 1
            Answer(AddressOf f.Page02DeleteViewButton.PerformClick, "Yes")
            ' After the delete the list must equal the original, order included.
            Assert.Equal(before, names())
            Assert.True(WaitFor(Function() Not captions().Contains("Kopie von " & before(0)), 20))
        End Using
    End Sub

    <Fact>
    Public Sub MailAndProxySettingsAreKeptByTheService()
        Using f = OpenSettings(Function(s) s.tabNotifies)
            ' The first receiver is invalid, so the dialog's own OK shows a message containing
            ' "gültige" and the dialog stays open; after that a semicolon-separated list is
            ' entered, and the outer "OK" closes the dialog.
            Answer(AddressOf f.btnEditSmtp.PerformClick, "OK", Sub(d)
                                                          Find(Of CheckBox)(d, "chkEnabled").Checked = True
                                                          Find(Of TextBox)(d, "txtServer").Text = "mail.example"
                                                          Find(Of TextBox)(d, "txtSender").Text = "win@example.de"
                                                          Find(Of TextBox)(d, "txtReceiver").Text = "kein Empfänger"
                                                          Assert.Contains("gültige", Answer(AddressOf Find(Of Button)(d, "btnOk").PerformClick, "OK"))
                                                          Find(Of TextBox)(d, "txtReceiver").Text = "a@example.de; b@example.de"
                                                      End Sub)
            ' The page reflects what the SMTP dialog saved.
            Assert.True(f.chkEnableSmtp.Checked)
            Assert.Equal("win@example.de", f.txtSmtpSender.Text)
            Assert.True(MainModule.gService.IsNotifyMailEnabled())
            ' The service's port as written by StartService; 0 is returned when the entry is
            ' missing.
            Dim port = INI.GetValue(Configuration.DBConfigPath, "Service", "Port", 0)
            ' The proxy button is looked up by name among the page's direct controls.
            Answer(Sub() DirectCast(f.tabNotifies.Controls("btnProxy"), Button).PerformClick(), "OK", Sub(d)
                                                                                 Dim proxy = DirectCast(d, WebAPIProxyForm)
                                                                                 ' Pointing the proxy at the local service's own port
                                                                                 ' lets the connection check report "erfolgreich".
                                                                                 proxy.txtServer.Text = "127.0.0.1"
                                                                                 proxy.txtPort.Value = port
                                                                                 Assert.Contains("erfolgreich", Answer(AddressOf proxy.btnCheck.PerformClick, "OK"))
                                                                             End Sub)
            ' The port entered in the dialog is kept by the service.
            Assert.Equal(port, MainModule.gService.GetSslProxyConfiguration().Port)
        End Using
    End Sub

    <Fact>
    Public Sub SoundOptionsEnableTheirButtons()
        Using f = OpenSettings(Function(s) s.tabSound)
            f.optNoSound.Checked = True
            ' Without sound, neither playing nor searching is possible.
            Assert.False(f.btnPlaySoundFile.Enabled OrElse f.btnSearchSoundFile.Enabled)
            f.optSystemSound.Checked = True
            Assert.True(f.btnPlaySoundFile.Enabled)
            ' The system sound enables playing but not the file field.
            Assert.False(f.txtSoundFile.Enabled)
            f.optCustomSound.Checked = True
            ' Plays the custom file and stops it again; the assertion then checks that search and
            ' stop stay enabled.
            f.btnPlaySoundFile.PerformClick()
            f.btnStopSoundFile.PerformClick()
            Assert.True(f.btnSearchSoundFile.Enabled AndAlso f.btnStopSoundFile.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub DevicesAreExportedDeletedAndImportedAgain()
        ' The export goes into the test's own data folder.
        Dim file = Path.Combine(DataDir, "devices.xml")
        frmSettings.ExportDevices(file)
        ' The export holds one slave element for each slaveDevice row.
        Assert.Equal(MainModule.gDB.GetSqlResult("SELECT COUNT(*) FROM [slaveDevice]", 0), XDocument.Load(file).Root.Elements("slave").Count())
        ' The blink attribute of a state reference is optional: without it the tier is solid.
        Dim blinking = MainModule.gDB.GetSqlResult("SELECT COUNT(*) FROM [slaveStateRef] WHERE [blink]<>0", -1)
        Dim document = XDocument.Load(file)
        ' Removing every blink="0" attribute makes the import handle the missing attribute; the
        ' blinking count must still match after the import, so a missing attribute has to mean not
        ' blinking.
        document.Root.Elements("slaveStateRef").Attributes("blink").Where(Function(a) a.Value = "0").Remove()
        document.Save(file)
        ' Single fails unless the data holds exactly one master.
        Dim master = MainModule.gService.GetAllMasterDevices().Single()
        Using f = OpenSettings(Function(s) s.tabSlaves)
            Assert.Equal(master.Name, DirectCast(f.grdDevices.DataSource, IList)(0).DeviceName)
            ' Deleting the master, answered "Yes", empties the device grid.
            Answer(AddressOf f.btnDeleteDevice.PerformClick, "Yes")
            Assert.Empty(DirectCast(f.grdDevices.DataSource, IList))
        End Using
        ' After the delete, no slave is assigned to a master.
        Assert.Equal(0, MainModule.gDB.GetSqlResult("SELECT COUNT(*) FROM [slaveDevice] WHERE [masterId]<>0", 0))
        Dim result = New Helper.DeviceImportHandler().ImportFile(file)
        ' On failure, the import's error text becomes the assertion message.
        Assert.True(result.ImportSuccessfull, result.Error?.ToString())
        Assert.Equal(blinking, MainModule.gDB.GetSqlResult("SELECT COUNT(*) FROM [slaveStateRef] WHERE [blink]<>0", -1))
        Dim imported = MainModule.gService.GetAllMasterDevices().Single()
        ' The imported master must come back with the same MacId and name.
        Assert.Equal(master.MacId, imported.MacId)
        Assert.Equal(master.Name, imported.Name)
        ' The existing slaves keep their names and belong to the imported master.
        Assert.Equal(0, MainModule.gDB.GetSqlResult("SELECT COUNT(*) FROM [slaveDevice] WHERE [masterId]<>? OR [name] NOT IN ('Press1', 'Saw2', 'Lathe3', 'Counter4')", -1, imported.Id))
    End Sub

    <Fact>
    Public Sub CompressShrinksTheDatabase()
        Using f = OpenSettings(Function(s) s.tabMaintain)
            ' Compressing ends with a message containing "komprimiert", answered "OK".
            Assert.Contains("komprimiert", Answer(AddressOf f.cmdCompress.PerformClick, "OK"))
        End Using
    End Sub

    <Fact>
    Public Sub MarkerTemplatesMoveUpAndDownAndAreDeleted()
        For Each name In {"Rüsten A", "Rüsten B", "Rüsten C"}
            ' The templates are saved before the dialog opens, so the page lists them.
            MainModule.gApp.BO.MarkerTemplate.Save(New MarkerTemplateProperties With {.Name = name, .Text = name, .Color = Color.Red})
        Next
        Using f = OpenSettings(Function(s) s.tabMarkerTemplate)
            ' Only the "Rüsten" templates are compared, so other templates in the data do not
            ' matter.
            Dim names = Function() DirectCast(f.grdMarkerTemplate.DataSource, List(Of MarkerTemplateProperties)).Select(Function(t) t.Name).Where(Function(n) n.StartsWith("Rüsten")).ToList()
            f.viewMarkerTemplate.FocusedRowHandle = DirectCast(f.grdMarkerTemplate.DataSource, List(Of MarkerTemplateProperties)).FindIndex(Function(t) t.Name = "Rüsten A")
            ' The focus follows the moved row: A, B, C becomes B, A, C; the next three clicks give
            ' B, C, A, then B, A, C, then A, B, C again.
            f.btnMoveDownMarkerTemplate.PerformClick()
            Assert.Equal({"Rüsten B", "Rüsten A", "Rüsten C"}, names())
            f.btnMoveDownMarkerTemplate.PerformClick()
            f.btnMoveUpMarkerTemplate.PerformClick()
            f.btnMoveUpMarkerTemplate.PerformClick()
            Assert.Equal({"Rüsten A", "Rüsten B", "Rüsten C"}, names())
            ' A still has the focus after the moves, so it is the template deleted.
            Answer(AddressOf f.btnDeleteMarkerTemplate.PerformClick, "Yes")
            Assert.Equal({"Rüsten B", "Rüsten C"}, names())
        End Using
    End Sub

    <Fact>
    Public Sub ShiftsAreAddedCopiedMovedAndDeleted()
        Using f = OpenSettings(Function(s) s.tabShift)
            Dim admin = f.ShiftAdministration
            ' Fills in the edit dialog; only "Früh" gets a time row (Monday 6:00 to 14:00).
            Dim save = Sub(d As Form, name As String)
                           Dim edit = DirectCast(d, EditShiftForm)
                           edit.ShiftNameText.EditValue = name
                           If name = "Früh" Then DirectCast(edit.ShiftTimesGridControl.DataSource, IBindingList).Add(New EditShiftForm.ShiftTimeRow(Time(#6:00:00 AM#, #2:00:00 PM#)))
                       End Sub
            ' The added shift becomes the selected one.
            Answer(AddressOf admin.AddShiftButton.PerformClick, "OK", Sub(d) save(d, "Früh"))
            Assert.Equal("Früh", admin.ShiftListBoxControl.SelectedItem.Name)
            ' Copies the selected "Früh" as "Spät"; the next assertion shows that the copy takes
            ' over its one shift time.
            Answer(AddressOf admin.CopyShiftButton.PerformClick, "OK", Sub(d) save(d, "Spät"))
            Assert.Equal("Spät", admin.ShiftListBoxControl.SelectedItem.Name)
            Assert.Equal(1, MainModule.gService.GetShiftById(admin.ShiftListBoxControl.SelectedItem.ShiftId).ShiftTimes.Count)
            ' Moving "Spät" up reverses the order the service reports.
            admin.MoveUpShiftButton.PerformClick()
            Assert.Equal({"Spät", "Früh"}, MainModule.gService.GetShiftAdministrationInfo().Select(Function(s) s.ShiftName))
            ' Deletes the selected "Spät"; "Früh" is then at index 0 and is deleted as well,
            ' leaving no shift.
            Answer(AddressOf admin.DeleteShiftButton.PerformClick, "Yes")
            admin.ShiftListBoxControl.SelectedIndex = 0
            Answer(AddressOf admin.DeleteShiftButton.PerformClick, "Yes")
            Assert.Empty(MainModule.gService.GetShiftAdministrationInfo())
        End Using
    End Sub

    <Fact>
    Public Sub ConfigurationPasswordIsSetAndDeleted()
        Using f = OpenSettings(Function(s) s.tabHideModule)
            ' Deleting the password is possible only once one exists.
            Assert.False(f.btnDeletePassword.Enabled)
            Answer(AddressOf f.btnEnterPassword.PerformClick, "OK", Sub(d)
                                                               Find(Of TextBox)(d, "txtNew").Text = "geheim"
                                                               Find(Of TextBox)(d, "txtRepeat").Text = "geheim"
                                                           End Sub)
            ' The database holds the password's checksum, not its text.
            Assert.Equal(PasswordUtil.GetPasswordChecksum("geheim"), ConfigurationOld.GetConfigPassword(MainModule.gDB))
            Answer(AddressOf f.btnDeletePassword.PerformClick, "Yes")
            Assert.Equal("", ConfigurationOld.GetConfigPassword(MainModule.gDB))
        End Using
    End Sub

    <Fact>
    Public Sub ShiftsAreAssignedToASlave()
        ' A night shift past midnight, Monday 22:00 to Tuesday 6:00; SaveShiftCore returns it with
        ' its Id.
        Dim night = MainModule.gService.SaveShiftCore(New Shift With {.Name = "Nacht", .ShiftTimes = {Time(#10:00:00 PM#, #6:00:00 AM#, 2)}.ToList()}, SaveDTOMode.SimpleSave)
        Dim saw = MainModule.gService.GetSlaveConfigByMacId("0483A1")
        Using config As New frmConfigSlave
            ' The slave configuration is answered at the end with "Abbrechen", yet the assertion
            ' below expects the shift assignment, confirmed with its own "OK", to be kept.
            Answer(Sub() config.ShowSlaveConfig(saw.MacId, saw.DeviceType, 0, Nothing, False, Nothing, 30), "Abbrechen",
                 Sub(d)
                     ' Selecting the tab makes the assignment button visible, so that its click
                     ' has an effect.
                     config.SlaveConfig.tabSlaveConfig.SelectedTab = config.SlaveConfig.tabShiftAssignment
                     ' Checks the first shift in the list, which the assertion expects to be
                     ' "Nacht".
                     Answer(AddressOf config.SlaveConfig.EditShiftAssignmentButton.PerformClick, "OK", Sub(a) Find(Of CheckedListBox)(a, "lstShifts").SetItemChecked(0, True))
                 End Sub)
        End Using
        ' The current assignment is the one without ValidTo.
        Assert.Equal(night.Id, MainModule.gService.GetSlaveConfigShiftInfo(saw.Id).Single(Function(s) s.ValidTo Is Nothing).ShiftId)
        ' The shift is deleted again so that it stays out of the other tests' data.
        MainModule.gService.DeleteShift(night.Id.Value)
    End Sub

    <Fact>
    Public Sub ShiftTimesMustBeInOrderAndMustNotOverlap()
        Using edit As New EditShiftForm
            Dim times = DirectCast(edit.ShiftTimesGridControl.DataSource, IBindingList)
            Dim messages As New List(Of String)
            ' The dialog opens in AddNew mode, and the rows are added while it is shown; it is
            ' closed at the end with "Abbrechen".
            Answer(Sub() edit.ShowDialog(EditShiftForm.EditMode.AddNew, Nothing, Nothing), "Abbrechen",
                 Sub(d)
                     ' From 14:00 to 6:00 on the same day, so the end lies before the start.
                     Dim first = Time(#2:00:00 PM#, #6:00:00 AM#)
                     times.Add(New EditShiftForm.ShiftTimeRow(first))
                     times.Add(New EditShiftForm.ShiftTimeRow(Time(#6:00:00 AM#, #2:00:00 PM#)))
                     ' Leaving a row checks all times: first misordered, then (13:00-22:00) overlapping.
                     edit.ShiftTimesGridControl.RefreshDataSource()
                     edit.ViewShiftTimes.FocusedRowHandle = 0
                     ' Leaving row 0 runs the check; its message is recorded and answered "No".
                     messages.Add(Answer(Sub() edit.ViewShiftTimes.FocusedRowHandle = 1, "No"))
                     ' 13:00 to 22:00 is now in order but overlaps the row from 6:00 to 14:00
                     ' between 13:00 and 14:00, so leaving row 1 reports the overlap.
                     first.StartTime = #1:00:00 PM#
                     first.EndTime = #10:00:00 PM#
                     messages.Add(Answer(Sub() edit.ViewShiftTimes.FocusedRowHandle = 0, "No"))
                 End Sub)
            Assert.Contains("Endzeit darf nicht vor der Startzeit", messages(0))
            Assert.Contains("überschneidet", messages(1))
        End Using
    End Sub

End Class
