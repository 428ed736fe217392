Imports System.Xml.Linq
Imports GARNELIA.WIN.DB.DTO
Imports GARNELIA.WIN.DTO

Partial Class frmSettings

    ''' <summary>
    ''' Loads the settings pages from the user INI file, the database INI file, the database and the
    ''' service, and writes them back when OK is pressed. frmSettings_Load presets the controls and
    ''' keeps the client setting and the notify mail setting in fields. SaveSettings later copies
    ''' the control values into those same objects and saves them through gService, so Load must
    ''' have run first. The view, device and marker template grids are refilled by reload methods
    ''' that restore the focus by id or by clamped index. Device maintenance exports the device
    ''' tables to XML, imports them through DeviceImportHandler, and shrinks the database.
    ''' </summary>
    Private ReadOnly mLanguages As New Dictionary(Of String, String) From {{"de", "Deutsch"}, {"en", "English"}, {"fr", "Français"}}
    Private mClientSetting As ClientSetting
    Private mMailSetting As NotifyMailSetting

    ''' <summary>The language was changed and the user wants the program started anew.</summary>
    Public ReadOnly Property RequireRestart As Boolean
        Get
            Return mbRequireRestart
        End Get
    End Property

    ''' <summary>The program is to end (the database wizard was started).</summary>
    Public ReadOnly Property RequireExit As Boolean
        Get
            Return mbRequireExit
        End Get
    End Property

    ''' <summary>Fills the pages from the settings files, the database and the service.</summary>
    Private Sub frmSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ConfigPassword = ConfigurationOld.GetConfigPassword(gDB)
        ' startup supplies the stored autostart module, view, time and full-screen flag that the
        ' controls below are preset from.
        Dim startup As New StartupOptions()

        ' Allgemein
        PageCommonLanguageSelectComboBox.Properties.Items.AddRange(mLanguages.Values)
        ' The combo holds display names, not codes: "en" selects "English". An unknown code leaves
        ' nothing selected, and SaveSettings then finds no key and keeps the language.
        PageCommonLanguageSelectComboBox.SelectedItem = If(mLanguages.ContainsKey(Configuration.Language), mLanguages(Configuration.Language), Nothing)
        ' The value is stored as an integer with default 0, and any nonzero value counts as
        ' checked.
        chkShowOnlyTray.Checked = INI.GetValue(Configuration.UserConfigPath, "Settings", "ShowOnlyTray", 0) <> 0
        chkCheckUpdates.Checked = Configuration.CheckForUpdateOnStartup
        ' If no item's Id matches the stored module, nothing is selected, and the
        ' SelectedIndexChanged handler treats that as None.
        For Each item In {New AutostartItem(StartupOptions.AutostartModules.None, Translate._T("<kein>")),
                          New AutostartItem(StartupOptions.AutostartModules.ControlCenter, Translate._T("Kontrollzentrum")),
                          New AutostartItem(StartupOptions.AutostartModules.Productiveness, Translate._T("Produktivität")),
                          New AutostartItem(StartupOptions.AutostartModules.SlaveRuntime, Translate._T("Laufzeit")),
                          New AutostartItem(StartupOptions.AutostartModules.Orders, Translate._T("Aufträge")),
                          New AutostartItem(StartupOptions.AutostartModules.Routing, Translate._T("Routing")),
                          New AutostartItem(StartupOptions.AutostartModules.ControlRules, Translate._T("Steuerregeln"))}
            PageCommomAutostartModuleComboBox.Properties.Items.Add(item)
            If item.Id = startup.AutostartModule Then PageCommomAutostartModuleComboBox.SelectedItem = item
        Next
        Helper.HelperUtil.FillIntervalSelectionComboBox(PageCommonAutostartTimeComboBox)
        ' The stored time is the combo index kept as a string, so "3" selects the fourth interval;
        ' Val yields 0 for non-numeric text. SaveSettings writes SelectedIndex back the same way.
        PageCommonAutostartTimeComboBox.SelectedIndex = CInt(Val(startup.AutostartTime))
        chkAutostartFullscreen.Checked = startup.AutostartFullscreen
        ' ReloadViews must run first: GetAutostartViews casts the list box DataSource, which only
        ' ReloadViews sets. The view id is compared as a string because AutostartView is saved as
        ' text, with "" for no view.
        ReloadViews()
        Page01AutostartViewListBox.SelectedItem = GetAutostartViews().FirstOrDefault(Function(v) CStr(v.Id) = startup.AutostartView)
        ' Each item's value is the integer enum value, so the integer EditValue below selects the
        ' matching item.
        SchichtComboboxDefaultRadioGroup.Properties.Items.Add(New DevExpress.XtraEditors.Controls.RadioGroupItem(CInt(DefaultShiftComboboxEntryOldOptions.ApplyAll), Translate._T("nur produktive Zeiten")))
        SchichtComboboxDefaultRadioGroup.Properties.Items.Add(New DevExpress.XtraEditors.Controls.RadioGroupItem(CInt(DefaultShiftComboboxEntryOldOptions.ApplyNone), Translate._T("keine Pausenzeiten berücksichtigen")))
        SchichtComboboxDefaultRadioGroup.EditValue = CInt(ConfigurationOld.DefaultShiftComboboxEntry)
        ' Kept in a field because SaveSettings edits this same object and saves it.
        mClientSetting = gService.GetClientSetting(False)
        InitializeStateCombo(Page09OffTextCombo, mClientSetting.SlaveStateOffText)
        InitializeStateCombo(Page09ErrorTextCombo, mClientSetting.SlaveStateConnectionErrorText)
        Page09OffTextColor.BackColor = mClientSetting.SlaveStateOffColor
        Page09ErrorTextColor.BackColor = mClientSetting.SlaveStateConnectionErrorColor

        ' Benachrichtigungen
        ShowMailSetting(gService.GetNotifyMailSetting())
        ' Created in code at a fixed position on the notifications tab; the proxy dialog is
        ' disposed by Using once it closes.
        Dim btnProxy As New Button With {.Text = Translate._T("Proxy-Einstellungen ..."), .Location = New Point(10, 256), .AutoSize = True, .Name = "btnProxy"}
        AddHandler btnProxy.Click, Sub()
                                       Using form As New WebAPIProxyForm
                                           form.ShowDialog(Me)
                                       End Using
                                   End Sub
        tabNotifies.Controls.Add(btnProxy)

        ' Ton
        txtSoundFile.Text = INI.GetValue(Configuration.UserConfigPath, "Settings", "SoundFile", "")
        ' NoSound wins over a stored file. For example, NoSound=0 with SoundFile "a.wav" gives
        ' custom sound, and NoSound=0 with "" gives the system sound.
        If INI.GetValue(Configuration.UserConfigPath, "Settings", "NoSound", False) Then
            optNoSound.Checked = True
        ElseIf txtSoundFile.Text <> "" Then
            optCustomSound.Checked = True
        Else
            optSystemSound.Checked = True
        End If
        ' Called directly because the handler only fires on a change; if the chosen option was
        ' already checked, the enabled states would otherwise stay unset.
        optSound_CheckedChanged(Nothing, Nothing)

        ' Berichte, Geräte, Schichten, Markierungen, Module
        txtCompanyName.Text = ConfigurationOld.GetCompanyName(gDB)
        grdReports.DataSource = GetReportDataSource()
        LoadCompanyLogo()
        ReloadDevices()
        ' Offset 0 keeps the current focus row.
        ShiftAdministration.ReloadShifts(0)
        ReloadMarkerTemplates(0)
        chkUseMarkerTouchUI.Checked = Configuration.SlaveRuntime.UseMarkerTouchUI
        grdHideModule.DataSource = GetHideModuleRows()
        SetDialogState()
    End Sub

