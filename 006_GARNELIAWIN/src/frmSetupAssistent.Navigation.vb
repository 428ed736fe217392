' Drives the setup wizard's page flow. Each public entry point sets the configuration mode, may
' pre-scan for master or slave devices, and then shows the form modally. The Next handler finds
' the first visible panel and chooses the next wizard page from the mode, the result of that
' page's save routine, and the device entry stored in the Tag of the scan status text boxes.
' Ethernet gateway masters are handed to WaitForDeviceConnect with a target page instead of
' loading that page directly. Switching from a USB master to an Ethernet master checks both
' devices and then hands the work to a background worker.
Imports GARNELIA.WIN.USB
Imports GARNELIA.WIN.Connector
Imports GARNELIA.WIN.Client
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.LED
Imports GARNELIA.WIN.Common
Imports System.Xml.Serialization
Imports System.Threading

Partial Public Class frmSetupAssistent
    Inherits System.Windows.Forms.Form

#Region "Public interface (Call from other modules)"

    ''' <summary>
    ''' Each entry point unloads the module forms and sets mnConfigMode before ShowDialog, because
    ''' the Next handler reads mnConfigMode to choose pages. ShowDialog blocks until the wizard
    ''' closes. Initial configuration runs no device scan up front.
    ''' </summary>
    Public Sub StartInitialConfig(owner As IWin32Window)
        gfMain.UnloadModuleForms()
        mnConfigMode = ConfigMode.InitialConfig
        ShowDialog(owner)
    End Sub

    ''' <summary>
    ''' The master scan runs before ShowDialog, so its result exists before the first page is shown.
    ''' </summary>
    Public Sub StartMasterReplacement(owner As IWin32Window)
        gfMain.UnloadModuleForms()
        mnConfigMode = ConfigMode.MasterReplacement
        ScanMasterDevices(True)
        ShowDialog(owner)
    End Sub

    Public Sub StartMasterConfig(owner As IWin32Window)
        gfMain.UnloadModuleForms()
        mnConfigMode = ConfigMode.MasterConfig
        ScanMasterDevices(True)
        ShowDialog(owner)
    End Sub

    ''' <summary>
    ''' Slave configuration scans for slave devices instead of masters before the dialog opens.
    ''' </summary>
    Public Sub StartSlaveConfig(owner As IWin32Window)
        gfMain.UnloadModuleForms()
        mnConfigMode = ConfigMode.SlaveConfig
        ScanSlaveDevices(True)
        ShowDialog(owner)
    End Sub

#End Region

#Region "Navigation"

    Private Sub grpClose_Click(sender As Object, e As EventArgs) Handles grpClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' The panels are tested in order, and only the first visible one is handled. The Finally block
    ''' restores the default cursor on every path, including Exit Sub, Return and exceptions.
    ''' </summary>
    Private Sub grpNext_Click(sender As Object, e As EventArgs) Handles grpNext.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            If panConfig0PackageSelect.Visible Then
                'save start settings for WINtelligent in case the device is disconnected during scan for Master
                mnConfigMode = ConfigMode.WINtelligent
                ' If the save fails, the user is sent to the master scan page to retry. On
                ' success, a gateway master still needs its Ethernet settings, and any other
                ' master type goes straight to the WINtelligent finish page.
                If SaveWINtelligent() Then
                    'in case the master is connected by usb, the scan was completed and we know the master details
                    'otherwise, if the master is connected by ethernet (static (or DHCP), we reach this point without an active connection
                    Dim Master As DeviceComboEntry = DirectCast(txtMasterScanStatus.Tag, DeviceComboEntry)
                    If Master.nDeviceType = DeviceTypeEnum.GATEWAY Then
                        LoadWizardPage(WizardPage.config13ConfigEthernetMaster1)
                    Else
                        LoadWizardPage(WizardPage.config7WINtelligentFinish)
                    End If
                Else
                    LoadWizardPage(WizardPage.config2ScanMaster)
                End If

            ElseIf panConfig2ScanMaster.Visible Then

                ' In WINtelligent mode the scan page repeats the save and stays put on failure. In
                ' other modes the scanned MAC decides between the replacement flow and normal
                ' master configuration.
                If mnConfigMode = ConfigMode.WINtelligent Then
                    If SaveWINtelligent() Then 'only proceed if successfully set config parameters for WINtelligent
                        Dim Master As DeviceComboEntry = DirectCast(txtMasterScanStatus.Tag, DeviceComboEntry)
                        If Master.nDeviceType = DeviceTypeEnum.GATEWAY Then
                            LoadWizardPage(WizardPage.config13ConfigEthernetMaster1)
                        Else
                            LoadWizardPage(WizardPage.config7WINtelligentFinish)
                        End If
                    End If
                Else
                    Dim MasterPreScan As DeviceComboEntry = DirectCast(txtMasterScanStatus.Tag, DeviceComboEntry)
                    If UtilOld.IsReplacementMaster(MasterPreScan.sMacId) Then
                        LoadWizardPage(WizardPage.config9MasterReplacement)
                    Else
                        LoadWizardPage(WizardPage.config3ConfigMaster)
                    End If
                End If

            ElseIf panConfig3ConfigMaster.Visible Then
                ' The master entry is read before saving so its type can pick the next step. A
                ' failed save keeps the user on this page.
                Dim Master As DeviceComboEntry = DirectCast(txtMasterScanStatus.Tag, DeviceComboEntry)
                If Not SaveMasterConfig() Then 'save settings for master
                    Exit Sub
                End If
                If Master.nDeviceType = DeviceTypeEnum.GATEWAY Then
                    WaitForDeviceConnect(Master.sMacId, WizardPage.config13ConfigEthernetMaster1)
                Else
                    LoadWizardPage(WizardPage.config6Finish)
                End If

            ElseIf panConfig4ScanSlave.Visible Then
                LoadWizardPage(WizardPage.config5ConfigSlave)

            ElseIf panConfig5ConfigSlave.Visible Then
                ' A WinControl slave goes through the power-on and external switch pages first,
                ' and page 11 repeats the remaining steps. Other slaves may trigger a master
                ' update, and when that call returns True the handler stops here.
                Dim Slave As DeviceComboEntry = DirectCast(txtSlaveScanStatus.Tag, DeviceComboEntry)
                If Not SaveSlaveConfig() Then
                    Exit Sub
                End If
                If Slave.nDeviceType = DeviceTypeEnum.SlaveWinControl Then
                    LoadWizardPage(WizardPage.config10SwitchPowerOn)
                Else
                    If DoMasterUpdateIfRequired(Slave.sMacId) Then
                        Exit Sub
                    End If
                    ' Clearing the Tag means a later slave pass starts with no slave selected.
                    txtSlaveScanStatus.Tag = Nothing
                    LoadWizardPage(WizardPage.config6Finish)
                End If

            ElseIf panConfig6Finish.Visible Then
                ' The finish page can loop. A checked master or slave option restarts the matching
                ' scan, so several devices can be set up in one session. Otherwise the wizard
                ' closes.
                If optMasterConfig.Checked Then
                    LoadWizardPage(WizardPage.config2ScanMaster)
                ElseIf optSlaveConfig.Checked Then
                    LoadWizardPage(WizardPage.config4ScanSlave)
                Else
                    Me.Close()
                End If

            ElseIf panConfig7WINtelligentFinish.Visible Then
                Me.Close()

            ElseIf panConfig9MasterReplacement.Visible Then
                ' A Nothing result means the replacement was not saved, and the wizard stays on
                ' this page.
                Dim NewMaster As MasterConfig = SavePage9ReplacementMaster()
                If NewMaster IsNot Nothing Then
                    MsgBox(Translate._T("Das Austauschgerät wurde erfolgreich konfiguriert." & vbNewLine &
                                        "Bitte entsorgen Sie den alten %master%."),
                              vbInformation, gsAppTitle)
                    If NewMaster.DeviceType = DeviceTypeEnum.GATEWAY Then
                        WaitForDeviceConnect(NewMaster.MacId, WizardPage.config13ConfigEthernetMaster1)
                    Else
                        Me.Close()
                    End If
                End If

            ElseIf panConfig10SwitchPowerOn.Visible Then
                LoadWizardPage(WizardPage.config11SwitchExtern)

            ElseIf panConfig11SwitchExtern.Visible Then
                ' This is the end of the WinControl slave path: save the switch settings, run a
                ' possible master update, clear the slave selection, then finish.
                If Not SaveControlConfig() Then
                    Exit Sub
                End If
                Dim Slave As DeviceComboEntry = DirectCast(txtSlaveScanStatus.Tag, DeviceComboEntry)
                If DoMasterUpdateIfRequired(Slave.sMacId) Then
                    Exit Sub
                End If
                txtSlaveScanStatus.Tag = Nothing
                LoadWizardPage(WizardPage.config6Finish)
            ElseIf panConfig13EthernetMaster1.Visible Then
                If Not SaveEthernetConfig1() Then
                    Return
                End If
                ' The advanced option routes through the second Ethernet page, which then picks
                ' the same finish page by mode as the branch below.
                If chk13AdvancedConfig.Checked Then
                    Dim Master As DeviceComboEntry = DirectCast(txtMasterScanStatus.Tag, DeviceComboEntry)
                    WaitForDeviceConnect(Master.sMacId, WizardPage.config14ConfigEthernetMaster2)
                Else
                    If mnConfigMode = ConfigMode.WINtelligent Then
                        Dim Master As DeviceComboEntry = DirectCast(txtMasterScanStatus.Tag, DeviceComboEntry)
                        WaitForDeviceConnect(Master.sMacId, WizardPage.config7WINtelligentFinish)
                    Else
                        Dim Master As DeviceComboEntry = DirectCast(txtMasterScanStatus.Tag, DeviceComboEntry)
                        WaitForDeviceConnect(Master.sMacId, WizardPage.config6Finish)
                    End If
                End If
            ElseIf panConfig14EthernetMaster2.Visible Then
                If Not SaveEthernetConfig2() Then
                    Exit Sub
                End If
                If mnConfigMode = ConfigMode.WINtelligent Then
                    Dim Master As DeviceComboEntry = DirectCast(txtMasterScanStatus.Tag, DeviceComboEntry)
                    WaitForDeviceConnect(Master.sMacId, WizardPage.config7WINtelligentFinish)
                Else
                    Dim Master As DeviceComboEntry = DirectCast(txtMasterScanStatus.Tag, DeviceComboEntry)
                    WaitForDeviceConnect(Master.sMacId, WizardPage.config6Finish)
                End If

            ElseIf panConfig15SwitchUSBEth.Visible Then
                Dim EthMasterCfg As MasterConfig = DirectCast(txt15EthMaster.Tag, MasterConfig)
                ' The switch is refused while slaves are still assigned to the Ethernet master. On
                ' success StartSwitchMasterProcess has already shown the wait page, so nothing is
                ' loaded here.
                If MasterHasSlaves(EthMasterCfg.MacId) Then
                    MsgBox(Translate._T("Für den %ethernetmaster% sind %slaves% konfiguriert!" & vbNewLine & vbNewLine &
                           "Bitte entfernen Sie diese bevor Sie diese Aktion ausführen oder konfigurieren Sie sie auf den auszutauschenden %master%."),
                               MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Warning, Me)
                Else
                    If Not StartSwitchMasterProcess() Then
                        Return
                    End If
                End If

            ElseIf panConfig16SwitchSuccess.Visible Then
                ' After a successful switch the wizard continues with the Ethernet master
                ' settings.
                LoadWizardPage(WizardPage.config13ConfigEthernetMaster1)

            End If
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Returns False after showing a warning when a check fails: the USB tag must hold a CENTRAL
    ''' device, and the Ethernet tag must hold a GATEWAY. It then asks the client which masters are
    ''' connected right now. For example, if the USB master was unplugged after the scan, its MAC
    ''' matches no entry, the count is 0, and the user is asked to reconnect. On success it starts
    ''' bgSwitchMaster and returns True without waiting for the worker.
    ''' </summary>
    Private Function StartSwitchMasterProcess() As Boolean
        Dim CfgOfUsbMasterToConfigure As MasterConfig = DirectCast(txt15UsbMaster.Tag, MasterConfig)
        Dim CfgOfExistingEthMasterToConfigure As MasterConfig = DirectCast(txt15EthMaster.Tag, MasterConfig)
        Dim MasterConfigs As List(Of MasterConfig)
        Dim Connection As ClientBase = Nothing
        Dim Params As New SwitchMasterParams
        Try
            If CfgOfUsbMasterToConfigure Is Nothing OrElse
                CfgOfUsbMasterToConfigure.DeviceType <> DeviceTypeEnum.CENTRAL Then

                MsgBox(Translate._T("Es ist kein %usbmaster% angeschlossen."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Warning, Me)
                Return False

            ElseIf CfgOfExistingEthMasterToConfigure Is Nothing OrElse
                CfgOfExistingEthMasterToConfigure.DeviceType <> DeviceTypeEnum.GATEWAY Then

                MsgBox(Translate._T("Es ist kein %ethernetmaster% angeschlossen."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Warning, Me)
                Return False
            End If

            ' This connection is only used for the presence check, and the Finally block closes it
            ' on every path.
            Connection = New ClientBase(Configuration.Language)
            MasterConfigs = Connection.GetConnectedMasters()
            ' Both MACs are checked against the same list, so the Ethernet master is only checked
            ' once the USB master has been found.
            If (From MasterConfig In MasterConfigs Where _
                MasterConfig.MacId = CfgOfUsbMasterToConfigure.MacId).Count = 0 Then

                MsgBox(Translate._T("Der %1 ist nicht mehr angeschlossen, bitte verbinden Sie das Gerät erneut und wiederholen Sie den Suchvorgang." _
                                    , Translate._T("%usbmaster%")),
                                       MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Warning, Me)
                Return False

            ElseIf (From MasterConfig In MasterConfigs Where _
                MasterConfig.MacId = CfgOfExistingEthMasterToConfigure.MacId).Count = 0 Then

                MsgBox(Translate._T("Der %1 ist nicht mehr angeschlossen, bitte verbinden Sie das Gerät erneut und wiederholen Sie den Suchvorgang." _
                                    , Translate._T("%ethernetmaster%")),
                                       MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Warning, Me)
                Return False
            End If

            Params.MacId1 = CfgOfUsbMasterToConfigure.MacId
            Params.MacId2 = CfgOfExistingEthMasterToConfigure.MacId

            ' The wait page is loaded before the worker starts, so it is already visible while the
            ' switch runs.
            LoadWizardPage(WizardPage.config12WaitReconnect)
            bgSwitchMaster.RunWorkerAsync(Params)

        Finally

            If Connection IsNot Nothing Then
                Connection.Close()
                Connection = Nothing
            End If

        End Try

        Return True
    End Function

    ''' <summary>
    ''' Looks up the master's database Id by MAC address. It then checks whether any configuration
    ''' returned for the Slave device filter has IdAsignedMaster equal to that Id. The Using block
    ''' disposes the service client even if a lookup throws.
    ''' </summary>
    Private Function MasterHasSlaves(macId As String) As Boolean
        Dim DbId As Integer
        Using conn As WinServiceClient = New WinServiceClient(Configuration.Language)
            DbId = conn.GetMasterInfoByMacId(macId).Id
            Return (From c In conn.GetAllSlavesConfig(DeviceTypeFilter.Slave) _
                Where c.IdAsignedMaster = DbId).Any()
        End Using
    End Function

#End Region

#Region "PowerOn-State ComboBoxes"

    ''' <summary>
    ''' Compares the selected item by reference with the shared On and Blink items. Any other item,
    ''' including no selection, maps to Off.
    ''' </summary>
    Private Function GetPowerOnComboState(combo As ComboBox) As SlaveTierState
        If combo.SelectedItem Is mPowerOnStateOn Then
            Return SlaveTierState.On
        ElseIf combo.SelectedItem Is mPowerOnStateBlink Then
            Return SlaveTierState.Blink
        Else
            Return SlaveTierState.Off
        End If
    End Function

#End Region

End Class
