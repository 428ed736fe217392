Imports System.ComponentModel
Imports System.Net
Imports DevExpress.XtraEditors
Imports GARNELIA.WIN.Connector
Imports GARNELIA.WIN.Controls
Imports GARNELIA.WIN.Controls.ExtendedControls
Imports GARNELIA.WIN.Controls.Validators

Partial Public Class frmSetupAssistent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the data of one found device and is stored in control Tags such as
    ''' txtMasterScanStatus.Tag; being a structure, each assignment copies it, and ToString builds
    ''' the display text from device type, MAC id, name and the new-device flag.
    ''' </summary>
    Private Structure DeviceComboEntry
        Public bNewDevice As Boolean
        Public nDeviceType As DeviceTypeEnum
        Public nCounterTier As Integer
        Public sMacId As String
        Public sName As String
        Public sSerialNo As String
        Public nChannelNo As Byte
        Public nFirmwareRevision As UShort
        Public bSwitchExtern As Boolean
        ' Für Slaves:
        Public bPowerOnTier1 As SlaveTierState
        Public bPowerOnTier2 As SlaveTierState
        Public bPowerOnTier3 As SlaveTierState
        Public bPowerOnTier4 As SlaveTierState

        ''' <summary>
        ''' The text comes only from these four fields, so two entries that differ only in serial
        ''' number, channel or tier states show the same text.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Util.GetDeviceFoundDisplayText(nDeviceType, sMacId, sName, bNewDevice)
        End Function
    End Structure

    Private Enum ConfigMode As Integer
        InitialConfig = 0
        SlaveConfig = 1
        MasterConfig = 2
        WINtelligent = 3
        MasterReplacement = 4
    End Enum

    ''' <summary>
    ''' The numeric values are what LoadWizardPage receives; tmrWaitReconnect_Tick loads the page
    ''' held in mWaitForDeviceNextPage, and a successful master switch always ends on
    ''' config16SwitchSuccess.
    ''' </summary>
    Private Enum WizardPage As Integer
        config0PackageSelect = 0
        config2ScanMaster = 1
        config2ScanMaster_NoReset = 2
        config3ConfigMaster = 3
        config4ScanSlave = 4
        config5ConfigSlave = 5
        config6Finish = 6
        config7WINtelligentFinish = 7
        config8Start = 8
        config9MasterReplacement = 9
        config10SwitchPowerOn = 10
        config11SwitchExtern = 11
        config12WaitReconnect = 12
        config13ConfigEthernetMaster1 = 13
        config14ConfigEthernetMaster2 = 14
        config15SwitchUSBEth = 15
        config16SwitchSuccess = 16
    End Enum

    ''' <summary>
    ''' The label is shown only in the "on" state, that is whenever opt11SwitchExternOff is not
    ''' checked.
    ''' </summary>
    Private Sub SetSwitchExternImage()
        If opt11SwitchExternOff.Checked Then
            pic11SwitchExtern.Image = UIImageCache.Instance.SETUP_SWITCHEXTERN_OFF
            lbl11SwitchExtern.Visible = False
        Else
            pic11SwitchExtern.Image = UIImageCache.Instance.SETUP_SWITCHEXTERN_ON
            lbl11SwitchExtern.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' All four power-on combos share this body; the mIgnoreChangedEvent guard lets code set
    ''' several selections in a row without rebuilding the tower after each one.
    ''' </summary>
    Private Sub cbo10PowerOnState4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo10PowerOnState4.SelectedIndexChanged
        If mIgnoreChangedEvent Then Return
        ReloadPowerOnStateTower()
    End Sub

    Private Sub cbo10PowerOnState3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo10PowerOnState3.SelectedIndexChanged
        If mIgnoreChangedEvent Then Return
        ReloadPowerOnStateTower()
    End Sub

    Private Sub cbo10PowerOnState2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo10PowerOnState2.SelectedIndexChanged
        If mIgnoreChangedEvent Then Return
        ReloadPowerOnStateTower()
    End Sub

    Private Sub cbo10PowerOnState1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo10PowerOnState1.SelectedIndexChanged
        If mIgnoreChangedEvent Then Return
        ReloadPowerOnStateTower()
    End Sub

    ''' <summary>
    ''' The current flag is applied before it is flipped, so BlinkHidden alternates true and false
    ''' on successive ticks and one full blink cycle takes two timer intervals.
    ''' </summary>
    Private Sub tmrBlink_Tick(sender As Object, e As EventArgs) Handles tmrBlink.Tick
        ctl10PowerOnStateTower.BlinkHidden = mbBlinkHidden
        mbBlinkHidden = Not mbBlinkHidden
    End Sub

    ''' <summary>
    ''' Both radio buttons call the same refresh, so the address fields follow whichever option ends
    ''' up checked.
    ''' </summary>
    Private Sub opt12UseDHCP_CheckedChanged(sender As Object, e As EventArgs) Handles opt13UseDHCP.CheckedChanged
        SetDialogPage12State()
    End Sub

    Private Sub opt12UseStatic_CheckedChanged(sender As Object, e As EventArgs) Handles opt13UseStatic.CheckedChanged
        SetDialogPage12State()
    End Sub

    ''' <summary>
    ''' The four address fields are editable only for static addressing; with DHCP they are disabled
    ''' but keep their text.
    ''' </summary>
    Private Sub SetDialogPage12State()
        Dim bEnable As Boolean
        bEnable = opt13UseStatic.Checked

        txt13IPAddress.Enabled = bEnable
        txt13Netmask.Enabled = bEnable
        txt13Gateway.Enabled = bEnable
        txt13DNSServer.Enabled = bEnable

    End Sub

    ''' <summary>
    ''' The timer is stopped first so ticks cannot overlap while the connector is queried; the
    ''' Finally block restarts it unless bDone is set, so every early Return (device not yet seen or
    ''' not resolvable) simply means "poll again on the next tick".
    ''' </summary>
    Private Sub tmrWaitReconnect_Tick(sender As Object, e As EventArgs) Handles tmrWaitReconnect.Tick
        Dim bDone As Boolean = False
        tmrWaitReconnect.Enabled = False

        Dim connectorClient As New ClientBase(Configuration.Language, New Service.ServiceExceptionHandler(Translate._T("Connector-Dienst")))
        Try
            Dim connectedMasters As List(Of USB.MasterConfig) = connectorClient.GetConnectedMasters()
            ' SingleOrDefault throws if the connector reports more than one master with this MAC
            ' id; that exception leaves the method, though the timer is still restarted in
            ' Finally.
            Dim device As USB.MasterConfig = connectedMasters.Where(Function(qItem) qItem.MacId = mWaitForDeviceMacId).SingleOrDefault()

            If (device Is Nothing) Then Return

            Dim masterDeviceInfo As DeviceComboEntry
            Try
                masterDeviceInfo = GetMasterDeviceComboEntry(device)
            Catch ex As MasterNotFoundException
                Return
            End Try

            ' The entry is stored on every successful tick so the following page can read the
            ' latest device data from this Tag.
            txtMasterScanStatus.Tag = masterDeviceInfo
            ' Time only accumulates on ticks where the device is found and resolved into an entry.
            mWaitForDeviceConnectedTime += tmrWaitReconnect.Interval

            ' Only an Ethernet master must stay visible for the required time; for example, with
            ' an interval of 500 ms and a required time of 3000 ms it takes six successful ticks,
            ' while any other device type advances on the first one.
            If masterDeviceInfo.nDeviceType = DeviceTypeEnum.GATEWAY Then
                If (mWaitForDeviceConnectedTime < mWaitForDeviceRequiredTime) Then Return
            End If

            LoadWizardPage(mWaitForDeviceNextPage)
            bDone = True
        Finally
            If (connectorClient IsNot Nothing) Then
                connectorClient.Close()
                connectorClient = Nothing
            End If

            If (Not bDone) Then
                tmrWaitReconnect.Enabled = True
            End If
        End Try
    End Sub

#Region "Schritt 15: Master Umtausch Switch"

    ''' <summary>
    ''' According to the log texts in bgSwitchMaster_DoWork, MacId1 belongs to the USB master and
    ''' MacId2 to the Ethernet master.
    ''' </summary>
    Private Class SwitchMasterParams
        Public Property MacId1 As String
        Public Property MacId2 As String
    End Class

    ''' <summary>
    ''' Carries the Ethernet master entry from the worker thread to
    ''' bgSwitchMaster_RunWorkerCompleted through e.Result.
    ''' </summary>
    Private Class SwitchMasterResult
        Public Property EthernetMasterDeviceEntry As DeviceComboEntry
    End Class

    Private Sub btn15Search_Click(sender As Object, e As EventArgs) Handles btn15Search.Click
        If Not UtilOld.EnsureConnected() Then Return
        StartScanSwitchDevices()
    End Sub

    ''' <summary>
    ''' Detection is cleared and Next disabled before scanning; the scans themselves run from
    ''' tmr15ScanSwitch ticks, not here.
    ''' </summary>
    Private Sub StartScanSwitchDevices()
        ResetSwitchDetection()

        prg15Search.Visible = True
        lbl15SearchTitle.Visible = True
        prg15Search.Value = 0

        ' Switch ins Suchmodus setzen, bei allen Verbundenen Geräten
        tmr15ScanSwitch.Enabled = True
    End Sub

    ''' <summary>
    ''' Only the progress display and the timer are stopped; the texts and Tags of the last scan
    ''' stay as they are.
    ''' </summary>
    Private Sub StopScanSwitchDevices()
        ' Suche abbrechen
        prg15Search.Visible = False
        lbl15SearchTitle.Visible = False
        tmr15ScanSwitch.Enabled = False
    End Sub

    ''' <summary>
    ''' The Tags are what ScanSwitchDevices checks to decide that both masters were found, so
    ''' clearing them also means "not ready".
    ''' </summary>
    Private Sub ResetSwitchDetection()
        pic15Connected.Visible = False

        txt15EthMaster.Text = Translate._T("Bitte starten Sie die Suche")
        txt15EthMaster.Tag = Nothing
        txt15UsbMaster.Text = Translate._T("Bitte starten Sie die Suche")
        txt15UsbMaster.Tag = Nothing

        grpNext.Enabled = False
    End Sub

    ''' <summary>
    ''' The bar advances by one per tick and a scan runs at every multiple of 10; with a Maximum of
    ''' 100, scans happen at 10, 20, … 100, then the next tick scans again and restarts the bar at
    ''' 0.
    ''' </summary>
    Private Sub tmr15ScanSwitch_Tick(sender As Object, e As EventArgs) Handles tmr15ScanSwitch.Tick
        If Not IsDbAndServiceConnected() Then Return

        ' Testen, ob Suche abgeschlossen ist?
        If prg15Search.Value >= prg15Search.Maximum Then
            ScanSwitchDevices()
            prg15Search.Value = 0
        Else
            prg15Search.Value += 1
            If prg15Search.Value Mod 10 = 0 Then
                ScanSwitchDevices()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The timer is stopped while the connector is queried; the branches at the end either restart
    ''' it or leave it stopped once both masters are found.
    ''' </summary>
    Private Sub ScanSwitchDevices()
        Cursor.Current = Cursors.WaitCursor
        tmr15ScanSwitch.Enabled = False

        ' Ethernet- und USB-Master müssen gefunden werden, damit der weiter-Button freigeschaltet wird
        Dim connectorClient As New ClientBase(Configuration.Language, New Service.ServiceExceptionHandler(Translate._T("Connector-Dienst")))
        Try
            Dim connectedMasters As List(Of USB.MasterConfig) = connectorClient.GetConnectedMasters()
            ' Gateway devices count as Ethernet masters and central devices as USB masters; other
            ' device types are ignored.
            Dim connectedETHMaster = (From qItem In connectedMasters Where qItem.DeviceType = DeviceTypeEnum.GATEWAY).ToList()
            Dim connectedUSBMaster = (From qItem In connectedMasters Where qItem.DeviceType = DeviceTypeEnum.CENTRAL).ToList()

            txt15EthMaster.Tag = Nothing
            If (connectedETHMaster.Count = 0) Then
                txt15EthMaster.Text = Translate._T("Kein %ethernetmaster% angeschlossen")
            ElseIf (connectedETHMaster.Count = 1) Then
                txt15EthMaster.Text = GetScanSwitchMasterDescription(connectedETHMaster(0))
                ' A Tag is set only when exactly one master of the kind is connected and it is not
                ' a replacement device, so a replacement device is displayed but never counts as
                ' found.
                If Not UtilOld.IsReplacementMaster(connectedETHMaster(0).MacId) Then
                    txt15EthMaster.Tag = connectedETHMaster(0)
                End If
            Else
                txt15EthMaster.Text = Translate._T("Mehr als 1 %ethernetmaster% angeschlossen")
            End If

            txt15UsbMaster.Tag = Nothing
            If (connectedUSBMaster.Count = 0) Then
                txt15UsbMaster.Text = Translate._T("Kein %usbmaster% angeschlossen")
            ElseIf (connectedUSBMaster.Count = 1) Then
                txt15UsbMaster.Text = GetScanSwitchMasterDescription(connectedUSBMaster(0))
                If Not UtilOld.IsReplacementMaster(connectedUSBMaster(0).MacId) Then
                    txt15UsbMaster.Tag = connectedUSBMaster(0)
                End If
            Else
                txt15UsbMaster.Text = Translate._T("Mehr als 1 %usbmaster% angeschlossen")
            End If

            ' Scanning stops and Next is enabled only when both kinds of master have a Tag;
            ' otherwise polling continues.
            If (txt15EthMaster.Tag IsNot Nothing) And (txt15UsbMaster.Tag IsNot Nothing) Then
                StopScanSwitchDevices()
                pic15Connected.Visible = True
                grpNext.Enabled = True
            Else
                tmr15ScanSwitch.Enabled = True
                grpNext.Enabled = False
            End If
        Finally
            connectorClient.Close()
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' A replacement device gets a fixed text; otherwise the name stored in the service is used,
    ''' and if the service knows no master for the MAC id a generic label with the formatted MAC id
    ''' is built, which exists only for gateway and central devices.
    ''' </summary>
    Private Function GetScanSwitchMasterDescription(device As USB.MasterConfig) As String
        If (UtilOld.IsReplacementMaster(device.MacId)) Then
            Return Translate._T("Austauschgerät angeschlossen")
        End If

        Dim masterDevice As DTO.MasterDevice

        Try
            masterDevice = gService.GetMasterInfoByMacId(device.MacId)
        Catch ex As MasterNotFoundException
            masterDevice = Nothing
        End Try

        If masterDevice Is Nothing Then
            If device.DeviceType = DeviceTypeEnum.GATEWAY Then
                Return Translate._T("%ethernetmaster% %1", Util.FormatMAC(device.MacId))
            ElseIf device.DeviceType = DeviceTypeEnum.CENTRAL Then
                Return Translate._T("%usbmaster% %1", Util.FormatMAC(device.MacId))
            End If
            Throw New ArgumentException()
        Else
            Return masterDevice.Name
        End If
    End Function

    ''' <summary>
    ''' Runs on the worker thread and gives the two masters each other's MAC id and channel number;
    ''' for example, master 1 with MAC A on channel 3 and master 2 with MAC B on channel 7 are
    ''' written as B/7 and A/3.
    ''' </summary>
    Private Sub bgSwitchMaster_DoWork(sender As Object, e As DoWorkEventArgs) Handles bgSwitchMaster.DoWork
        Dim params As SwitchMasterParams = DirectCast(e.Argument, SwitchMasterParams)
        Dim switchMasterResult As New SwitchMasterResult()

        Log.Debug("Tauschfunktion für Master wird ausgeführt")

        Log.Debug("Verbindung zu Serverdienst und Connector herstellen")
        Using serviceClient As New Client.WinServiceClient(Configuration.Language),
            connectorClient As New Connector.ClientBase(Configuration.Language)

            Try
                Log.Debug(Translate._P("Konfiguration von USB-Master mit Mac-Id '%1' auslesen", params.MacId1))
                Dim cfgMaster1 As USB.MasterConfig = connectorClient.ReadMasterConfig(params.MacId1)

                Log.Debug(Translate._P("Konfiguration von Ethernet-Master mit Mac-Id '%1' auslesen", params.MacId2))
                Dim cfgMaster2 As USB.MasterConfig = connectorClient.ReadMasterConfig(params.MacId2)

                Dim config1 As New USB.MasterFactoryConfig2Options()
                config1.MacId = cfgMaster2.MacId
                config1.ChannelNo = cfgMaster2.ChannelNo

                Dim config2 As New USB.MasterFactoryConfig2Options()
                config2.MacId = cfgMaster1.MacId
                config2.ChannelNo = cfgMaster1.ChannelNo

                Log.Debug(Translate._P("Neue Konfiguration in USB-Master mit Mac-Id '%1' schreiben", cfgMaster1.MacId))
                connectorClient.WriteMasterConfig(cfgMaster1.MacId, config1)
                Log.Debug(Translate._P("Neue Konfiguration in Ethernet-Master mit Mac-Id '%1' schreiben", cfgMaster2.MacId))
                connectorClient.WriteMasterConfig(cfgMaster2.MacId, config2)

                ' The database swap uses config1.MacId and config2.MacId, that is master 2's then
                ' master 1's original MAC id.
                Try
                    Log.Debug("Die Konfiguration auf Dienst/Datenbankebene tauschen")
                    serviceClient.SwitchMasterConfig(config1.MacId, config2.MacId)

                ' Fehler ignorieren sollte z.B. die Datenbank vorher gelöscht worden sein, und somit einer der
                ' beiden Master nicht mehr in der Datenbank konfiguriert ist.
                Catch ex As MasterNotFoundException
                    Log.Debug("Mind. einer der beiden Master war nicht in der Datenbank konfiguriert")
                End Try

                ' Kurz warten, bis der Master neu verbunden ist
                Threading.Thread.Sleep(2500)

                ' After the swap, cfgMaster1.MacId is the id written into the second device, so
                ' this waits for that device to reconnect under it and then stores its
                ' configuration in the service.
                Log.Debug(Translate._P("Warten bis der Master mit der Mac-Id %1 wieder verbunden ist", cfgMaster1.MacId))
                SilentWaitForDeviceConnect(connectorClient, cfgMaster1.MacId)
                UpdateMasterServiceConfig(serviceClient, connectorClient, cfgMaster1.MacId)

                Dim connectedMasters As List(Of USB.MasterConfig) = connectorClient.GetConnectedMasters()
                ' Any connected gateway is taken; if none is seen, the exception ends up in
                ' e.Error of RunWorkerCompleted.
                Dim cfgMaster = connectedMasters.Where(Function(qItem) qItem.DeviceType = DeviceTypeEnum.GATEWAY).FirstOrDefault()
                If (cfgMaster Is Nothing) Then
                    Throw New UserMessageException(Translate._T("Der %ethernetmaster% wurde nach dem Konfigurationsvorgang nicht mehr erkannt."))
                End If

                switchMasterResult.EthernetMasterDeviceEntry = GetMasterDeviceComboEntry(cfgMaster)
                e.Result = switchMasterResult
            Catch ex As Exception When Util.IsThreadAbortException(ex)
                Throw
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' On error the message is shown and the wizard closes; returning early also avoids reading
    ''' e.Result, which throws when an error is set.
    ''' </summary>
    Private Sub bgSwitchMaster_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bgSwitchMaster.RunWorkerCompleted
        If Not e.Error Is Nothing Then
            GlobalFunctions.MsgBox(Translate._T("Bei der Konfiguration ist folgender Fehler aufgetreten:" & vbNewLine &
                        vbNewLine &
                        "%1", e.Error.Message), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Warning,
                        Me)
            Me.Close()
            Return
        End If

        Dim result As SwitchMasterResult = DirectCast(e.Result, SwitchMasterResult)
        ' Stored in the same Tag that tmrWaitReconnect_Tick fills, so the success page reads the
        ' Ethernet master from there.
        txtMasterScanStatus.Tag = result.EthernetMasterDeviceEntry

        LoadWizardPage(WizardPage.config16SwitchSuccess)
    End Sub

    ''' <summary>
    ''' Reads the device configuration from the connector and saves it through the service, creating
    ''' a new record with a generated name when the service does not know the MAC id; newDevice
    ''' tells SaveMasterDevice which case applies.
    ''' </summary>
    Private Sub UpdateMasterServiceConfig(serviceClient As Client.WinServiceClient, connectorClient As ClientBase, macId As String)
        Log.Debug("Gerätekonfiguration vom Connector lesen")
        Dim config As USB.MasterConfig = connectorClient.ReadMasterConfig(macId)
        Dim ethConfig As USB.EthernetConfig = Nothing

        Dim newDevice As Boolean = False
        Log.Debug(Translate._P("", macId))

        Dim masterDevice As DTO.MasterDevice
        Try
            masterDevice = serviceClient.GetMasterInfoByMacId(macId)
        Catch ex As MasterNotFoundException
            Log.Debug(Translate._P("", macId))
            newDevice = True
            masterDevice = New DTO.MasterDevice()
            masterDevice.MacId = macId
            masterDevice.Name = serviceClient.GetNewMasterName(config.DeviceType, "", "")
            masterDevice.ReplacementOrdered = False
        End Try

        ' Type, channel and firmware always come from the device and overwrite any stored values.
        masterDevice.DeviceType = config.DeviceType
        masterDevice.ChannelNo = config.ChannelNo
        masterDevice.FWRevision = config.FirmwareRevision
        ' Ethernet settings are read only for gateway devices; all other types get empty network
        ' values. Hostname is written only in that branch, so for a gateway it keeps the value
        ' returned by the service.
        If config.DeviceType = DeviceTypeEnum.GATEWAY Then
            Log.Debug("Ethernet-Konfiguraiton auslesen")
            ethConfig = connectorClient.ReadEthernetConfig(macId)
        End If

        If Not (ethConfig Is Nothing) Then
            masterDevice.UseDHCP = ethConfig.UseDHCP
            masterDevice.IPAddress = ethConfig.IPAddress
            masterDevice.TcpPort = ethConfig.TcpPort
            masterDevice.ConnectPW = ethConfig.ConnectPW
        Else
            masterDevice.UseDHCP = False
            masterDevice.IPAddress = ""
            masterDevice.Hostname = ""
            masterDevice.TcpPort = 0
            masterDevice.ConnectPW = ""
        End If

        Log.Debug("Neue Konfiguration im Service schreiben")
        serviceClient.SaveMasterDevice(masterDevice, newDevice)
    End Sub

    ''' <summary>
    ''' Polls every 250 ms and returns only after the device has been seen without interruption for
    ''' mWaitForDeviceRequiredTime; for example, 1000 ms needs four consecutive successful polls.
    ''' Any miss resets the counter, there is no time limit of its own, and a required time of zero
    ''' or less returns without polling.
    ''' </summary>
    Public Sub SilentWaitForDeviceConnect(connectorClient As ClientBase, macId As String)
        Dim nConnectedTime As Integer = 0
        Dim nCheckInterval As Integer = 250

        While (nConnectedTime < mWaitForDeviceRequiredTime)
            Threading.Thread.Sleep(nCheckInterval)

            Dim connectedMasters As List(Of USB.MasterConfig) = connectorClient.GetConnectedMasters()
            If (connectedMasters.Where(Function(qItem) qItem.MacId = macId).Count() > 0) Then
                ' Gerät ist angeschlossen
                nConnectedTime += nCheckInterval
            Else
                ' Anschluss unterbrochen, Counter wieder auf 0
                nConnectedTime = 0
            End If
        End While
    End Sub

    ''' <summary>
    ''' Opens a connector client only for this call and closes it in Finally, whether the read
    ''' returns a value, Nothing or an exception.
    ''' </summary>
    Private Function ReadEthernetConfigInternal(macId As String) As USB.EthernetConfig
        Dim client As Connector.ClientBase = Nothing

        Try
            client = New Connector.ClientBase(Configuration.Language, New Service.ServiceExceptionHandler(Translate._T("Connector-Dienst")))
            Return ReadEthernetConfigInternal(client, macId)
        Finally
            If (client IsNot Nothing) Then
                client.Close()
                client = Nothing
            End If
        End Try
    End Function
    ''' <summary>
    ''' Retries while the user answers Retry; Cancel returns Nothing, and exceptions other than
    ''' MasterNotFoundException are not caught and leave the loop.
    ''' </summary>
    Private Function ReadEthernetConfigInternal(connectorClient As Connector.ClientBase, macId As String) As USB.EthernetConfig
        While (True)
            Try
                Return connectorClient.ReadEthernetConfig(macId)
            Catch ex As MasterNotFoundException
                If GlobalFunctions.MsgBox(Translate._T("Bitte schließen Sie den %master% wieder an den PC an, damit die Konfiguration abgeschlossen werden kann."),
                            MessageBoxButtons.RetryCancel, MessageBoxDefaultButton.Button1, MessageBoxIcon.Warning, Me) = Windows.Forms.DialogResult.Cancel Then
                    Log.Warning("ReadEthernetConfigInternal() wurde von Benutzer abgebrochen")
                    Return Nothing
                End If
            End Try
        End While
    End Function
#End Region

    ''' <summary>
    ''' Opens the manual with this form passed to the helper.
    ''' </summary>
    Private Sub link13Manual_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles link13Manual.LinkClicked
        Helper.ManualHelper.OpenManual(Me)
    End Sub
End Class