#Region "Allgemein"
    Private Sub PageCommomAutostartModuleComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PageCommomAutostartModuleComboBox.SelectedIndexChanged
        Dim item = TryCast(PageCommomAutostartModuleComboBox.SelectedItem, AutostartItem)
        ' No selection counts as None, which disables the view, full-screen and time controls.
        Dim id = If(item Is Nothing, StartupOptions.AutostartModules.None, item.Id)
        ' OpenAutostartForm opens these three modules with the view; only the control center and
        ' productiveness switch to full screen, only productiveness selects a time range.
        Page01AutostartViewListBox.Enabled = id = StartupOptions.AutostartModules.ControlCenter OrElse id = StartupOptions.AutostartModules.Productiveness OrElse id = StartupOptions.AutostartModules.SlaveRuntime
        chkAutostartFullscreen.Enabled = id = StartupOptions.AutostartModules.ControlCenter OrElse id = StartupOptions.AutostartModules.Productiveness
        PageCommonAutostartTimeComboBox.Enabled = id = StartupOptions.AutostartModules.Productiveness
    End Sub

    ''' <summary>
    ''' Returns Nothing until ReloadViews has set the DataSource; callers then calling
    ''' FirstOrDefault on it would fail.
    ''' </summary>
    Private Function GetAutostartViews() As List(Of ViewInfo)
        Return DirectCast(Page01AutostartViewListBox.DataSource, List(Of ViewInfo))
    End Function
