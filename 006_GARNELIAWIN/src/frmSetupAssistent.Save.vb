Imports GARNELIA.WIN.USB
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.DTOToolBox
Imports GARNELIA.WIN.Connector
Imports GARNELIA.WIN.Service

Partial Public Class frmSetupAssistent
    Inherits System.Windows.Forms.Form

#Region "Fields"

#End Region 'Fields

#Region "Methods"

    ''' <summary>
    ''' Pushes the control settings chosen on the wizard pages to the connected slave selected
    ''' during the scan. The choices are read from the form first, then the slave is found by its
    ''' MacId among the connected slaves, and its Control block is written back. Returns False if
    ''' the user cancels, the slave is missing or the write fails. Returns True only after
    ''' WriteSlaveConfig succeeds.
    ''' </summary>
    Private Function SaveControlConfig() As Boolean

        ' The scanned slave is held in the Tag of the scan status box. It is matched below only by
        ' its sMacId.
        Dim aDevice = CType(txtSlaveScanStatus.Tag, DeviceComboEntry)

        Dim aSwitchExtern = opt11SwitchExternOn.Checked
        ' Each power-on combo is converted separately into the value for its own tier: combo 1
        ' feeds PowerOnTier1, and so on up to tier 4.
        Dim aPowerOnState1 = GetPowerOnComboState(cbo10PowerOnState1)
        Dim aPowerOnState2 = GetPowerOnComboState(cbo10PowerOnState2)
        Dim aPowerOnState3 = GetPowerOnComboState(cbo10PowerOnState3)
        Dim aPowerOnState4 = GetPowerOnComboState(cbo10PowerOnState4)

        ' The external-switch option needs an explicit Yes. The dialog defaults to Button2, so
        ' pressing Enter declines, and any answer other than Yes aborts before the connector
        ' client is created.
        If aSwitchExtern Then
            Dim _strMessage As String = Translate._T("Achtung: Mit dieser Option werden die Anschlussklemmen 2 bis 5 als Ausgang konfiguriert. Bitte beachten Sie, dass dies bei unsachgemäßer Verwendung zu einem Kurzschluss führen kann." & vbCrLf & vbCrLf & "Wollen Sie die Konfiguration dennoch durchführen?")
            Dim _eMsgBoxResult = GlobalFunctions.MsgBox(_strMessage, MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2, MessageBoxIcon.Exclamation, Me)

            If _eMsgBoxResult <> Windows.Forms.DialogResult.Yes Then Return False
        End If

        ' The client is closed in the Finally block, so every early Return inside the Try still
        ' releases the connection.
        Dim aClient As New ClientBase(Configuration.Language, New ServiceExceptionHandler(Translate._T("Connector-Dienst")))
        Try
            ' SingleOrDefault gives Nothing when no connected slave has this MacId. It throws if
            ' more than one does, and that exception is not caught here.
            Dim _aSlave = aClient.GetConnectedSlaves().Where(Function(d) (d.MacId = aDevice.sMacId)).SingleOrDefault()

            If (_aSlave Is Nothing) Then

                Dim _strMessage As String = Translate._T("Bitte schließen Sie den %slave% wieder an den PC an, damit die Konfiguration abgeschlossen werden kann.")
                GlobalFunctions.MsgBox(_strMessage, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)

                Return False
            End If

            ' Only the switch mode and the four power-on tiers are changed. Every other part of
            ' the slave object is written back as it was read from the device.
            _aSlave.Control.SwitchExtern = aSwitchExtern

            _aSlave.Control.PowerOnTier1 = aPowerOnState1
            _aSlave.Control.PowerOnTier2 = aPowerOnState2
            _aSlave.Control.PowerOnTier3 = aPowerOnState3
            _aSlave.Control.PowerOnTier4 = aPowerOnState4

            Try
                ' A UserMessageException carries a message ready for the user. It is shown as it
                ' is and turns into a False result. Other exceptions pass through after the
                ' Finally block closes the client.
                aClient.WriteSlaveConfig(_aSlave)
            Catch _ex As UserMessageException
                GlobalFunctions.MsgBox(_ex.Message, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
                Return False
            End Try

        Finally
            aClient.Close()
            aClient = Nothing
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Decides whether the master assigned to a slave needs newer firmware for that slave's device
    ''' type. Returns False when no update is needed or when the slave or master cannot be looked
    ''' up. Returns True after telling the user and switching the wizard to the master scan page, so
    ''' the caller must stop its own page flow.
    ''' </summary>
    Private Function DoMasterUpdateIfRequired(ByVal sSlaveMacId As String) As Boolean

        Dim aSlaveConfig As SlaveInfo

        Try
            aSlaveConfig = gService.GetSlaveConfigByMacId(sSlaveMacId)
        Catch ex As MasterNotFoundException
            Return False
        End Try

        Dim aMaster As DTO.MasterDevice

        Try
            aMaster = gService.GetMasterInfoById(aSlaveConfig.MasterId)
        Catch ex As MasterNotFoundException
            Return False
        End Try

        ' Firmware minimums by type: a plain Slave never needs an update, a PerformanceSlave needs
        ' revision 2 or higher, and a SlaveWinControl needs revision 3 or higher. Example: a
        ' PerformanceSlave on a master with revision 1 fails the first two tests and reaches the
        ' prompt. Any other device type always reaches the prompt.
        Dim aDeviceType = CType(aSlaveConfig.DeviceType, DeviceTypeEnum)
        Dim aFWRevision = aMaster.FWRevision

        If aDeviceType = DeviceTypeEnum.Slave Then
            Return False
        ElseIf aDeviceType = DeviceTypeEnum.PerformanceSlave And aFWRevision >= 2US Then
            Return False
        ElseIf aDeviceType = DeviceTypeEnum.SlaveWinControl And aFWRevision >= 3US Then
            Return False
        End If

        Dim _strMessage As String

        ' The master's display name is passed as the argument for the %1 placeholder in the
        ' translated text.
        _strMessage = Translate._T("Der %master% '%1' hat nicht die aktuelle Firmware. Bitte schließen Sie den %master% jetzt an, um ein Firmware Update durchzuführen." & vbCrLf & vbCrLf & "Wenn Sie den %master% nicht updaten, können die Funktionen des %performanceslave% oder %slavecontrol% nicht genutzt werden.", aMaster.Name)
        GlobalFunctions.MsgBox(_strMessage, MsgBoxStyle.Information, gsAppTitle)

        ' The wizard is redirected here, so a True result means navigation has already happened.
        LoadWizardPage(WizardPage.config2ScanMaster)
        Return True

    End Function

    ''' <summary>
    ''' Transfers a stored master's identity to a replacement device. The user picks the stored
    ''' master, exactly one master must be connected and must pass the MacId test, and then the
    ''' stored MacId and channel are written onto the device. Returns the connected master's config,
    ''' with its MacId updated, or Nothing after any rejection.
    ''' </summary>
    Private Function SavePage9ReplacementMaster() As USB.MasterConfig

        ' Index 0 of the combo counts as no selection. Real master names start at index 1.
        If cbo9Master.SelectedIndex = 0 Then
            Dim _strMessage = Translate._T("Sie müssen einen %master% auswählen.")
            GlobalFunctions.MsgBox(_strMessage, MsgBoxStyle.Exclamation, gsAppTitle)
            cbo9Master.Focus()
            Return Nothing
        Else

            Dim aMasterForQuery As DTO.MasterDevice

            Try
                aMasterForQuery = gService.GetMasterInfoByName(CStr(cbo9Master.SelectedItem))
            Catch ex As MasterNotFoundException
                Dim _strMessage = Translate._T("Fehler: Der %master% wurde in der Datenbank nicht gefunden!")
                GlobalFunctions.MsgBox(_strMessage, MsgBoxStyle.Critical, gsAppTitle)
                Return Nothing
            End Try

            Dim aClient = New ClientBase(Configuration.Language, New ServiceExceptionHandler(Translate._T("Connector-Dienst")))
            Dim mastList As List(Of USB.MasterConfig) = aClient.GetConnectedMasters()

            ' The three checks stop before any device write. A missing device and a device that
            ' fails the MacId test get the same reconnect message. More than one connected master
            ' gets a separate message.
            If mastList.Count = 0 Then
                Dim _strMessage = Translate._T("Achtung: Bitte schließen Sie das Austauschgerät wieder an, um die Konfiguration abzuschließen.")
                GlobalFunctions.MsgBox(_strMessage, MsgBoxStyle.Exclamation, gsAppTitle)
                Return Nothing
            ElseIf mastList.Count > 1 Then
                Dim _strMessage = Translate._T("Achtung: Es sind meherere %masters% angeschlossen." & vbCrLf & "Bitte schließen Sie nur das Austauschgerät an, um die Konfiguration abzuschließen.")
                GlobalFunctions.MsgBox(_strMessage, MsgBoxStyle.Exclamation, gsAppTitle)
                Return Nothing
            ElseIf mastList.Item(0).MacId <> "FFFFFF" Then
                Dim _strMessage = Translate._T("Achtung: Bitte schließen Sie das Austauschgerät wieder an, um die Konfiguration abzuschließen.")
                GlobalFunctions.MsgBox(_strMessage, MsgBoxStyle.Exclamation, gsAppTitle)
                Return Nothing
            End If

            Dim aMaster As USB.MasterConfig = mastList.Item(0)

            ' The factory options carry the stored record's MacId and channel. The call is
            ' addressed by the device's current MacId, because the device does not have the new
            ' one yet.
            Dim aWriteFactory2 = New MasterFactoryConfig2Options()
            aWriteFactory2.MacId = aMasterForQuery.MacId
            aWriteFactory2.ChannelNo = CByte(aMasterForQuery.ChannelNo)

            Try
                aClient.WriteMasterConfig(aMaster.MacId, aWriteFactory2)
                ' The returned config is brought in line with the MacId just written, so callers
                ' see the device under its new identity.
                aMaster.MacId = aWriteFactory2.MacId
            Catch ex As MasterNotFoundException
                Dim _strMessage = Translate._T("Achtung: Bitte schließen Sie das Austauschgerät wieder an, um die Konfiguration abzuschließen.")
                GlobalFunctions.MsgBox(_strMessage, MsgBoxStyle.Exclamation, gsAppTitle)
                Return Nothing
            End Try

            ' The stored record takes its firmware revision and device type from the physical
            ' replacement. It is saved with insert set to False, so the existing row is updated.
            aMasterForQuery.FWRevision = aMaster.FirmwareRevision
            aMasterForQuery.ReplacementOrdered = False 'Bestellung wurde durchgeführt (abgeschlossen) 
            aMasterForQuery.DeviceType = aMaster.DeviceType
            gService.SaveMasterDevice(aMasterForQuery, False)

            ' The device is reconnected by serial number, which does not change. The MacId was
            ' just rewritten.
            aClient.ReconnectMaster(aMaster.SerialNo)
            aClient.Close()

            Return aMaster

        End If

    End Function

    ''' <summary>
    ''' Assigns the scanned slave to the master chosen in the combo, both in the database through
    ''' SlaveConfig and on the device. It writes the master's MacId and channel into the slave's
    ''' radio settings. A max-slave warning for that master runs only after a successful device
    ''' write.
    ''' </summary>
    Private Function SaveSlaveConfig() As Boolean

        Dim aDevice = CType(txtSlaveScanStatus.Tag, DeviceComboEntry)
        Dim aMasterInfo As DTO.MasterDevice

        If cboMasterForSlave.SelectedIndex = 0 Then
            'kein Zielmaster ausgewählt
            Dim _strMessage = Translate._T("Sie müssen einen %master% für die Zuordnung auswählen.")
            GlobalFunctions.MsgBox(_strMessage, MsgBoxStyle.Exclamation, gsAppTitle)
            cboMasterForSlave.Focus()
            Return False
        Else

            Try
                aMasterInfo = gService.GetMasterInfoByName(CStr(cboMasterForSlave.SelectedItem))
            Catch ex As MasterNotFoundException
                Dim _strMessage = Translate._T("Fehler: Der %master% wurde in der Datenbank nicht gefunden!")
                GlobalFunctions.MsgBox(_strMessage, MsgBoxStyle.Critical, gsAppTitle)
                Return False
            End Try

            Dim aClient As New ClientBase(Configuration.Language, New ServiceExceptionHandler(Translate._T("Connector-Dienst")))
            Try
                Dim _aSlave = aClient.GetConnectedSlaves().Where(Function(d) (d.MacId = aDevice.sMacId)).SingleOrDefault()

                If (_aSlave Is Nothing) Then
                    Dim _strMessage = Translate._T("Bitte schließen Sie den %slave% wieder an den PC an, damit die Konfiguration abgeschlossen werden kann.")
                    GlobalFunctions.MsgBox(_strMessage, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)

                    Return False
                End If

                ' MasterId is set before SaveConfig runs, so the value is in place when that call
                ' executes. If SaveConfig returns False, nothing is written to the device.
                SlaveConfig.MasterId = aMasterInfo.Id

                If Not SlaveConfig.SaveConfig() Then
                    Return False
                End If

                _aSlave.Radio.MasterMacId = aMasterInfo.MacId
                _aSlave.Radio.ChannelNumber = CByte(aMasterInfo.ChannelNo)

                ' The counter tier is copied only for counter slaves. For other slaves the Counter
                ' block is left as it was read.
                If SlaveConfig.CounterSlave Then
                    _aSlave.Counter.CounterTier = SlaveConfig.GetCounterTier()
                End If

                Try
                    aClient.WriteSlaveConfig(_aSlave)
                Catch _ex As UserMessageException
                    GlobalFunctions.MsgBox(_ex.Message, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
                    Return False
                End Try

                UtilOld.CheckAndShowMaxSlaveWarning(SlaveConfig.MasterId)
            Finally
                aClient.Close()
                aClient = Nothing
            End Try

            Return True
        End If

    End Function

    ''' <summary>
    ''' Registers the scanned master or updates its record. It enforces a unique, non-empty name,
    ''' asks for confirmation when the selected channel differs from the device's channel, and saves
    ''' the record with the device's firmware revision. It writes the new channel to the device only
    ''' when the channel changed, then reconnects the device.
    ''' </summary>
    Private Function SaveMasterConfig() As Boolean

        Dim aDevice = CType(txtMasterScanStatus.Tag, DeviceComboEntry)
        Dim aMasterInfo As DTO.MasterDevice = Nothing

        Dim bUpdateMasterChannel As Boolean = False

        If txtMasterName.Text = "" Then
            Dim _strMessage As String = Translate._T("Bitte geben Sie einen Namen für diesen %master% ein.")
            GlobalFunctions.MsgBox(_strMessage, MsgBoxStyle.Exclamation, gsAppTitle)
            txtMasterName.Focus()
            Return False
        End If

        ' A name lookup that succeeds for another MacId is a conflict. A lookup that finds the
        ' same MacId means the device keeps its own name. MasterNotFoundException means the name
        ' is free.
        Try
            'verhindern, dass zwei Geräte mit gleichem Namen registriert werde
            Dim aCheckMaster = gService.GetMasterInfoByName(txtMasterName.Text)

            If aCheckMaster.MacId <> aDevice.sMacId Then
                Dim _strMessage As String = Translate._T("Der eingegebene %master% Name wird bereits für ein anderen %master% verwendet.")
                GlobalFunctions.MsgBox(_strMessage, MsgBoxStyle.Exclamation, gsAppTitle)
                txtMasterName.Focus()
                Return False
            End If
        Catch ex As MasterNotFoundException
            'Kein Master in der Datenbank gefunden...
        End Try

        ' When no record exists, aMasterInfo stays Nothing. That later selects an insert instead
        ' of an update.
        Try
            aMasterInfo = gService.GetMasterInfoByMacId(aDevice.sMacId)
        Catch ex As MasterNotFoundException
            ' It's an  Error when no Master found
        End Try

        ' The combo is zero-based, so index 0 is passed as 1 to HRToChannel before the result is
        ' compared with the device's channel.
        Dim aMasterChannelNo = HRToChannel(CByte(cboMasterChannel.SelectedIndex + 1))

        If aDevice.nChannelNo <> aMasterChannelNo Then

            Dim _strMasterNames As String = ""

            If aMasterInfo IsNot Nothing Then
                ' Builds a comma-separated list of slaves already assigned to this master, for
                ' example "A, B" for two slaves named A and B. The list stays empty for a master
                ' that is not yet in the database.
                For Each _slave As SlaveInfo In gService.GetAllSlavesConfig(DeviceTypeFilter.Slave).Where(Function(s) s.MasterId = aMasterInfo.Id)

                    If _strMasterNames <> "" Then
                        _strMasterNames += Translate._C(", ")
                    End If

                    _strMasterNames += _slave.Name
                Next
            End If

            If _strMasterNames <> "" Then _strMasterNames = vbCrLf + Translate._T("", _strMasterNames)

            Dim _strMessage = Translate._T("", _strMasterNames)

            If GlobalFunctions.MsgBox(_strMessage, MsgBoxStyle.Question + MsgBoxStyle.YesNo, gsAppTitle) = MsgBoxResult.No Then
                Return False
            End If

            ' The new channel is stored on the scan entry first. The record below and the factory
            ' write both take it from there.
            aDevice.nChannelNo = CByte(aMasterChannelNo)
            bUpdateMasterChannel = True
        End If

        Dim aClient As New ClientBase(Configuration.Language, New ServiceExceptionHandler(Translate._T("Connector-Dienst")))
        Try
            Try
                ' The firmware revision is read from the device itself. This call also raises
                ' MasterNotFoundException when the device is gone, which the inner Catch turns
                ' into a reconnect prompt.
                aDevice.nFirmwareRevision = aClient.ReadMasterConfig(aDevice.sMacId).FirmwareRevision

                Dim aInsert = aMasterInfo Is Nothing

                If aMasterInfo Is Nothing Then
                    aMasterInfo = New DTO.MasterDevice
                    aMasterInfo.ConnectPW = ""
                    'Wenn wir einen Ethenet-Master anlegen, dann auch Default-Eth-Info eintragen
                    If aDevice.nDeviceType = DeviceTypeEnum.GATEWAY Then
                        Dim aConfig = aClient.ReadEthernetConfig(aDevice.sMacId)
                        aMasterInfo.UseDHCP = aConfig.UseDHCP
                        aMasterInfo.IPAddress = aConfig.IPAddress.ToString
                        aMasterInfo.Hostname = ""
                        aMasterInfo.TcpPort = aConfig.TcpPort
                    End If
                End If

                aMasterInfo.MacId = aDevice.sMacId
                aDevice.sName = txtMasterName.Text
                aMasterInfo.Name = aDevice.sName
                aMasterInfo.DeviceType = aDevice.nDeviceType
                aMasterInfo.ChannelNo = CShort(aDevice.nChannelNo)
                aMasterInfo.ReplacementOrdered = False
                aMasterInfo.FWRevision = aDevice.nFirmwareRevision

                ' aInsert was captured before aMasterInfo could be created above, so it still
                ' tells insert apart from update.
                gService.SaveMasterDevice(aMasterInfo, aInsert)

                If (bUpdateMasterChannel) Then
                    Dim aWriteFactory2 = New MasterFactoryConfig2Options()
                    aWriteFactory2.MacId = aDevice.sMacId
                    aWriteFactory2.ChannelNo = aDevice.nChannelNo

                    aClient.WriteMasterConfig(aDevice.sMacId, aWriteFactory2)
                End If

                aClient.ReconnectMaster(aDevice.sSerialNo)
            Catch ex As MasterNotFoundException
                Dim _strMessage = Translate._T("Bitte schließen Sie den %master% wieder an den PC an, damit die Konfiguration abgeschlossen werden kann.")
                GlobalFunctions.MsgBox(_strMessage, MsgBoxStyle.Exclamation, gsAppTitle)
                Return False
            End Try

        Finally
            aClient.Close()
            aClient = Nothing
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Applies the DHCP or static addressing chosen on the form to the master's Ethernet config. It
    ''' makes sure the device's connection password matches the stored one, writes the config and
    ''' reconnects the device, then copies the network values into the database record.
    ''' </summary>
    Private Function SaveEthernetConfig1() As Boolean

        Dim aDevice = CType(txtMasterScanStatus.Tag, DeviceComboEntry)
        Dim aMaster = gService.GetMasterInfoByMacId(aDevice.sMacId)

        ' This check runs before the Try, so the exception goes to the caller instead of producing
        ' the reconnect message.
        If (aMaster Is Nothing) Then Throw New MasterNotFoundException
        Dim _strConnectPW As String = gService.GetEthernetMasterConnectPW(aMaster.MacId)

        'Daten lesen
        Dim aClient As New ClientBase(Configuration.Language, New ServiceExceptionHandler(Translate._T("Connector-Dienst")))

        Try
            Dim aConfig = aClient.ReadEthernetConfig(aDevice.sMacId)
            Dim bUseDHCP = opt13UseDHCP.Checked

            ' The four address fields are checked in a fixed order: IP, netmask, gateway, DNS. The
            ' first invalid field gets focus and ends the save, so nothing is written to the
            ' device.
            If Not bUseDHCP Then
                If Not txt13IPAddress.IsValid(IPEdit.IPCheckMode.ClientIP) Then
                    Dim _strMessage = Translate._T("Die angegebene IP-Adresse ist nicht gültig." & vbCrLf & vbCrLf & "Bitte geben Sie die IP-Adresse für den %ethernetmaster% ein.")
                    GlobalFunctions.MsgBox(_strMessage, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
                    txt13IPAddress.Focus()
                    Return False
                End If

                If Not txt13Netmask.IsValid(IPEdit.IPCheckMode.Netmask) Then
                    Dim _strMessage = Translate._T("Die angegebene Subnetzmaske ist nicht gültig." & vbCrLf & vbCrLf & "Bitte geben Sie die Subnetzmaske für den %ethernetmaster% ein.")
                    GlobalFunctions.MsgBox(_strMessage, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
                    txt13Netmask.Focus()
                    Return False
                End If

                If Not txt13Gateway.IsValid(IPEdit.IPCheckMode.Gateway) Then
                    Dim _strMessage = Translate._T("Das angegebene Standardgateway ist nicht gültig." & vbCrLf & vbCrLf & "Bitte geben Sie das Standardgateway oder '0.0.0.0' für den %ethernetmaster% ein.")
                    GlobalFunctions.MsgBox(_strMessage, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
                    txt13Gateway.Focus()
                    Return False
                End If

                If Not txt13DNSServer.IsValid(IPEdit.IPCheckMode.DNSServer) Then
                    Dim _strMessage = Translate._T("Der angegebene DNS-Server ist nicht gültig." & vbCrLf & vbCrLf & "Bitte geben Sie den DNS-Server oder '0.0.0.0' für den %ethernetmaster% ein.")
                    GlobalFunctions.MsgBox(_strMessage, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
                    txt13DNSServer.Focus()
                    Return False
                End If

                aConfig.UseDHCP = False
                aConfig.IPAddress = txt13IPAddress.GetIPAddress().ToString()
                aConfig.Netmask = txt13Netmask.GetIPAddress().ToString()
                aConfig.Gateway = txt13Gateway.GetIPAddress().ToString()
                aConfig.DNS = txt13DNSServer.GetIPAddress().ToString()
            Else
                aConfig.UseDHCP = True
                aConfig.IPAddress = Translate._C("0.0.0.0")
                aConfig.Netmask = Translate._C("255.255.255.0")
                aConfig.Gateway = Translate._C("0.0.0.0")
                aConfig.DNS = Translate._C("0.0.0.0")
            End If

            ' A new password is generated only when the device has none or its password differs
            ' from the stored one, ignoring case. mConnectPWGenerated records that this happened.
            ' The new value also goes into the record saved below.
            If aConfig.ConnectPW Is Nothing Or Not String.Equals(aConfig.ConnectPW, _strConnectPW, StringComparison.InvariantCultureIgnoreCase) Then
                'Generiere PW nur bei fehlerhaftem PW - um die PW bei der Nachinstallation wiederzufinden
                aConfig.ConnectPW = DTOToolBox.MasterDevice.GenerateMasterPW()

                aMaster.ConnectPW = aConfig.ConnectPW
                mConnectPWGenerated = True
            End If

            aClient.WriteEthernetConfig(aDevice.sMacId, aConfig)
            aClient.ReconnectMaster(aDevice.sSerialNo)

            aMaster.UseDHCP = aConfig.UseDHCP
            ' Under DHCP the stored IP is cleared, because the address the device will get is not
            ' known here.
            If aMaster.UseDHCP Then
                aMaster.IPAddress = "" 'Ist unbekannt, der PC, der die Config gerade durchführt hat selbst auch eine pysikalische IP ...
            Else
                aMaster.IPAddress = aConfig.IPAddress
            End If

            If aMaster.IPAddress = aMaster.Hostname Then
                aMaster.Hostname = ""
            End If
            aMaster.TcpPort = aConfig.TcpPort

            gService.SaveMasterDevice(aMaster, False)

        Catch ex As MasterNotFoundException
            Dim _strMessage = Translate._T("Bitte schließen Sie den %master% wieder an den PC an, damit die Konfiguration abgeschlossen werden kann.")
            GlobalFunctions.MsgBox(_strMessage, MsgBoxStyle.Exclamation, gsAppTitle)
            Return False
        Finally
            If aClient IsNot Nothing Then
                aClient.Close()
                aClient = Nothing
            End If
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Writes the TCP port from the form into the device's Ethernet config and reconnects the
    ''' device. Only after the device steps succeed does it store the entered host text and the port
    ''' in the database record.
    ''' </summary>
    Private Function SaveEthernetConfig2() As Boolean

        Dim aDevice = CType(txtMasterScanStatus.Tag, DeviceComboEntry)
        Dim aClient As ClientBase = Nothing

        Dim aMaster = gService.GetMasterInfoByMacId(aDevice.sMacId)
        If (aMaster Is Nothing) Then Throw New MasterNotFoundException

        Dim aConfig As USB.EthernetConfig

        Try
            aClient = New ClientBase(Configuration.Language, New ServiceExceptionHandler(Translate._T("Connector-Dienst")))

            'Read Setups
            aConfig = aClient.ReadEthernetConfig(aDevice.sMacId)
            ' CInt converts the editor's value. A value that cannot be converted throws before
            ' anything is written.
            aConfig.TcpPort = CInt(txt14Port.EditValue)

            aClient.WriteEthernetConfig(aDevice.sMacId, aConfig)
            aClient.ReconnectMaster(aDevice.sSerialNo)
        Catch ex As MasterNotFoundException
            Dim _strMessage = Translate._T("Bitte schließen Sie den %master% wieder an den PC an, damit die Konfiguration abgeschlossen werden kann.")
            GlobalFunctions.MsgBox(_strMessage, MsgBoxStyle.Exclamation, gsAppTitle)
            Return False
        Finally
            If aClient IsNot Nothing Then
                aClient.Close()
                aClient = Nothing
            End If
        End Try

        ' The host text is saved as the hostname unless it equals the stored IP address, in which
        ' case the hostname is cleared.
        aMaster.Hostname = txt14IP.Text
        If aMaster.IPAddress = aMaster.Hostname Then
            aMaster.Hostname = ""
        End If
        ' The port stored in the database is the one that was written to the device.
        aMaster.TcpPort = aConfig.TcpPort

        gService.SaveMasterDevice(aMaster, False)

        Return True
    End Function 'SaveEthernetConfig2

#End Region 'Methods

End Class
