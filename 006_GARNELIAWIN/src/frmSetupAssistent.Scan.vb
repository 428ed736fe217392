' Implements the setup wizard's device detection and first-time registration. ScanMasterDevices
' and ScanSlaveDevices ask the connector service for attached devices, enrich a single hit with
' database data, and park the result in the Tag of the matching status text box. The auto-scan
' timers, the search buttons and SaveWINtelligent all re-run those scans; later steps read the
' device back from that Tag. SaveWINtelligent chains scan, firmware check and save, and a
' successful firmware update writes the new revision either to the database or back into the
' parked Tag. The rest covers translating control captions, mapping channels and resizing the
' slave configuration page.
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.USB
Imports GARNELIA.WIN.USB.V2
Imports WIN.Connector.Client
Imports Softwork.Controls


Partial Public Class frmSetupAssistent
    Inherits Form


#Region "Master Scan/Config"

#Region "Master Scan"
    ''' <summary>
    ''' Scans for exactly one master. When bDisableNextOnMiss is True, the Next group is enabled
    ''' only if a master was found; when False (as from SaveWINtelligent), grpNext is left alone.
    ''' The connector client is created for this one scan and closed in Finally, which also runs on
    ''' the early Exit Sub and when exceptions propagate.
    ''' </summary>
    Private Sub ScanMasterDevices(ByVal bDisableNextOnMiss As Boolean)
        Cursor.Current = Cursors.WaitCursor
        btnSearchMaster.Enabled = False
        ' Stops the auto-scan timer while this scan runs so a tick cannot start a nested scan; the
        ' branches below decide whether it restarts.
        tmrAutoScanMaster.Enabled = False
        picMasterDeviceFound.Visible = False
        Dim bMasterFound As Boolean = False
        Dim client As WIN.Connector.ClientBase = New WIN.Connector.ClientBase(Configuration.Language, New WIN.Service.ServiceExceptionHandler(Translate._T("Connector-Dienst")))
        Try
            Dim listMaster As List(Of WIN.USB.MasterConfig) = client.GetConnectedMasters()
            ' Clearing the Tag first keeps this rule: after the scan, the Tag holds an entry only
            ' when exactly one master was found and resolved. Callers test it for Nothing.
            txtMasterScanStatus.Tag = Nothing
            If listMaster.Count = 0 Then
                txtMasterScanStatus.Text = Translate._T("Kein %master% angeschlossen")
                StartMasterScanTimer()

            ElseIf listMaster.Count = 1 Then
                Dim masterInfo As DeviceComboEntry = Nothing
                Dim masterConfig As MasterConfig = listMaster.Item(0)
                Try
                    ' A MasterNotFoundException here is treated like an empty bus. Exit Sub then
                    ' skips the grpNext update below, though Finally still closes the client.
                    masterInfo = GetMasterDeviceComboEntry(masterConfig)
                Catch ex As MasterNotFoundException
                    txtMasterScanStatus.Text = Translate._T("Kein %master% angeschlossen")
                    StartMasterScanTimer()
                    Exit Sub
                End Try
                txtMasterScanStatus.Text = masterInfo.ToString()
                txtMasterScanStatus.Tag = masterInfo
                picMasterDeviceFound.Visible = True
                bMasterFound = True
                ' Found: polling ends and the progress indicator is hidden until the next miss.
                StopMasterScanTimer()

            Else
                ' Two or more masters are treated as a miss, because the wizard cannot tell which
                ' one to configure; polling continues until only one is attached.
                txtMasterScanStatus.Text = Translate._T("Mehr als 1 %master% angeschlossen")
                StartMasterScanTimer()
            End If

            If bDisableNextOnMiss Then
                If bMasterFound Then
                    grpNext.Enabled = True
                Else
                    grpNext.Enabled = False
                End If
            End If
        Finally
            client.Close()
            btnSearchMaster.Enabled = True
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Builds the display entry for a scanned master from hardware values (type, MAC, serial,
    ''' channel, firmware) plus the name stored for that MAC in the database.
    ''' </summary>
    Private Function GetMasterDeviceComboEntry(ByVal masterConfig As WIN.USB.MasterConfig) As DeviceComboEntry
        Dim masterInfo As DeviceComboEntry = New DeviceComboEntry
        masterInfo.nDeviceType = masterConfig.DeviceType
        masterInfo.sMacId = masterConfig.MacId
        masterInfo.sSerialNo = masterConfig.SerialNo

        ' A replacement master gets a fixed translated placeholder name, so bNewDevice below comes
        ' out False even though it is not in the database.
        If UtilOld.IsReplacementMaster(masterConfig.MacId) Then
            masterInfo.sName = Translate._T("Austauschgerät angeschlossen")
        Else
            Try
                Dim master As GARNELIA.WIN.DTO.MasterDevice = gService.GetMasterInfoByMacId(masterInfo.sMacId)
                masterInfo.sName = master.Name
            Catch ex As MasterNotFoundException
                masterInfo.sName = ""
            End Try
        End If

        ' The new-device flag comes only from the name being empty. A stored master whose name is
        ' an empty string would also count as new.
        masterInfo.bNewDevice = (masterInfo.sName = "")
        masterInfo.nChannelNo = masterConfig.ChannelNo
        masterInfo.nFirmwareRevision = masterConfig.FirmwareRevision
        Return masterInfo
    End Function

    ''' <summary>
    ''' The timer is enabled only while the master scan page is visible, so scans started from other
    ''' steps (such as SaveWINtelligent) do not begin background polling. The autoscan label and
    ''' progress bar are shown either way.
    ''' </summary>
    Private Sub StartMasterScanTimer()
        If panConfig2ScanMaster.Visible = True Then tmrAutoScanMaster.Enabled = True
        lbl2AutoscanTitle.Visible = True
        prgAutoScanMaster.Visible = True
    End Sub

    ''' <summary>
    ''' Besides hiding the polling indicator, this re-enables the search button so the user can
    ''' rescan by hand.
    ''' </summary>
    Private Sub StopMasterScanTimer()
        tmrAutoScanMaster.Enabled = False
        lbl2AutoscanTitle.Visible = False
        prgAutoScanMaster.Visible = False
        btnSearchMaster.Enabled = True
    End Sub

#End Region

#Region "Slave Scan"
    ''' <summary>
    ''' Slave counterpart of ScanMasterDevices with the same Tag and grpNext rules. An unknown slave
    ''' is detected by a Nothing result from the database lookup rather than by an exception.
    ''' </summary>
    Private Sub ScanSlaveDevices(ByVal bDisableNextOnMiss As Boolean)
        Cursor.Current = Cursors.WaitCursor
        tmrAutoScanSlave.Enabled = False
        btnSearchSlave.Enabled = False
        picSlaveDeviceFound.Visible = False
        Dim bSlaveFound As Boolean = False
        Dim client As WIN.Connector.ClientBase = New WIN.Connector.ClientBase(Configuration.Language, New WIN.Service.ServiceExceptionHandler(Translate._T("Connector-Dienst")))
        Try
            Dim listSlave As List(Of WIN.USB.SlaveConfig) = client.GetConnectedSlaves()
            txtSlaveScanStatus.Tag = Nothing
            If listSlave.Count = 0 Then
                txtSlaveScanStatus.Text = Translate._T("Kein %slave% angeschlossen")
                StartSlaveScanTimer()
            ElseIf listSlave.Count = 1 Then
                Dim slaveInfo As DeviceComboEntry = Nothing
                Dim slaveConfig As WIN.USB.SlaveConfig = listSlave.Item(0)

                Dim slaveInfoDB As WIN.DTO.SlaveInfo = gService.GetSlaveConfigByMacId(slaveConfig.MacId)

                slaveInfo.nDeviceType = slaveConfig.DeviceType
                slaveInfo.sMacId = slaveConfig.MacId
                slaveInfo.sSerialNo = slaveConfig.SerialNo
                If slaveInfoDB Is Nothing Then slaveInfo.sName = "" Else slaveInfo.sName = slaveInfoDB.Name
                slaveInfo.bNewDevice = (slaveInfoDB Is Nothing)
                ' The slave reports its channel through its Radio section, unlike the master,
                ' which has ChannelNo directly.
                slaveInfo.nChannelNo = slaveConfig.Radio.ChannelNumber
                slaveInfo.nFirmwareRevision = slaveConfig.FirmwareRevision
                ' Counter and Control sections are optional in the slave config. When one is
                ' absent, the corresponding entry fields keep their defaults.
                If slaveConfig.Counter IsNot Nothing Then slaveInfo.nCounterTier = slaveConfig.Counter.CounterTier
                If slaveConfig.Control IsNot Nothing Then
                    slaveInfo.bSwitchExtern = slaveConfig.Control.SwitchExtern
                    slaveInfo.bPowerOnTier1 = slaveConfig.Control.PowerOnTier1
                    slaveInfo.bPowerOnTier2 = slaveConfig.Control.PowerOnTier2
                    slaveInfo.bPowerOnTier3 = slaveConfig.Control.PowerOnTier3
                    slaveInfo.bPowerOnTier4 = slaveConfig.Control.PowerOnTier4
                End If

                txtSlaveScanStatus.Text = slaveInfo.ToString()
                txtSlaveScanStatus.Tag = slaveInfo

                picSlaveDeviceFound.Visible = True
                bSlaveFound = True
                StopSlaveScanTimer()
            Else
                txtSlaveScanStatus.Text = Translate._T("Mehr als 1 %slave% angeschlossen")
                StartSlaveScanTimer()
            End If

            If bDisableNextOnMiss Then
                If bSlaveFound Then
                    grpNext.Enabled = True
                Else
                    grpNext.Enabled = False
                End If
            End If

        Finally
            client.Close()
            btnSearchSlave.Enabled = True
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Polling runs only while the slave scan page is visible; the label and progress bar are shown
    ''' regardless.
    ''' </summary>
    Private Sub StartSlaveScanTimer()
        If panConfig4ScanSlave.Visible = True Then tmrAutoScanSlave.Enabled = True
        lbl4AutoscanSlave.Visible = True
        prgAutoScanSlave.Visible = True
    End Sub

    Private Sub StopSlaveScanTimer()
        tmrAutoScanSlave.Enabled = False
        lbl4AutoscanSlave.Visible = False
        prgAutoScanSlave.Visible = False
        btnSearchSlave.Enabled = True
    End Sub

#End Region

    ''' <summary>
    ''' Resets the progress bar so the manual scan restarts the polling cycle from zero. The timer
    ''' enabled here is switched off again inside ScanMasterDevices and re-enabled only on a miss.
    ''' </summary>
    Private Sub btnSearchMaster_Click(sender As Object, e As EventArgs) Handles btnSearchMaster.Click
        prgAutoScanMaster.Value = 0
        prgAutoScanMaster.Visible = True
        lbl2AutoscanTitle.Visible = True
        btnSearchMaster.Enabled = False
        picMasterDeviceFound.Visible = False
        tmrAutoScanMaster.Enabled = True

        ScanMasterDevices(True)
    End Sub

    ''' <summary>
    ''' Same manual-restart sequence as btnSearchMaster_Click, for the slave scan page.
    ''' </summary>
    Private Sub btnSearchSlave_Click(sender As Object, e As EventArgs) Handles btnSearchSlave.Click
        prgAutoScanSlave.Value = 0
        prgAutoScanSlave.Visible = True
        lbl4AutoscanSlave.Visible = True
        btnSearchSlave.Enabled = False
        picSlaveDeviceFound.Visible = False
        tmrAutoScanSlave.Enabled = True
        ScanSlaveDevices(True)
    End Sub
#End Region

    ''' <summary>
    ''' Maps a radio channel number to a 1–4 selection index: 103→1, 105→2, 107→3, 109→4. Any other
    ''' value, including 101, also yields 1.
    ''' </summary>
    Private Function ChannelToHR(ByVal nChannelNo As Byte) As Byte
        If nChannelNo = 103 Then
            Return 1
        ElseIf nChannelNo = 105 Then
            Return 2
        ElseIf nChannelNo = 107 Then
            Return 3
        ElseIf nChannelNo = 109 Then
            Return 4
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Inverse mapping from selection index to channel: 1→103, 2→105, 3→107, 4→109. Any other index
    ''' yields 101, so HRToChannel(0) = 101 and ChannelToHR(101) = 1.
    ''' </summary>
    Private Function HRToChannel(ByVal nHR As Byte) As Byte
        If nHR = 1 Then
            Return 103
        ElseIf nHR = 2 Then
            Return 105
        ElseIf nHR = 3 Then
            Return 107
        ElseIf nHR = 4 Then
            Return 109
        Else
            Return 101
        End If
    End Function

    ''' <summary>
    ''' Each tick advances the progress bar by one and rescans on every tenth step. Once Maximum is
    ''' reached, it scans and wraps to zero. With Maximum = 100, scans run at 10, 20, …, 100, then
    ''' again on the following tick, which resets the bar. Because a successful scan stops the
    ''' timer, ticking continues only while no single master is found.
    ''' </summary>
    Private Sub tmrAutoScanMaster_Tick(sender As Object, e As EventArgs) Handles tmrAutoScanMaster.Tick
        ' While the database or service is unavailable the tick does nothing, so the progress bar
        ' freezes instead of scanning.
        If Not IsDbAndServiceConnected() Then Exit Sub
        If (prgAutoScanMaster.Value < prgAutoScanMaster.Maximum) Then
            prgAutoScanMaster.Value += 1
            If (prgAutoScanMaster.Value Mod 10 = 0) Then
                ScanMasterDevices(True)
            End If
        Else
            ScanMasterDevices(True)
            prgAutoScanMaster.Value = 0
        End If
    End Sub

    ''' <summary>
    ''' Same tick cycle as tmrAutoScanMaster_Tick, for slaves: one step per tick, a scan every tenth
    ''' step, scan and wrap at Maximum.
    ''' </summary>
    Private Sub tmrAutoScanSlave_Tick(sender As Object, e As EventArgs) Handles tmrAutoScanSlave.Tick
        If Not IsDbAndServiceConnected() Then Exit Sub
        If (prgAutoScanSlave.Value < prgAutoScanSlave.Maximum) Then
            prgAutoScanSlave.Value += 1
            If (prgAutoScanSlave.Value Mod 10 = 0) Then
                ScanSlaveDevices(True)
            End If
        Else
            ScanSlaveDevices(True)
            prgAutoScanSlave.Value = 0
        End If
    End Sub

#Region "member Variables"

    ''' <summary>
    ''' InitializeComponent must run first because TranslateControls reads and rewrites the designer
    ''' captions. The MAC label text is captured after translation, so m16MacLabelDescription holds
    ''' the translated wording.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        TranslateControls()
        ' Blink timer interval of 500 ms.
        tmrBlink.Interval = 500
        m16MacLabelDescription = lbl16LabelDescription.Text
    End Sub
    ''' <summary>
    ''' Declared WithEvents so SlaveConfig_ShowProductiveChanged receives its ShowProductiveChanged
    ''' event. It is Nothing until assigned, and ProcessFirmwareUpdateResult calls it after a slave
    ''' update.
    ''' </summary>
    Private WithEvents SlaveConfig As SlaveConfig = Nothing
    Private mnConfigMode As ConfigMode = ConfigMode.InitialConfig

    ''' <summary>
    ''' These captions are translated when the field is initialised, which happens during
    ''' construction, before the constructor body runs.
    ''' </summary>
    Private mPowerOnStateOff As String = Translate.TranslateString("Aus")
    Private mPowerOnStateOn As String = Translate._T("An")
    Private mPowerOnStateBlink As String = Translate._T("Blinken")

    Private mIgnoreChangedEvent As Boolean = False
    Private mWaitForDeviceRequiredTime As Integer = 9000
    Private mConnectPWGenerated As Boolean = False

    ' Member variable to store the original description label for the mac

    Private mbBlinkHidden As Boolean = True

#End Region

#Region "Translation"
    ''' <summary>
    ''' Each caption, including button TextBottom sub-captions, is read into s, translated by
    ''' TranslateProperty, and written back. Every newly added control needs its own pair of lines
    ''' here, or it stays in the designer language.
    ''' </summary>
    Private Sub TranslateControls()
        Dim s As String
        s = Me.Text
        Translate.TranslateProperty(s) : Me.Text = s

        s = cmpnClose.TextBottom
        Translate.TranslateProperty(s) : Me.cmpnClose.TextBottom = s

        s = cmpnClose.Text
        Translate.TranslateProperty(s) : Me.cmpnClose.Text = s

        s = cmpnNext.TextBottom
        Translate.TranslateProperty(s) : Me.cmpnNext.TextBottom = s

        s = cmpnNext.Text
        Translate.TranslateProperty(s) : Me.cmpnNext.Text = s

        s = lbl0Title.Text
        Translate.TranslateProperty(s) : Me.lbl0Title.Text = s

        s = lbl0Description.Text
        Translate.TranslateProperty(s) : Me.lbl0Description.Text = s

        s = lbl2AutoscanTitle.Text
        Translate.TranslateProperty(s) : Me.lbl2AutoscanTitle.Text = s

        s = lbl2Description.Text
        Translate.TranslateProperty(s) : Me.lbl2Description.Text = s

        s = lbl2MasterDeviceTitle.Text
        Translate.TranslateProperty(s) : Me.lbl2MasterDeviceTitle.Text = s

        s = lbl2Title.Text
        Translate.TranslateProperty(s) : Me.lbl2Title.Text = s

        s = btnSearchMaster.Text
        Translate.TranslateProperty(s) : Me.btnSearchMaster.Text = s

        s = txtMasterScanStatus.Text
        Translate.TranslateProperty(s) : Me.txtMasterScanStatus.Text = s

        s = lbl3Channel.Text
        Translate.TranslateProperty(s) : Me.lbl3Channel.Text = s

        s = lbl3Description.Text
        Translate.TranslateProperty(s) : Me.lbl3Description.Text = s

        s = lbl3Name.Text
        Translate.TranslateProperty(s) : Me.lbl3Name.Text = s

        s = lbl3NameDesc.Text
        Translate.TranslateProperty(s) : Me.lbl3NameDesc.Text = s

        s = lbl3Next.Text
        Translate.TranslateProperty(s) : Me.lbl3Next.Text = s

        s = lbl3Title.Text
        Translate.TranslateProperty(s) : Me.lbl3Title.Text = s

        s = lbl4AutoscanSlave.Text
        Translate.TranslateProperty(s) : Me.lbl4AutoscanSlave.Text = s

        s = lbl4Description.Text
        Translate.TranslateProperty(s) : Me.lbl4Description.Text = s

        s = lbl4SearchSlave.Text
        Translate.TranslateProperty(s) : Me.lbl4SearchSlave.Text = s

        s = lbl4Title.Text
        Translate.TranslateProperty(s) : Me.lbl4Title.Text = s

        s = btnSearchSlave.Text
        Translate.TranslateProperty(s) : Me.btnSearchSlave.Text = s

        s = lbl4ChannelWarning.Text
        Translate.TranslateProperty(s) : Me.lbl4ChannelWarning.Text = s

        s = txtSlaveScanStatus.Text
        Translate.TranslateProperty(s) : Me.txtSlaveScanStatus.Text = s

        s = lbl5Master.Text
        Translate.TranslateProperty(s) : Me.lbl5Master.Text = s

        s = lbl5Next.Text
        Translate.TranslateProperty(s) : Me.lbl5Next.Text = s

        s = lbl5Title.Text
        Translate.TranslateProperty(s) : Me.lbl5Title.Text = s

        s = lbl5Description.Text
        Translate.TranslateProperty(s) : Me.lbl5Description.Text = s

        s = lbl6Description.Text
        Translate.TranslateProperty(s) : Me.lbl6Description.Text = s

        s = lbl6Next.Text
        Translate.TranslateProperty(s) : Me.lbl6Next.Text = s

        s = lbl6Title.Text
        Translate.TranslateProperty(s) : Me.lbl6Title.Text = s

        s = lbl7Description.Text
        Translate.TranslateProperty(s) : Me.lbl7Description.Text = s

        s = lbl7Slaves.Text
        Translate.TranslateProperty(s) : Me.lbl7Slaves.Text = s

        s = lbl7Title.Text
        Translate.TranslateProperty(s) : Me.lbl7Title.Text = s

        s = lbl8Caption.Text
        Translate.TranslateProperty(s) : Me.lbl8Caption.Text = s

        s = cmpn8ChangeChannel.Text
        Translate.TranslateProperty(s) : Me.cmpn8ChangeChannel.Text = s

        s = cmpn8ChangeChannel.TextBottom
        Translate.TranslateProperty(s) : Me.cmpn8ChangeChannel.TextBottom = s

        s = cmpn8SwitchUSBEth.Text
        Translate.TranslateProperty(s) : Me.cmpn8SwitchUSBEth.Text = s

        s = cmpn8SwitchUSBEth.TextBottom
        Translate.TranslateProperty(s) : Me.cmpn8SwitchUSBEth.TextBottom = s

        s = cmpn8ConfigMaster.Text
        Translate.TranslateProperty(s) : Me.cmpn8ConfigMaster.Text = s

        s = cmpn8ConfigMaster.TextBottom
        Translate.TranslateProperty(s) : Me.cmpn8ConfigMaster.TextBottom = s

        s = cmpn8ConfigSlave.Text
        Translate.TranslateProperty(s) : Me.cmpn8ConfigSlave.Text = s

        s = cmpn8ConfigSlave.TextBottom
        Translate.TranslateProperty(s) : Me.cmpn8ConfigSlave.TextBottom = s

        s = cmpn8FWUpdate.Text
        Translate.TranslateProperty(s) : Me.cmpn8FWUpdate.Text = s

        s = cmpn8FWUpdate.TextBottom
        Translate.TranslateProperty(s) : Me.cmpn8FWUpdate.TextBottom = s

        s = optFinishConfig.Text
        Translate.TranslateProperty(s) : Me.optFinishConfig.Text = s

        s = optMasterConfig.Text
        Translate.TranslateProperty(s) : Me.optMasterConfig.Text = s

        s = optSlaveConfig.Text
        Translate.TranslateProperty(s) : Me.optSlaveConfig.Text = s

        s = lbl9ComboTitle.Text
        Translate.TranslateProperty(s) : Me.lbl9ComboTitle.Text = s

        s = lbl9Description.Text
        Translate.TranslateProperty(s) : Me.lbl9Description.Text = s

        s = lbl9Hint.Text
        Translate.TranslateProperty(s) : Me.lbl9Hint.Text = s

        s = lbl9Title.Text
        Translate.TranslateProperty(s) : Me.lbl9Title.Text = s

        s = lbl10Description.Text
        Translate.TranslateProperty(s) : Me.lbl10Description.Text = s

        s = lbl11Description.Text
        Translate.TranslateProperty(s) : Me.lbl11Description.Text = s

        s = lbl11Warning.Text
        Translate.TranslateProperty(s) : Me.lbl11Warning.Text = s

        s = lbl13Title.Text
        Translate.TranslateProperty(s) : Me.lbl13Title.Text = s

        s = lbl14Title.Text
        Translate.TranslateProperty(s) : Me.lbl14Title.Text = s

        s = lbl14Description.Text
        Translate.TranslateProperty(s) : Me.lbl14Description.Text = s

        s = lbl15Title.Text
        Translate.TranslateProperty(s) : Me.lbl15Title.Text = s

        s = lbl15Description.Text
        Translate.TranslateProperty(s) : Me.lbl15Description.Text = s

        s = lbl15UsbMasterTitle.Text
        Translate.TranslateProperty(s) : Me.lbl15UsbMasterTitle.Text = s

        s = lbl15EthMasterTitle.Text
        Translate.TranslateProperty(s) : Me.lbl15EthMasterTitle.Text = s

        s = lbl16Title.Text
        Translate.TranslateProperty(s) : Me.lbl16Title.Text = s

        s = lbl16Description.Text
        Translate.TranslateProperty(s) : Me.lbl16Description.Text = s

        s = lbl16LabelDescription.Text
        Translate.TranslateProperty(s) : Me.lbl16LabelDescription.Text = s

        s = lbl16Next.Text
        Translate.TranslateProperty(s) : Me.lbl16Next.Text = s

        s = lbl13AdvSettingsInfo.Text
        Translate.TranslateProperty(s) : Me.lbl13AdvSettingsInfo.Text = s

    End Sub

#End Region

#Region "SaveWINtelligent"

    ''' <summary>
    ''' First-time registration of the attached master. It rescans without touching grpNext, rejects
    ''' replacement devices, offers a firmware update, and saves the master under a
    ''' service-generated name. It returns False when nothing was saved.
    ''' </summary>
    Private Function SaveWINtelligent() As Boolean
        Dim deviceInfo As DeviceComboEntry = New DeviceComboEntry
        ' Call generic routine for scanning master devices
        ScanMasterDevices(False)
        ' Nothing here means zero or several masters, or one that could not be resolved.
        If txtMasterScanStatus.Tag Is Nothing Then
            Return False
        End If
        deviceInfo = CType(txtMasterScanStatus.Tag, DeviceComboEntry)
        If UtilOld.IsReplacementMaster(deviceInfo.sMacId) = True Then
            MsgBox(Translate._T("Achtung: Sie haben ein Austauschgerät angeschlossen." & vbNewLine & "Bei der ersten Inbetriebnahme kann kein Austauschgerät konfiguriert werden."), MsgBoxStyle.Exclamation, gsAppTitle)
            Return False
        End If

        CheckFirmwareUpdate(deviceInfo.nDeviceType)
        ' Reads the Tag again because the firmware update may have stored the new revision there:
        ' the master is not yet in the database, so ProcessFirmwareUpdateResult updates the Tag
        ' entry instead. The saved FWRevision then reflects the update.
        deviceInfo = CType(txtMasterScanStatus.Tag, DeviceComboEntry)

        ' Save master
        Dim master As MasterDevice = New MasterDevice
        master.MacId = deviceInfo.sMacId
        master.Name = gService.GetNewMasterName(deviceInfo.nDeviceType, "", "")
        master.DeviceType = deviceInfo.nDeviceType
        master.ChannelNo = deviceInfo.nChannelNo
        master.ReplacementOrdered = False
        master.FWRevision = deviceInfo.nFirmwareRevision
        master.ConnectPW = ""

        ' Gateways also carry network settings, which are read from the device itself through the
        ' connector before saving.
        If deviceInfo.nDeviceType = DeviceTypeEnum.GATEWAY Then
            Dim client As WIN.Connector.ClientBase = New WIN.Connector.ClientBase(Configuration.Language, New WIN.Service.ServiceExceptionHandler(Translate._T("Connector-Dienst")))
            Dim ethernetConfig As WIN.USB.EthernetConfig
            Try
                ethernetConfig = client.ReadEthernetConfig(deviceInfo.sMacId)
            Catch ex As MasterNotFoundException
                MsgBox(Translate._T("Bitte schließen Sie den %master% wieder an den PC an, damit die Konfiguration abgeschlossen werden kann."), MsgBoxStyle.Exclamation, gsAppTitle)
                ' If the gateway was unplugged after the scan, nothing is saved. The Finally block
                ' still closes the client on this Return.
                Return False
            Finally
                client.Close()
            End Try

            master.UseDHCP = ethernetConfig.UseDHCP
            master.IPAddress = ethernetConfig.IPAddress.ToString
            master.Hostname = ""
            master.TcpPort = ethernetConfig.TcpPort
        End If

        gService.SaveMasterDevice(master, True)
        Return True
    End Function

#End Region

    ''' <summary>
    ''' Decides whether to offer a firmware update for the device currently parked in the master or
    ''' slave Tag, and runs it if the user agrees. For CENTRAL and GATEWAY it uses the master Tag;
    ''' every other type uses the slave Tag. If that Tag is empty, it does nothing.
    ''' </summary>
    Private Sub CheckFirmwareUpdate(ByVal deviceType As DeviceTypeEnum)
        Dim device As DeviceComboEntry
        Dim requiredVersion As UShort
        Dim frmProgress As New frmFWProgress

        If deviceType = DeviceTypeEnum.CENTRAL Or deviceType = DeviceTypeEnum.GATEWAY Then
            If txtMasterScanStatus.Tag Is Nothing Then Exit Sub
            device = CType(txtMasterScanStatus.Tag, DeviceComboEntry)
            'required version muss abgefragt werden bevor neues Master Device angelegt wird, da die IP-Adresse noch nicht bekannt ist
            requiredVersion = gService.GetRequiredMasterVersion(device.sMacId, deviceType)
        Else
            If txtSlaveScanStatus.Tag Is Nothing Then Exit Sub
            device = CType(txtSlaveScanStatus.Tag, DeviceComboEntry)
            ' Slaves use a fixed required revision of 1, so without a forced update only slaves
            ' reporting revision 0 are prompted.
            requiredVersion = 1
        End If

        ' The prompt is skipped when the device already meets the requirement, unless the
        ' configuration forces updates. Example: required 5 and device 4 gives a prompt; required
        ' 4 and device 4 does not.
        If (Not Configuration.ForceFWUpdate()) AndAlso requiredVersion <= device.nFirmwareRevision Then Exit Sub

        If MsgBox(
            Translate._T("Für ihr Gerät (%1) ist eine neuere Firmware vorhanden." & vbNewLine & vbNewLine &
                "Auf Gerät vorhanden: 1.%2" & vbNewLine &
                "Verfügbar: 1.%3" & vbNewLine & vbNewLine &
                "Soll die neue Firmware installiert werden?",
                UtilOld.FormatMAC(device.sMacId),
                device.nFirmwareRevision,
                GARNELIA.WIN.USB.V2.UpdateUtil.GetAvailableRevision(deviceType)
            ),
            MsgBoxStyle.YesNo Or MsgBoxStyle.Question,
            gsAppTitle
        ) = MsgBoxResult.No Then Exit Sub

        ' Runs the update in the progress form with this form as owner. The returned result
        ' carries the MAC, device type, new revision and outcome used below.
        Dim result As frmFWProgress.FwUpdateResult = frmProgress.DoUpdate(device.sMacId, device.nDeviceType, Me)

        ProcessFirmwareUpdateResult(result)
    End Sub

    ''' <summary>
    ''' Applies the outcome of a firmware update. Canceled and Failed are deliberately ignored, and
    ''' any other enum value throws.
    ''' </summary>
    Private Sub ProcessFirmwareUpdateResult(ByVal result As frmFWProgress.FwUpdateResult)
        Select Case result.Result
            Case frmFWProgress.FwUpdateStateEnum.Success
                If Util.IsMasterDevice(result.DeviceType) Then
                    Try
                        ' A registered master gets its stored revision updated. During first setup
                        ' the master is not saved yet, so the catch below patches the scanned
                        ' entry instead.
                        Dim master As MasterDevice = gService.GetMasterInfoByMacId(result.MacId)
                        master.FWRevision = result.NewFwRevision
                        gService.SaveMasterDevice(master, False)
                    Catch ex As MasterNotFoundException
                        If TypeOf txtMasterScanStatus.Tag Is DeviceComboEntry Then
                            Dim entry As DeviceComboEntry = CType(txtMasterScanStatus.Tag, DeviceComboEntry)
                            ' Only the entry for the same MAC is patched. It is written back to
                            ' Tag so SaveWINtelligent, which re-reads the Tag, stores the new
                            ' revision.
                            If entry.sMacId = result.MacId Then
                                entry.nFirmwareRevision = result.NewFwRevision
                                txtMasterScanStatus.Tag = entry
                            End If
                        End If
                    End Try
                ElseIf Util.IsSlaveDevice(result.DeviceType) Then
                    ' Slave revisions go to the slave configuration control, which therefore must
                    ' be assigned before a slave update completes.
                    SlaveConfig.SetFirmwareRevision(result.NewFwRevision)
                End If

                MsgBox(Translate._T("Das Firmwareupdate wurde erfolgreich durchgeführt."), MsgBoxStyle.Information, gsAppTitle)

            Case frmFWProgress.FwUpdateStateEnum.OldHardware
                Dim requestSuccess As Boolean = False
                Try
                    ' Hardware that cannot be updated is flagged for replacement when it is
                    ' already registered. An unregistered master is silently skipped.
                    Dim master As MasterDevice = gService.GetMasterInfoByMacId(result.MacId)
                    master.ReplacementOrdered = True
                    gService.SaveMasterDevice(master, False)
                Catch ex As MasterNotFoundException

                End Try

                Try
                    ' The download only checks whether the update server can be reached. Its
                    ' content is discarded, and requestSuccess tells the replacement dialog
                    ' whether the online request is possible.
                    Using wc = New System.Net.WebClient()
                        Dim str = wc.DownloadString(gfMain.UPDATE_XMLINFO_FILE)
                    End Using
                    requestSuccess = True
                Catch ex As Exception When Not Util.IsThreadAbortException(ex)
                    requestSuccess = False
                End Try

                Dim frmNotUpdatable As New frmFWUpdateRequestReplacement
                frmNotUpdatable.ShowDialog(result.MacId, requestSuccess, Me)

            Case frmFWProgress.FwUpdateStateEnum.Canceled, frmFWProgress.FwUpdateStateEnum.Failed

            Case Else
                Throw New InvalidEnumException
        End Select
    End Sub

    ''' <summary>
    ''' Master configuration, channel change and firmware update all start from the master scan
    ''' page, because each needs the master detected first.
    ''' </summary>
    Private Sub btn8ConfigMaster_Click(sender As Object, e As EventArgs) Handles btn8ConfigMaster.Click
        LoadWizardPage(WizardPage.config2ScanMaster)
    End Sub

    Private Sub btn8ChangeChannel_Click(sender As Object, e As EventArgs) Handles btn8ChangeChannel.Click
        LoadWizardPage(WizardPage.config2ScanMaster)
    End Sub

    Private Sub btn8FWUpdate_Click(sender As Object, e As EventArgs) Handles btn8FWUpdate.Click
        LoadWizardPage(WizardPage.config2ScanMaster)
    End Sub

    Private Sub btn8SwitchUSBEth_Click(sender As Object, e As EventArgs) Handles btn8SwitchUSBEth.Click
        LoadWizardPage(WizardPage.config15SwitchUSBEth)
    End Sub

    Private Sub btn8ConfigSlave_Click(sender As Object, e As EventArgs) Handles btn8ConfigSlave.Click
        LoadWizardPage(WizardPage.config4ScanSlave)
    End Sub

    ''' <summary>
    ''' Re-lays out the slave configuration page after the control changes size. The master label
    ''' sits 10 px below the control, the combo is 4 px above the label for alignment, and the Next
    ''' label is 10 px below. Example: Left 12, width 500 and lbl5Next.Right 300 give panel width
    ''' 512, control width 500 and panel width 524.
    ''' </summary>
    Private Sub SlaveConfig_ShowProductiveChanged(ByVal nSlaveConfigWidth As Integer, ByVal nSlaveConfigHeight As Integer) Handles SlaveConfig.ShowProductiveChanged
        lbl5Master.Top = SlaveConfig.Bottom + 10
        cboMasterForSlave.Top = lbl5Master.Top - 4
        lbl5Next.Top = lbl5Master.Bottom + 10
        Dim nFormHeight, nFormWidth As Integer
        Dim nPanelWidth As Integer = Math.Max(nSlaveConfigWidth + SlaveConfig.Left, lbl5Next.Right)
        Dim nPanelHeight As Integer = lbl5Next.Bottom
        SlaveConfig.Width = nPanelWidth - SlaveConfig.Left
        ' Adds SlaveConfig.Left once more so the right margin matches the left one.
        panConfig5ConfigSlave.Width = nPanelWidth + SlaveConfig.Left
        panConfig5ConfigSlave.Height = nPanelHeight
        ' The form height must include the bottom button panel, or the buttons would be clipped
        ' after resizing.
        nFormHeight = panConfig5ConfigSlave.Top + panConfig5ConfigSlave.Height + CType(panBottom, Control).Height
        nFormWidth = panConfig5ConfigSlave.Width
        Me.ClientSize = New Size(nFormWidth, nFormHeight)
        CenterToParent()
    End Sub

    ''' <summary>
    ''' Both radio buttons refresh the image. CheckedChanged fires on the one being cleared and on
    ''' the one being set, so one switch causes two refreshes.
    ''' </summary>
    Private Sub optSwitchExternOff_CheckedChanged(sender As Object, e As EventArgs) Handles opt11SwitchExternOff.CheckedChanged
        SetSwitchExternImage()
    End Sub

    Private Sub optSwitchExternOn_CheckedChanged(sender As Object, e As EventArgs) Handles opt11SwitchExternOn.CheckedChanged
        SetSwitchExternImage()
    End Sub

End Class