#End Region

#Region "Ansichten"
    ''' <summary>Reloads the view list and the autostart views (the main view first), keeping the focus and selection.</summary>
    Private Sub ReloadViews()
        ' Focus and selection are captured before the DataSources are replaced, because the new
        ' lists hold new objects; both are restored below by Id.
        Dim focused = TryCast(Page02ViewGridView.GetFocusedRow(), ViewInfo)
        Dim autostart = TryCast(Page01AutostartViewListBox.SelectedItem, ViewInfo)
        ' View 0 is left out of the editable grid but always prepended to the autostart list. For
        ' example, views 0, 3, 5 give grid 3, 5 and autostart list 0, 3, 5.
        Dim views = gService.GetAllViews().Where(Function(v) v.Id <> 0).ToList()
        Page02ViewGrid.DataSource = views
        Page01AutostartViewListBox.DataSource = {gService.GetViewById(0)}.Concat(views).ToList()
        If autostart IsNot Nothing Then Page01AutostartViewListBox.SelectedItem = GetAutostartViews().FirstOrDefault(Function(v) v.Id = autostart.Id)
        If focused IsNot Nothing Then FocusViewId(focused.Id)
        SetDialogState()
    End Sub

    Private Sub FocusViewId(viewId As Integer)
        ' The list index is used as the row handle; an id that is not found leaves the focus
        ' unchanged.
        Dim index = GetViewsDataSource().FindIndex(Function(v) v.Id = viewId)
        If index >= 0 Then Page02ViewGridView.FocusedRowHandle = index
    End Sub
#End Region

#Region "Benachrichtigungen"
    Private Sub ShowMailSetting(setting As NotifyMailSetting)
        mMailSetting = setting
        chkEnableSmtp.Checked = setting.Enabled
        txtSmtpSender.Text = setting.Sender
        txtSmtpReceiver.Text = setting.Receiver
    End Sub

    Private Sub btnEditSmtp_Click(sender As Object, e As EventArgs) Handles btnEditSmtp.Click
        Using form As New SmtpSettingsForm
            ' The code saves mMailSetting itself, so accepted edits must be on that object. It
            ' then reloads from the service so the fields show what was stored.
            If form.ShowDialog(mMailSetting, Me) Then
                gService.SaveNotifyMailSetting(mMailSetting)
                ShowMailSetting(gService.GetNotifyMailSetting())
            End If
        End Using
    End Sub
#End Region

#Region "Ton"
    Private Sub optSound_CheckedChanged(sender As Object, e As EventArgs) Handles optNoSound.CheckedChanged, optSystemSound.CheckedChanged, optCustomSound.CheckedChanged
        ' The file controls only apply to a custom sound, while Play also works for the system
        ' sound, which plays as a Beep.
        txtSoundFile.Enabled = optCustomSound.Checked
        btnSearchSoundFile.Enabled = optCustomSound.Checked
        btnStopSoundFile.Enabled = optCustomSound.Checked
        btnPlaySoundFile.Enabled = Not optNoSound.Checked
    End Sub

    Private Sub btnSearchSoundFile_Click(sender As Object, e As EventArgs) Handles btnSearchSoundFile.Click
        dlgSoundFile.FileName = txtSoundFile.Text
        ' Cancel leaves the text and the option unchanged; choosing a file switches to custom,
        ' which fires optSound_CheckedChanged.
        If dlgSoundFile.ShowDialog(Me) <> DialogResult.OK Then Return
        txtSoundFile.Text = dlgSoundFile.FileName
        optCustomSound.Checked = True
    End Sub

    Private Sub btnPlaySoundFile_Click(sender As Object, e As EventArgs) Handles btnPlaySoundFile.Click
        If optCustomSound.Checked Then
            UtilOld.PlaySoundFile(txtSoundFile.Text)
        Else
            Beep()
        End If
    End Sub

    Private Sub btnStopSoundFile_Click(sender As Object, e As EventArgs) Handles btnStopSoundFile.Click
        UtilOld.StopSoundFile()
    End Sub

    Private Sub picSoundHelp_Click(sender As Object, e As EventArgs) Handles picSoundHelp.Click
        ' The language is upper-cased into the file name, so "de" gives prefix & "DE" & extension.
        ' If that file is missing, the default help file is used.
        Dim file = IO.Path.Combine(Application.StartupPath, SoundHelpFilePrefix & Configuration.Language.ToUpper() & SoundHelpFileExtension)
        If Not IO.File.Exists(file) Then file = IO.Path.Combine(Application.StartupPath, SoundHelpFileDefaultFile)
        Try
            Process.Start(file)
        Catch ex As Exception When Not Util.IsThreadAbortException(ex)
            MsgBox(Translate._T("Die Hilfedatei '%1' konnte nicht geöffnet werden.", file), MsgBoxStyle.Exclamation, gsAppTitle)
        End Try
    End Sub

    Private Sub picSoundHelp_MouseEnter(sender As Object, e As EventArgs) Handles picSoundHelp.MouseEnter
        ' The cursor position is converted to tab coordinates and then made relative to the
        ' picture. For example, a cursor at (120,50) over a picture at (100,40) gives (20,10).
        Dim p As Point = tabSound.PointToClient(Cursor.Position)
        p.X -= picSoundHelp.Left
        p.Y -= picSoundHelp.Top
        ttSoundHelp.ToolTipIcon = ToolTipIcon.Info
        ttSoundHelp.ToolTipTitle = Translate._T("Ton")
        UtilOld.ShowTooltipAtPosition(picSoundHelp, ttSoundHelp, p, Translate._T("Klicken Sie hier für Hinweise zur Wiedergabe von Tondateien."), True)
    End Sub

    Private Sub picSoundHelp_MouseLeave(sender As Object, e As EventArgs) Handles picSoundHelp.MouseLeave
        ttSoundHelp.Hide(picSoundHelp)
    End Sub
#End Region

#Region "Berichte"
    Private Sub SaveCompanyLogo()
        ' Writes only when the logo changed, and clears the flag so a second save skips the write.
        ' The UPDATE has no WHERE clause and so sets every row of [setting].
        If Not CompanyLogoModified Then Return
        gDB.Execute(Translate._C("UPDATE [setting] SET [companyLogo]=?"), CompanyLogoContent)
        CompanyLogoModified = False
    End Sub
#End Region

#Region "Geräte"
    ''' <summary>A master in the device list: its connection state comes from the connector.</summary>
    Private Class DeviceRow
        ''' <summary>
        ''' Id is the master's database id, used by btnDeleteDevice_Click.
        ''' </summary>
        Public Property Id As Integer
        Public Property DeviceName As String
        Public Property ConnectedTo As String
        Public Property DeviceIP As String
        Public Property IsConnected As Boolean
        Public Property UseDhcp As Boolean
    End Class

    Private Sub ReloadDevices()
        Dim connector As New Connector.Client(Configuration.Language)
        Dim connected As List(Of String)
        ' The connector is closed even if the query throws; the exception then propagates and the
        ' grid keeps its old data.
        Try
            connected = connector.GetConnectedMasters().Select(Function(m) m.MacId).ToList()
        Finally
            connector.Close()
        End Try
        ' A master counts as connected when its MacId is in the connector's list. ConnectedTo
        ' joins device type and channel, e.g. channel 2 gives "type, Kanal 2" in the current
        ' language.
        grdDevices.DataSource = gService.GetAllMasterDevices().Select(Function(m) New DeviceRow With {.Id = m.Id, .DeviceName = m.Name,
            .ConnectedTo = Translate._T("%1, Kanal %2", m.DeviceType.ToString(), CStr(m.ChannelNo)), .DeviceIP = m.IPAddress,
            .IsConnected = connected.Contains(m.MacId), .UseDhcp = m.UseDhcp}).ToList()
        ' After rebinding, Delete is enabled only while a row has focus.
        btnDeleteDevice.Enabled = viewDevices.GetFocusedRow() IsNot Nothing
    End Sub

    Private Sub btnReloadDevices_Click(sender As Object, e As EventArgs) Handles btnReloadDevices.Click
        ReloadDevices()
    End Sub

    Private Sub btnDeleteDevice_Click(sender As Object, e As EventArgs) Handles btnDeleteDevice.Click
        Dim row = TryCast(viewDevices.GetFocusedRow(), DeviceRow)
        If row Is Nothing Then Return
        ' DefaultButton2 makes No the default, so Enter does not delete.
        If MsgBox(Translate._T("Möchten Sie das Gerät '%1' wirklich löschen?", row.DeviceName),
                  MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, gsAppTitle) <> MsgBoxResult.Yes Then Return
        gService.DeleteMasterDevice(row.Id)
        ' The master config cache is reloaded before the list, so the service no longer holds the
        ' deleted master.
        gService.CacheReloadMasterConfig()
        ReloadDevices()
    End Sub
#End Region

#Region "Wartung"
    Private Sub cmdExport_Click(sender As Object, e As EventArgs) Handles cmdExport.Click
        If dlgExportDevices.ShowDialog(Me) <> DialogResult.OK Then Return
        ExportDevices(dlgExportDevices.FileName)
        ' Any exception from ExportDevices propagates before this message is shown.
        MsgBox(Translate._T("Die Geräte wurden erfolgreich exportiert."), MsgBoxStyle.Information, gsAppTitle)
    End Sub

    ''' <summary>Writes the masters, their slaves and the states as the file that DeviceImportHandler reads.</summary>
    Friend Shared Sub ExportDevices(fileName As String)
        ' The version attribute is the last entry of the supported import versions.
        Dim root As New XElement("devices", New XAttribute("version", Configuration.XmlDeviceImport.SupportedXmlImportFileVersions.Last()))
        ' The columns are aliased to lower case and NULLs get defaults through ISNULL, because the
        ' column names become the attribute names.
        For Each master As XElement In ExportRows("master", "SELECT [id], [macId] AS [macid], [type], [name], ISNULL([channelNo], 0) AS [channelno], [fwrevision] FROM [masterDevice]")
            ' Each master gets its ethernet config as a child element, queried by the id attribute
            ' string of that master.
            master.Add(ExportRows("ethernetMasterConfig", "SELECT [useDhcp] AS [usedhcp], ISNULL([hostname], '') AS [hostname], ISNULL([tcpPort], 0) AS [tcpport], ISNULL([ipAddress], '') AS [ipaddress] FROM [masterDevice] WHERE [id]=?", master.Attribute("id").Value))
            root.Add(master)
        Next
        ' Only slaves whose master exists are written; they stay top-level elements and refer to
        ' their master by the masterid attribute.
        root.Add(ExportRows("slave", "SELECT [id], [macId] AS [macid], [masterId] AS [masterid], [type], [name], [productiveOffState], [productiveErrorState], [fwrevision] FROM [slaveDevice] WHERE [masterId] IN (SELECT [id] FROM [masterDevice])"))
        root.Add(ExportRows("slaveState", "SELECT [id], [name], [internalState], [defProductive], [defColor] FROM [slaveState]"))
        ' Any nonzero blink value is written as 1.
        root.Add(ExportRows("slaveStateRef", "SELECT [slaveId] AS [slaveid], [pos], CASE WHEN [blink]<>0 THEN 1 ELSE 0 END AS [blink], [stateId] AS [stateid], [color], [productive] FROM [slaveStateRef]"))
        root.Save(fileName)
    End Sub

    Private Shared Function ExportRows(name As String, sql As String, ParamArray args() As Object) As List(Of XElement)
        ' Builds one element per row and one attribute per column, named after the column; DBNull
        ' becomes "".
        Return gDB.GetDataTable(Translate._C(sql), args).Rows.Cast(Of DataRow).Select(Function(r) New XElement(name,
            r.Table.Columns.Cast(Of DataColumn).Select(Function(c) New XAttribute(c.ColumnName, If(IsDBNull(r(c)), "", r(c)))))).ToList()
    End Function

    Private Sub cmdImport_Click(sender As Object, e As EventArgs) Handles cmdImport.Click
        If dlgImportDevices.ShowDialog(Me) <> DialogResult.OK Then Return
        Dim result = New Helper.DeviceImportHandler().ImportFile(dlgImportDevices.FileName)
        If result.ImportSuccessfull Then
            ' Each warning is appended on its own line after the success text.
            MsgBox(Translate._T("Die Geräte wurden erfolgreich importiert.") & String.Concat(result.Warnings.Select(Function(w) vbNewLine & w)), MsgBoxStyle.Information, gsAppTitle)
        Else
            MsgBox(Translate._T("Die Geräte konnten nicht importiert werden." & vbNewLine & vbNewLine & "Fehlerdetails: %1", result.Error.Message), MsgBoxStyle.Exclamation, gsAppTitle)
        End If
        ' The device list is reloaded whether the import succeeded or not.
        ReloadDevices()
    End Sub

    Private Sub cmdCompress_Click(sender As Object, e As EventArgs) Handles cmdCompress.Click
        Cursor.Current = Cursors.WaitCursor
        ' Database id 0 in SHRINKDATABASE means the current database.
        gDB.Execute(Translate._C("DBCC SHRINKDATABASE(0)"))
        Cursor.Current = Cursors.Default
        MsgBox(Translate._T("Die Datenbank wurde erfolgreich komprimiert."), MsgBoxStyle.Information, gsAppTitle)
    End Sub
