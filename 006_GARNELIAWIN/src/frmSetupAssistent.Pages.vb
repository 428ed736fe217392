' Runs a multi-page setup wizard on one form: every page is a panel placed at the same spot below
' panTop, and only one is visible at a time. The Load handler positions the panels, picks the
' first page from mnConfigMode and fills the channel and power-on combos. LoadWizardPage hides
' every page, stops the scan and reconnect timers, then prepares the requested page and resizes
' and centers the form. Scanned master and slave entries travel between pages in the Tag of
' txtMasterScanStatus and txtSlaveScanStatus, and several pages expect these Tags to be filled
' already. The power-on page fills its four combos while mIgnoreChangedEvent is set, then mirrors
' them into the tower control.
Imports GARNELIA.WIN.DTO

Partial Public Class frmSetupAssistent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Puts every page panel at (0, panTop.Height) so they all overlap; LoadWizardPage then decides
    ''' which one shows by toggling Visible.
    ''' </summary>
    Private Sub frmSetupAssistent_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        panConfig0PackageSelect.Location = New Point(0, panTop.Height)
        panConfig2ScanMaster.Location = New Point(0, panTop.Height)
        panConfig3ConfigMaster.Location = New Point(0, panTop.Height)
        panConfig4ScanSlave.Location = New Point(0, panTop.Height)
        panConfig5ConfigSlave.Location = New Point(0, panTop.Height)
        panConfig6Finish.Location = New Point(0, panTop.Height)
        panConfig7WINtelligentFinish.Location = New Point(0, panTop.Height)
        panConfig8Start.Location = New Point(0, panTop.Height)
        panConfig9MasterReplacement.Location = New Point(0, panTop.Height)
        panConfig10SwitchPowerOn.Location = New Point(0, panTop.Height)
        panConfig11SwitchExtern.Location = New Point(0, panTop.Height)
        panConfig12WaitReconnect.Location = New Point(0, panTop.Height)
        panConfig13EthernetMaster1.Location = New Point(0, panTop.Height)
        panConfig14EthernetMaster2.Location = New Point(0, panTop.Height)
        panConfig15SwitchUSBEth.Location = New Point(0, panTop.Height)
        panConfig16SwitchSuccess.Location = New Point(0, panTop.Height)

        ' The Off text comes from the client settings and must be read before LoadPowerOnCombo
        ' runs, because the combos store this exact string object and later compare against it by
        ' reference.
        mPowerOnStateOff = gService.GetClientSetting(True).SlaveStateOffText

        ' In InitialConfig mode, the package selection comes first when no master exists yet;
        ' otherwise the start page is shown. MasterConfig uses the NoReset scan page, so earlier
        ' scan results stay. Any mode not listed here falls through to a fresh master scan.
        If (mnConfigMode = ConfigMode.InitialConfig) Then
            If gService.GetAllMasterDevices().Count = 0 Then
                LoadWizardPage(WizardPage.config0PackageSelect)
            Else
                LoadWizardPage(WizardPage.config8Start)
            End If
        ElseIf (mnConfigMode = ConfigMode.MasterConfig) Then
            LoadWizardPage(WizardPage.config2ScanMaster_NoReset)
        ElseIf (mnConfigMode = ConfigMode.SlaveConfig) Then
            LoadWizardPage(WizardPage.config4ScanSlave)
        ElseIf (mnConfigMode = ConfigMode.MasterReplacement) Then
            LoadWizardPage(WizardPage.config9MasterReplacement)
        Else
            LoadWizardPage(WizardPage.config2ScanMaster)
        End If

        ' These combos are filled after the first page has loaded. This works only because no
        ' start page chosen above is config3 or config10, the pages that select items in these
        ' combos.
        cboMasterChannel.Items.Clear()
        cboMasterChannel.Items.Add(Translate._C("1"))
        cboMasterChannel.Items.Add(Translate._C("2"))
        cboMasterChannel.Items.Add(Translate._C("3"))
        cboMasterChannel.Items.Add(Translate._C("4"))

        LoadPowerOnCombo(cbo10PowerOnState1)
        LoadPowerOnCombo(cbo10PowerOnState2)
        LoadPowerOnCombo(cbo10PowerOnState3)
        LoadPowerOnCombo(cbo10PowerOnState4)
    End Sub

    ''' <summary>
    ''' Adds exactly three items in the order Off, On, Blink. The items are the field objects
    ''' themselves, so the SelectedItem assignments and the Is comparisons in the power-on code
    ''' match by identity.
    ''' </summary>
    Private Sub LoadPowerOnCombo(combo As System.Windows.Forms.ComboBox)
        combo.Items.Clear()
        combo.Items.Add(mPowerOnStateOff)
        combo.Items.Add(mPowerOnStateOn)
        combo.Items.Add(mPowerOnStateBlink)
    End Sub


    ''' <summary>
    ''' Hides every page and disables all three timers first, so a timer from the previous page
    ''' cannot keep running behind the new one. The Next group is then re-enabled by default, and
    ''' pages that need user action switch it off again.
    ''' </summary>
    Private Sub LoadWizardPage(nWizardPage As WizardPage)
        panConfig0PackageSelect.Visible = False
        panConfig2ScanMaster.Visible = False
        tmrAutoScanMaster.Enabled = False
        panConfig3ConfigMaster.Visible = False
        panConfig4ScanSlave.Visible = False
        tmrAutoScanSlave.Enabled = False
        panConfig5ConfigSlave.Visible = False
        panConfig6Finish.Visible = False
        panConfig7WINtelligentFinish.Visible = False
        panConfig8Start.Visible = False
        panConfig9MasterReplacement.Visible = False
        panConfig10SwitchPowerOn.Visible = False
        panConfig11SwitchExtern.Visible = False
        panConfig12WaitReconnect.Visible = False
        tmrWaitReconnect.Enabled = False
        panConfig13EthernetMaster1.Visible = False
        panConfig14EthernetMaster2.Visible = False
        panConfig15SwitchUSBEth.Visible = False
        panConfig16SwitchSuccess.Visible = False

        '/* CHECK NEXT BUTTON */
        grpNext.Enabled = True

        Select Case (nWizardPage)
            Case WizardPage.config8Start
                panConfig8Start.Visible = True
                grpNext.Enabled = False

            Case WizardPage.config0PackageSelect
                panConfig0PackageSelect.Visible = True

            Case WizardPage.config2ScanMaster
                ' A full rescan drops the stored slave entry, so the config4 page later starts in
                ' its "no slave found" state with Next disabled.
                txtSlaveScanStatus.Tag = Nothing
                grpNext.Enabled = False
                picMasterDeviceFound.Visible = False
                txtMasterScanStatus.Text = Translate._T("Bitte starten Sie die Suche")
                prgAutoScanMaster.Visible = False
                lbl2AutoscanTitle.Visible = False
                prgAutoScanMaster.Value = 0
                panConfig2ScanMaster.Visible = True

                ' In WINtelligent mode the Next button is relabeled as OK/save with the OK image,
                ' for both scan-page variants.
                If (mnConfigMode = ConfigMode.WINtelligent) Then
                    cmpnNext.Text = Translate._T("OK")
                    cmpnNext.TextBottom = Translate._T("Speichern")
                    grpNext.Image = UIImageCache.Instance.Ok32x32
                End If

            ' Shows the scan page without clearing Tags, status text or progress, so a result
            ' found earlier stays valid and Next keeps its default enabled state.
            Case WizardPage.config2ScanMaster_NoReset
                panConfig2ScanMaster.Visible = True
                If (mnConfigMode = ConfigMode.WINtelligent) Then
                    cmpnNext.Text = Translate._T("OK")
                    cmpnNext.TextBottom = Translate._T("Speichern")
                    grpNext.Image = UIImageCache.Instance.Ok32x32
                End If

            Case WizardPage.config3ConfigMaster
                '/* Get master config from scanned entry */
                Dim oCurrentMaster As DeviceComboEntry = CType(txtMasterScanStatus.Tag, DeviceComboEntry)

                ' Needs a DeviceComboEntry in the master Tag from a prior scan. A new device gets
                ' a name generated by the service; a known device keeps its stored name.
                If oCurrentMaster.bNewDevice Then
                    txtMasterName.Text = gService.GetNewMasterName(oCurrentMaster.nDeviceType, "", "")
                Else
                    txtMasterName.Text = oCurrentMaster.sName
                End If

                ' The ChannelToHR result is used as 1-based: a result of 2 gives index 1, which is
                ' the item "2" of the four items added at load.
                cboMasterChannel.SelectedIndex = ChannelToHR(oCurrentMaster.nChannelNo) - 1

                ' Reset on every visit, so page config14 logs the master password only if the flag
                ' is set to True again after this point.
                mConnectPWGenerated = False

                panConfig3ConfigMaster.Visible = True

                CheckFirmwareUpdate(oCurrentMaster.nDeviceType)

            Case WizardPage.config4ScanSlave
                ' A Nothing Tag means no slave has been scanned yet, so Next stays off. With an
                ' entry present, Next stays on and the found icon shows, while the previous status
                ' text is kept.
                If txtSlaveScanStatus.Tag Is Nothing Then
                    grpNext.Enabled = False
                    picSlaveDeviceFound.Visible = False
                    txtSlaveScanStatus.Text = Translate._T("Bitte starten Sie die Suche")
                Else
                    grpNext.Enabled = True
                    picSlaveDeviceFound.Visible = True
                End If

                prgAutoScanSlave.Value = 0
                prgAutoScanSlave.Visible = False
                lbl4AutoscanSlave.Visible = False
                panConfig4ScanSlave.Visible = True

            Case WizardPage.config5ConfigSlave
                '/* Show master dropdown if slave found */
                Dim oMastersTmp As MasterDevice() = (From qItem In gService.GetAllMasterDevices() Where qItem.DeviceType = DeviceTypeEnum.CENTRAL OrElse qItem.DeviceType = DeviceTypeEnum.GATEWAY).ToArray()
                cboMasterForSlave.Items.Clear()
                cboMasterForSlave.Items.Add(Translate._T("<Bitte auswählen>"))
                For Each oMasterDevice In oMastersTmp.OrderBy(Function(qItem) qItem.Name)
                    cboMasterForSlave.Items.Add(oMasterDevice.Name)
                Next

                ' Preselection runs in order: the name of the scanned master first; then, if still
                ' empty, the only real master; then the stored owner of an existing slave, which
                ' overrides both.
                If TypeOf txtMasterScanStatus.Tag Is DeviceComboEntry Then
                    cboMasterForSlave.Text = CType(txtMasterScanStatus.Tag, DeviceComboEntry).sName
                End If
                ' Items.Count = 2 means the placeholder plus exactly one master, so index 1 is the
                ' only possible choice.
                If cboMasterForSlave.Text = "" AndAlso cboMasterForSlave.Items.Count = 2 Then
                    cboMasterForSlave.SelectedIndex = 1
                End If

                '/* Get slave config from scanned entry */
                Dim oCurrentSlave As DeviceComboEntry = CType(txtSlaveScanStatus.Tag, DeviceComboEntry)

                ' Loads the slave editor from the scanned entry, passing its MAC, type, counter
                ' tier and firmware revision, with 0 and False as fixed arguments.
                SlaveConfig.LoadConfig(oCurrentSlave.sMacId, oCurrentSlave.nDeviceType, 0, oCurrentSlave.nCounterTier, False, oCurrentSlave.nFirmwareRevision)
                If Not oCurrentSlave.bNewDevice Then
                    Dim oActSlave As SlaveInfo = Nothing
                    ' A known slave that the service cannot find is not an error here; the sub
                    ' just skips preselecting its master. Other exceptions still propagate.
                    Try
                        oActSlave = gService.GetSlaveConfigByMacId(oCurrentSlave.sMacId)
                    Catch ex As SlaveNotFoundException
                        'nop
                    End Try

                    If oActSlave IsNot Nothing Then
                        '/* Set Master in cbo */
                        Dim oMaster As DTO.MasterDevice = (From oMaster2 As DTO.MasterDevice In oMastersTmp Where oMaster2.MacId = oActSlave.MasterMacId).SingleOrDefault
                        If oMaster IsNot Nothing Then
                            cboMasterForSlave.Text = oMaster.Name
                        End If
                    End If
                End If

                ' If no step above matched an item, the placeholder is selected so the combo never
                ' stays without a selection.
                If cboMasterForSlave.SelectedIndex = -1 Then
                    cboMasterForSlave.SelectedIndex = 0
                End If

                panConfig5ConfigSlave.Visible = True

                ' Runs only for existing SlaveWinControl devices. It warns if the counter tier
                ' from the scan differs from the one SlaveConfig reports after LoadConfig. The
                ' panel is already visible, so the message appears over this page.
                If (oCurrentSlave.nDeviceType = DeviceTypeEnum.SlaveWinControl And Not oCurrentSlave.bNewDevice) Then
                    If oCurrentSlave.nCounterTier <> SlaveConfig.GetCounterTier() Then
                        GlobalFunctions.MsgBox(Translate._T("Achtung: Bitte kontrollieren Sie, ob der Zählereingang der richtigen Stufe zugeordnet ist."), MsgBoxStyle.Exclamation, gsAppTitle)
                    End If
                End If

                ' The firmware check runs last, after the page is filled and shown.
                CheckFirmwareUpdate(oCurrentSlave.nDeviceType)

            Case WizardPage.config6Finish
                ' Initial setup preselects going on to configure a slave; every other mode
                ' preselects finishing.
                If (mnConfigMode = ConfigMode.InitialConfig) Then
                    optSlaveConfig.Checked = True
                Else
                    optFinishConfig.Checked = True
                End If
                panConfig6Finish.Visible = True

            Case WizardPage.config7WINtelligentFinish
                panConfig7WINtelligentFinish.Visible = True

            Case WizardPage.config9MasterReplacement
                ' Only CENTRAL and GATEWAY replacements are supported. Any other type throws
                ' before the combo is touched.
                Dim oNewMaster As DeviceComboEntry = CType(txtMasterScanStatus.Tag, DeviceComboEntry)
                Select Case oNewMaster.nDeviceType
                    Case DeviceTypeEnum.CENTRAL
                        lbl9Title.Text = Translate._T("%master% Austauschgerät gefunden")
                        lbl9Description.Text = Translate._T("Der angeschlossene %master% ist ein Austauschgerät.")
                        lbl9ComboTitle.Text = Translate._T("Folgende Konfiguration übertragen:")
                        lbl9Hint.Text = Translate._T("Mit einem Klick auf Weiter werden die Daten an diesen %master% übertragen. Damit ist die Konfiguration Ihres neuen %master% abgeschlossen.")
                    Case DeviceTypeEnum.GATEWAY
                        lbl9Title.Text = Translate._T("%ethernetmaster% Austauschgerät gefunden")
                        lbl9Description.Text = Translate._T("Der angeschlossene %ethernetmaster% ist ein Austauschgerät.")
                        lbl9ComboTitle.Text = Translate._T("Folgende Konfiguration übertragen:")
                        lbl9Hint.Text = Translate._T("Mit einem Klick auf Weiter werden die Daten an diesen %ethernetmaster% übertragen. Damit ist die Konfiguration Ihres neuen %ethernetmaster% abgeschlossen.")
                    Case Else
                        Throw New ArgumentException()
                End Select

                Dim cMasters As MasterDevice() = gService.GetAllMasterDevices()

                cbo9Master.Items.Clear()
                cbo9Master.Items.Add(Translate._T("<Bitte auswählen>"))

                ' Offers stored masters of the same type. If none exist, it offers all masters of
                ' the other types instead; for example, a new GATEWAY with only CENTRAL masters
                ' stored lists those CENTRAL masters.
                If cMasters.Where(Function(qItem) qItem.DeviceType = oNewMaster.nDeviceType).Count > 0 Then
                    For Each oMasterDevice In cMasters.Where(Function(qItem) qItem.DeviceType = oNewMaster.nDeviceType).OrderBy(Function(qItem) qItem.Name)
                        cbo9Master.Items.Add(oMasterDevice.Name)
                    Next
                Else
                    For Each oMasterDevice In cMasters.Where(Function(qItem) qItem.DeviceType <> oNewMaster.nDeviceType).OrderBy(Function(qItem) qItem.Name)
                        cbo9Master.Items.Add(oMasterDevice.Name)
                    Next
                End If

                ' The placeholder is selected, so the user must pick the configuration to
                ' transfer.
                cbo9Master.SelectedIndex = 0

                panConfig9MasterReplacement.Visible = True

            Case WizardPage.config10SwitchPowerOn
                '/* Get slave config from scanned entry */
                Dim oCurrentSlave As DeviceComboEntry = CType(txtSlaveScanStatus.Tag, DeviceComboEntry)

                ' Fills the four power-on combos and the tower preview from the scanned slave
                ' entry before the page appears.
                LoadSlaveControlPowerOnPage(oCurrentSlave)

                panConfig10SwitchPowerOn.Visible = True

            Case WizardPage.config11SwitchExtern
                Dim oCurrentSlave As DeviceComboEntry = CType(txtSlaveScanStatus.Tag, DeviceComboEntry)
                ' The radio buttons show the external-switch flag recorded during the scan.
                If oCurrentSlave.bSwitchExtern Then
                    opt11SwitchExternOn.Checked = True
                Else
                    opt11SwitchExternOff.Checked = True
                End If

                panConfig11SwitchExtern.Visible = True

            Case WizardPage.config12WaitReconnect
                ' This is the only page here that turns a timer on. Next stays disabled while
                ' waiting for the device.
                tmrWaitReconnect.Enabled = True
                panConfig12WaitReconnect.Visible = True
                grpNext.Enabled = False

            Case WizardPage.config13ConfigEthernetMaster1
                Dim oMasterEntry As DeviceComboEntry = CType(txtMasterScanStatus.Tag, DeviceComboEntry)
                ' If the Ethernet configuration cannot be read, the wizard closes and returns
                ' early, skipping the resize and CenterToParent below.
                Dim oConfig As USB.EthernetConfig = ReadEthernetConfigInternal(oMasterEntry.sMacId)
                If oConfig Is Nothing Then
                    Me.Close()
                    Exit Sub
                End If

                ' The radio button is set before SetDialogPage12State runs, so the input lock for
                ' DHCP matches the mode that was read.
                If oConfig.UseDHCP Then
                    opt13UseDHCP.Checked = True
                Else
                    opt13UseStatic.Checked = True
                End If
                txt13IPAddress.SetIPAddress(oConfig.IPAddress)
                txt13Netmask.SetIPAddress(oConfig.Netmask)
                txt13Gateway.SetIPAddress(oConfig.Gateway)
                txt13DNSServer.SetIPAddress(oConfig.DNS)

                '/* Inputs sperren, wenn cmb auf DHCP */
                SetDialogPage12State()

                panConfig13EthernetMaster1.Visible = True

            Case WizardPage.config14ConfigEthernetMaster2
                Dim oMasterEntry As DeviceComboEntry = CType(txtMasterScanStatus.Tag, DeviceComboEntry)
                Dim oConfig As USB.EthernetConfig = ReadEthernetConfigInternal(oMasterEntry.sMacId)
                If oConfig Is Nothing Then
                    Me.Close()
                    Exit Sub
                End If

                Dim master = gService.GetMasterInfoByMacId(oMasterEntry.sMacId)

                ' The address field prefers the stored hostname, then the static IP. With DHCP and
                ' no hostname, it is left empty.
                If master.Hostname <> "" Then
                    txt14IP.Text = master.Hostname
                ElseIf Not oConfig.UseDHCP Then
                    txt14IP.Text = oConfig.IPAddress
                Else
                    txt14IP.Text = ""
                End If

                txt14Port.Text = CStr(oConfig.TcpPort)

                If mConnectPWGenerated Then
                    ' Translate._P fills %1 to %3 with the master Id, MacId and ConnectPW.
                    Log.Info(Translate._P("Master-Kennung für Master-Id %1 / MacID %2 wurde neu generiert: %3", master.Id, master.MacId, master.ConnectPW))
                End If

                panConfig14EthernetMaster2.Visible = True

            Case WizardPage.config15SwitchUSBEth
                panConfig15SwitchUSBEth.Visible = True
                ' Next stays off on this page until other code enables it.
                grpNext.Enabled = False

            Case WizardPage.config16SwitchSuccess
                ' Both Tags must hold a USB.MasterConfig. Their MACs are formatted into the
                ' description text through Util.FormatMAC.
                Dim oMasterUSB As USB.MasterConfig = CType(txt15UsbMaster.Tag, USB.MasterConfig)
                Dim oMasterEth As USB.MasterConfig = CType(txt15EthMaster.Tag, USB.MasterConfig)

                lbl16LabelDescription.Text = Translate._P(m16MacLabelDescription, Util.FormatMAC(oMasterUSB.MacId), Util.FormatMAC(oMasterEth.MacId))

                panConfig16SwitchSuccess.Visible = True
                ' This is the only page here that sets grpNext.Visible; all other pages change
                ' only Enabled.
                grpNext.Visible = True
        End Select

        ' Pages 13, 14 and 15 size the form to their own panel. Page 5 keeps the current size, and
        ' every other page uses the size of panConfig6Finish. Height = panel Top (panTop.Height) +
        ' panel Height + panBottom.Height; for example, 60 + 400 + 50 gives 510.
        If nWizardPage = WizardPage.config15SwitchUSBEth Then
            Me.ClientSize = New System.Drawing.Size(panConfig15SwitchUSBEth.Width, panConfig15SwitchUSBEth.Top + panConfig15SwitchUSBEth.Height + Me.panBottom.Height)
        ElseIf nWizardPage = WizardPage.config13ConfigEthernetMaster1 Then
            Me.ClientSize = New System.Drawing.Size(panConfig13EthernetMaster1.Width, panConfig13EthernetMaster1.Top + panConfig13EthernetMaster1.Height + Me.panBottom.Height)
        ElseIf nWizardPage = WizardPage.config14ConfigEthernetMaster2 Then
            Me.ClientSize = New System.Drawing.Size(panConfig14EthernetMaster2.Width, panConfig14EthernetMaster2.Top + panConfig14EthernetMaster2.Height + Me.panBottom.Height)
        Else
            If Not nWizardPage = WizardPage.config5ConfigSlave Then
                Me.ClientSize = New System.Drawing.Size(panConfig6Finish.Width, panConfig6Finish.Top + panConfig6Finish.Height + Me.panBottom.Height)
            End If
        End If
        CenterToParent()
    End Sub

    ''' <summary>
    ''' Stores the device MAC and the page to show afterwards, and resets the connected-time counter
    ''' to 0, before switching to the reconnect page whose timer uses these fields.
    ''' </summary>
    Private Sub WaitForDeviceConnect(macId As String, nextDialogPage As WizardPage)
        mWaitForDeviceNextPage = nextDialogPage
        mWaitForDeviceMacId = macId
        mWaitForDeviceConnectedTime = 0

        LoadWizardPage(WizardPage.config12WaitReconnect)
    End Sub

    Private Sub LoadSlaveControlPowerOnPage(oSlave As DeviceComboEntry)
        ' Suppresses change handlers while the combos are set from code. Any tier state other than
        ' On or Blink is shown as Off.
        mIgnoreChangedEvent = True

        If oSlave.bPowerOnTier1 = SlaveTierState.On Then
            cbo10PowerOnState1.SelectedItem = mPowerOnStateOn
        ElseIf oSlave.bPowerOnTier1 = SlaveTierState.Blink Then
            cbo10PowerOnState1.SelectedItem = mPowerOnStateBlink
        Else
            cbo10PowerOnState1.SelectedItem = mPowerOnStateOff
        End If

        If oSlave.bPowerOnTier2 = SlaveTierState.On Then
            cbo10PowerOnState2.SelectedItem = mPowerOnStateOn
        ElseIf oSlave.bPowerOnTier2 = SlaveTierState.Blink Then
            cbo10PowerOnState2.SelectedItem = mPowerOnStateBlink
        Else
            cbo10PowerOnState2.SelectedItem = mPowerOnStateOff
        End If

        If oSlave.bPowerOnTier3 = SlaveTierState.On Then
            cbo10PowerOnState3.SelectedItem = mPowerOnStateOn
        ElseIf oSlave.bPowerOnTier3 = SlaveTierState.Blink Then
            cbo10PowerOnState3.SelectedItem = mPowerOnStateBlink
        Else
            cbo10PowerOnState3.SelectedItem = mPowerOnStateOff
        End If

        If oSlave.bPowerOnTier4 = SlaveTierState.On Then
            cbo10PowerOnState4.SelectedItem = mPowerOnStateOn
        ElseIf oSlave.bPowerOnTier4 = SlaveTierState.Blink Then
            cbo10PowerOnState4.SelectedItem = mPowerOnStateBlink
        Else
            cbo10PowerOnState4.SelectedItem = mPowerOnStateOff
        End If

        mIgnoreChangedEvent = False

        ' The tower is refreshed once, after all four combos hold their final values.
        ReloadPowerOnStateTower()
    End Sub

    Private Sub ReloadPowerOnStateTower()
        ' Needs a slave entry in the slave Tag. If the service returns Nothing, the sub leaves the
        ' tower unchanged.
        Dim oCurrentSlave As DeviceComboEntry = CType(txtSlaveScanStatus.Tag, DeviceComboEntry)
        Dim oSlaveConfig As SlaveInfo = gService.GetSlaveConfigByMacId(oCurrentSlave.sMacId)
        If oSlaveConfig Is Nothing Then Exit Sub

        ' A tier with no solid color is marked as absent. Otherwise its color is passed as an ARGB
        ' integer. The On/Blink flags come from the combo selection by reference identity, whether
        ' or not the tier exists.
        If oSlaveConfig.Tier1Solid Is Nothing Then
            ctl10PowerOnStateTower.HasState1 = False
        Else
            ctl10PowerOnStateTower.HasState1 = True
            ctl10PowerOnStateTower.StateColor1 = oSlaveConfig.Tier1Solid.Color.ToArgb()
        End If
        ctl10PowerOnStateTower.SlaveState1 = (cbo10PowerOnState1.SelectedItem Is mPowerOnStateOn)
        ctl10PowerOnStateTower.SlaveState1Blink = (cbo10PowerOnState1.SelectedItem Is mPowerOnStateBlink)

        If oSlaveConfig.Tier2Solid Is Nothing Then
            ctl10PowerOnStateTower.HasState2 = False
        Else
            ctl10PowerOnStateTower.HasState2 = True
            ctl10PowerOnStateTower.StateColor2 = oSlaveConfig.Tier2Solid.Color.ToArgb()
        End If
        ctl10PowerOnStateTower.SlaveState2 = (cbo10PowerOnState2.SelectedItem Is mPowerOnStateOn)
        ctl10PowerOnStateTower.SlaveState2Blink = (cbo10PowerOnState2.SelectedItem Is mPowerOnStateBlink)

        If oSlaveConfig.Tier3Solid Is Nothing Then
            ctl10PowerOnStateTower.HasState3 = False
        Else
            ctl10PowerOnStateTower.HasState3 = True
            ctl10PowerOnStateTower.StateColor3 = oSlaveConfig.Tier3Solid.Color.ToArgb()
        End If
        ctl10PowerOnStateTower.SlaveState3 = (cbo10PowerOnState3.SelectedItem Is mPowerOnStateOn)
        ctl10PowerOnStateTower.SlaveState3Blink = (cbo10PowerOnState3.SelectedItem Is mPowerOnStateBlink)

        If oSlaveConfig.Tier4Solid Is Nothing Then
            ctl10PowerOnStateTower.HasState4 = False
        Else
            ctl10PowerOnStateTower.HasState4 = True
            ctl10PowerOnStateTower.StateColor4 = oSlaveConfig.Tier4Solid.Color.ToArgb()
        End If
        ctl10PowerOnStateTower.SlaveState4 = (cbo10PowerOnState4.SelectedItem Is mPowerOnStateOn)
        ctl10PowerOnStateTower.SlaveState4Blink = (cbo10PowerOnState4.SelectedItem Is mPowerOnStateBlink)
    End Sub

End Class