#End Region

#Region "Markierungen"
    ''' <summary>Reloads the templates and moves the focus by offset rows (after a move up or down).</summary>
    Private Sub ReloadMarkerTemplates(offset As Integer)
        ' The old focus index is read before rebinding. The new focus is clamped to the list: with
        ' 5 templates, index 4 and offset +1 stays at 4, and index 0 with offset -1 stays at 0. An
        ' empty list sets no focus.
        Dim index = viewMarkerTemplate.FocusedRowHandle
        ' Sorting by DisplayOrder makes a move show up as the new row order.
        Dim templates As List(Of MarkerTemplateProperties) = gApp.BO.MarkerTemplate.GetAll().OrderBy(Function(t) t.DisplayOrder).ToList()
        grdMarkerTemplate.DataSource = templates
        If templates.Count > 0 Then viewMarkerTemplate.FocusedRowHandle = Math.Max(0, Math.Min(templates.Count - 1, index + offset))
        SetDialogState()
    End Sub

    Private Sub btnMoveUpMarkerTemplate_Click(sender As Object, e As EventArgs) Handles btnMoveUpMarkerTemplate.Click
        MoveMarkerTemplate(True)
    End Sub

    Private Sub btnMoveDownMarkerTemplate_Click(sender As Object, e As EventArgs) Handles btnMoveDownMarkerTemplate.Click
        MoveMarkerTemplate(False)
    End Sub
#End Region

#Region "Module"
    ''' <summary>Editable: the module's changes are allowed too (EditConfigKey; Nothing: the module has none).</summary>
    Partial Private Class HideModuleRow
        Public Property EditConfigKey As String
        Public Property Editable As Boolean
    End Class

    Private Function GetHideModuleRows() As List(Of HideModuleRow)
        Dim rows As New List(Of HideModuleRow)
        ' Each entry holds the open permission key, the display name and the edit permission key,
        ' or Nothing when the module has no edit permission.
        For Each m In {({"CanOpenControlCenterModul", Translate._T("Kontrollzentrum"), "CanEditSlaveConfig"}),
                       ({"CanOpenProductivenessModul", Translate._T("Produktivität"), "CanEditSlaveViewConfig"}),
                       ({"CanOpenSlaveRuntimeModul", Translate._T("Laufzeit"), Nothing}),
                       ({"CanOpenOrderModul", Translate._T("Aufträge"), "CanEditOrder"}),
                       ({"CanOpenControlRulesModul", Translate._T("Steuerregeln"), Nothing}),
                       ({"CanOpenRoutingModul", Translate._T("Routing"), "CanAddOrEditDeviceConfig"})}
            ' Missing INI keys default to True. Editable is False whenever there is no edit key,
            ' and SaveSettings then writes no edit key.
            rows.Add(New HideModuleRow With {.ConfigKey = m(0), .FunctionName = m(1), .EditConfigKey = m(2),
                     .Enabled = INI.GetValue(Configuration.DBINIPath, "UserPermission", m(0), True),
                     .Editable = m(2) IsNot Nothing AndAlso INI.GetValue(Configuration.DBINIPath, "UserPermission", m(2), True)})
        Next
        Return rows
    End Function
#End Region

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        ' The dialog stays open when SaveSettings refuses a value.
        If Not SaveSettings() Then Return
        DialogResult = DialogResult.OK
        Close()
    End Sub

    ''' <summary>Writes every page back; False (with a message) when a value is not accepted.</summary>
    Private Function SaveSettings() As Boolean
        ' Checked before anything is written, so a rejected save changes nothing. The common tab
        ' is shown because both combos are on it.
        If Page09OffTextCombo.Text.Trim() = "" OrElse Page09ErrorTextCombo.Text.Trim() = "" Then
            MsgBox(Translate._T("Bitte geben Sie die Texte für 'Aus' und 'Verbindungsfehler' an."), MsgBoxStyle.Exclamation, gsAppTitle)
            tabSettings.SelectedTab = tabCommon
            Return False
        End If
        Dim path = Configuration.UserConfigPath
        ' The display name is mapped back to its code. If none matches, the default pair has a
        ' Nothing key and the language is not written.
        Dim language = mLanguages.FirstOrDefault(Function(l) l.Value = CStr(PageCommonLanguageSelectComboBox.SelectedItem)).Key
        If language IsNot Nothing AndAlso language <> Configuration.Language Then
            INI.SetValue(path, "Settings", "Language", language)
            ' RequireRestart exposes the answer; the question is asked only when the language
            ' actually changed.
            mbRequireRestart = MsgBox(Translate._T("Die Sprache wird nach einem Neustart von GARNELIA-WIN übernommen." & vbNewLine & vbNewLine & "Möchten Sie GARNELIA-WIN jetzt neu starten?"),
                                      MsgBoxStyle.Question + MsgBoxStyle.YesNo, gsAppTitle) = MsgBoxResult.Yes
        End If
        INI.SetValue(path, "Settings", "ShowOnlyTray", If(chkShowOnlyTray.Checked, 1, 0))
        Configuration.CheckForUpdateOnStartup = chkCheckUpdates.Checked
        Dim autostart = TryCast(PageCommomAutostartModuleComboBox.SelectedItem, AutostartItem)
        Dim view = TryCast(Page01AutostartViewListBox.SelectedItem, ViewInfo)
        ' The module is saved as its integer enum value and the view as its id text, or "" for
        ' none, matching the string comparison in Load.
        INI.SetValue(path, "Settings", "AutostartModule", CInt(If(autostart Is Nothing, StartupOptions.AutostartModules.None, autostart.Id)))
        INI.SetValue(path, "Settings", "AutostartView", If(view Is Nothing, "", CStr(view.Id)))
        INI.SetValue(path, "Settings", "AutostartTime", CStr(PageCommonAutostartTimeComboBox.SelectedIndex))
        INI.SetValue(path, Translate._C("Settings"), Translate._C(""), If(chkAutostartFullscreen.Checked, 1, 0))
        ' The trimmed texts and colours go into the object read at Load, which is then saved
        ' through the service.
        mClientSetting.SlaveStateOffText = Page09OffTextCombo.Text.Trim()
        mClientSetting.SlaveStateConnectionErrorText = Page09ErrorTextCombo.Text.Trim()
        mClientSetting.SlaveStateOffColor = Page09OffTextColor.BackColor
        mClientSetting.SlaveStateConnectionErrorColor = Page09ErrorTextColor.BackColor
        gService.SaveClientSetting(mClientSetting)
        gService.GetClientSetting(False)

        INI.SetValue(path, "Settings", "NoSound", If(optNoSound.Checked, 1, 0))
        ' The file name is cleared unless custom sound is chosen, so the next Load picks the
        ' system sound or no sound.
        INI.SetValue(path, "Settings", "SoundFile", If(optCustomSound.Checked, txtSoundFile.Text, ""))
        gDB.Execute(Translate._C("UPDATE [setting] SET [companyName]=?"), txtCompanyName.Text)
        SaveCompanyLogo()
        Configuration.SlaveRuntime.UseMarkerTouchUI = chkUseMarkerTouchUI.Checked
        ' Module permissions go to the database INI file as 1 or 0, using the keys from
        ' GetHideModuleRows.
        For Each row As HideModuleRow In DirectCast(grdHideModule.DataSource, List(Of HideModuleRow))
            INI.SetValue(Configuration.DBINIPath, "UserPermission", row.ConfigKey, If(row.Enabled, 1, 0))
            If row.EditConfigKey IsNot Nothing Then INI.SetValue(Configuration.DBINIPath, "UserPermission", row.EditConfigKey, If(row.Editable, 1, 0))
        Next
        Return True
    End Function

End Class
