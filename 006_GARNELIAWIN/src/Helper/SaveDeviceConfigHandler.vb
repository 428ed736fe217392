Imports System.Data
Imports System.Data.Common
Imports GARNELIA.WIN.DTOToolBox

Namespace Helper

    Public NotInheritable Class SaveDeviceConfigHandler
        Private Sub New()
        End Sub

        Public Shared Sub SaveDeviceConfig(slaveInfo As SaveDeviceInfo, viewId As Integer)
            Dim SlaveId As Integer
            Dim IsControl As Boolean
            Dim daSlave As DbDataAdapter
            Dim dtSlave As New DataTable
            Dim drSlave As DataRow
            Dim IsNewSlave As Boolean

            SlaveId = 0
            IsControl = SlaveConfig.GetCanControlDefault(slaveInfo.DeviceType)

            ' Save general device config
            daSlave = gDB.GetDataAdapter(_C("SELECT * FROM [slaveDevice] WHERE [macId]=?"), slaveInfo.MacId)
            gDB.FillDataTable(daSlave, dtSlave)
            If dtSlave.Rows.Count > 0 Then
                ' Device already exists; store ID
                drSlave = dtSlave.Rows(0)
                SlaveId = CInt(drSlave(_C("id")))
                IsNewSlave = False
            Else
                drSlave = dtSlave.NewRow
                dtSlave.Rows.Add(drSlave)
                IsNewSlave = True
            End If
            drSlave(_C("macId")) = slaveInfo.MacId
            drSlave(_C("type")) = slaveInfo.DeviceType
            drSlave(_C("name")) = slaveInfo.Name
            drSlave(_C("masterId")) = slaveInfo.MasterId
            drSlave(_C("fwrevision")) = slaveInfo.FWRevision
            drSlave(_C("productiveOffState")) = slaveInfo.ProductiveOffState
            drSlave(_C("productiveErrorState")) = slaveInfo.ProductiveErrorState
            gDB.UpdateDataTable(daSlave, dtSlave)

            If IsNewSlave Then
                ' For manipulation of tier configs, we now need the new slave Id
                SlaveId = gDB.GetLastInsertId()
            End If

            ' Process tier configs
            AddMissingTierInfos(slaveInfo)

            slaveInfo.TierInfos.ForEach(Sub(ByVal info As SaveDeviceTierInfo)
                                            info.SlaveId = SlaveId
                                            info.IsControl = IsControl
                                        End Sub)
            ' Save normal tiers first
            For Each tierInfo As SaveDeviceTierInfo In (From qItem As SaveDeviceTierInfo In slaveInfo.TierInfos Where Not qItem.IsBlinking Select qItem Order By qItem.TierNo).ToList()
                SaveDeviceTierStateConfig(tierInfo)
            Next
            ' Save blinking tiers last; this is important as a state converted from a blinking state to a non-blinking state may also be saved as blinking.
            For Each tierInfo As SaveDeviceTierInfo In (From qItem As SaveDeviceTierInfo In slaveInfo.TierInfos Where qItem.IsBlinking Select qItem Order By qItem.TierNo).ToList()
                SaveDeviceTierStateConfig(tierInfo)
            Next

            ' Device view settings
            If slaveInfo.DisplayMode.HasValue Then
                gDB.Execute(_C("UPDATE [viewSlaves] SET [displayMode]=? WHERE [slaveId]=? AND [viewId]=?"), slaveInfo.DisplayMode.Value, SlaveId, viewId)
                gfMain.NotifyViewChanged(viewId, -1)
            End If

            ' Reload the slave config
            gService.CacheReloadSlaveConfig(CShort(SlaveId))
            ' Fire SlaveStateChanged event
            gService.FireSlaveStateChangedEvent(CShort(SlaveId))
        End Sub

        ' When working with an incomplete list of tier infos, this method adds missing normal and blinking tiers.
        Private Shared Sub AddMissingTierInfos(slaveInfo As SaveDeviceInfo)
            For i = 1 To 4
                Dim iCopy = i

                If Not slaveInfo.TierInfos.Any(Function(x) x.TierNo = iCopy AndAlso Not x.IsBlinking) Then
                    Dim info As New SaveDeviceTierInfo
                    info.TierNo = i
                    info.TierStateName = ""
                    info.IsBlinking = False
                    slaveInfo.TierInfos.Add(info)
                End If

                If Not slaveInfo.TierInfos.Any(Function(x) x.TierNo = iCopy AndAlso x.IsBlinking) Then
                    Dim info As New SaveDeviceTierInfo
                    info.TierNo = i
                    info.TierStateName = ""
                    info.IsBlinking = True
                    slaveInfo.TierInfos.Add(info)
                End If
            Next
        End Sub

        Private Shared Sub SaveDeviceTierStateConfig(tierInfo As SaveDeviceTierInfo)
            Dim daStateRef As DbDataAdapter
            Dim dtStateRef As New DataTable
            Dim drStateRef As DataRow

            Dim daControl As DbDataAdapter
            Dim dtControl As New DataTable
            Dim drControl As DataRow

            Dim blinkComparison As String
            Dim newStateId As Integer
            Dim stateName As String

            If tierInfo.TierStateName = "" Then
                ' Case 1: The State was deleted in the popup
                ' In both blinking and non-blinking case:
                DeleteDeviceTierStateConfig(tierInfo)
            Else
                ' Case 2: The State was added or changed
                ' Case 2.1: This state may already exist, it is just to be kept. In this case, both state ID and textual state name is the same. Some parts must always be updated for this case, such as "color" or "productive".
                ' Case 2.2: The state needs to be added; both textual state name and state ID do not exist. This also applies if the state has been changed. Note: This also means converting a normal state to a blinking state and vice versa.
                blinkComparison = CStr(IIf(tierInfo.IsBlinking, _C("<>0"), _C("=0")))
                newStateId = 0
                stateName = gDB.GetSqlResult(_C("SELECT [slaveState].[name] FROM [slaveStateRef] INNER JOIN [slaveState] ON [slaveStateRef].[stateId]=[slaveState].[id] WHERE [slaveStateRef].[slaveId]=? AND [slaveStateRef].[pos]=? AND [slaveStateRef].[blink]%1", blinkComparison), "", tierInfo.SlaveId, tierInfo.TierNo)
                If TranslateString(stateName) = tierInfo.TierStateName Then
                    ' State ID and name is the same, skip all steps but update user editable data
                    gDB.Execute(_C("UPDATE [slaveStateRef] SET [color]=?, [productive]=? WHERE [slaveId]=? AND [pos]=? AND [blink]%1", blinkComparison), tierInfo.ColorRGBString, tierInfo.ProductiveStateId, tierInfo.SlaveId, tierInfo.TierNo)
                Else
                    ' State may or may not exist or name has been changed
                    daStateRef = gDB.GetDataAdapter(_C("SELECT * FROM [slaveStateRef] WHERE [slaveId]=? AND [pos]=? AND [blink]%1", blinkComparison), tierInfo.SlaveId, tierInfo.TierNo)
                    daControl = gDB.GetDataAdapter(_C("SELECT * FROM [slaveDeviceTier] WHERE [slaveId]=? AND [pos]=?"), tierInfo.SlaveId, tierInfo.TierNo)

                    Dim dtTmp As DataTable = gDB.GetDataTable(_C("SELECT [id], [name], [defProductive] FROM [slaveState] WHERE [internalState] NOT IN (?, ?)"), CShort(SlaveStateInternalState.ConnectionError), CShort(SlaveStateInternalState.Off))
                    For Each drTmp As DataRow In dtTmp.Rows
                        ' Try to look up state ID and compare names
                        If TranslateString(CStr(drTmp(_C("name")))) = tierInfo.TierStateName Then
                            ' State name found. Contains the State already the user defined name?
                            If gDB.GetSqlResult(_C("SELECT COUNT(*) FROM [slaveStateRef] WHERE [slaveId]=? AND [stateId]=?"), 0, tierInfo.SlaveId, drTmp(_C("id"))) = 0 Then
                                ' No, the State is found but assigned to something else, needs to copy
                                newStateId = CInt(drTmp(_C("id")))
                                Exit For
                            End If
                        End If
                    Next
                    If newStateId = 0 Then
                        ' Different name given, add it to table slaveState
                        Dim daSlaveState As DbDataAdapter = gDB.GetDataAdapter(_C("SELECT * FROM [slaveState] WHERE [id]=0"))
                        Dim dtSlaveState As New DataTable
                        gDB.FillDataTable(daSlaveState, dtSlaveState)
                        Dim drSlaveStateNew As DataRow = dtSlaveState.NewRow
                        dtSlaveState.Rows.Add(drSlaveStateNew)
                        drSlaveStateNew(_C("name")) = tierInfo.TierStateName
                        drSlaveStateNew(_C("defColor")) = tierInfo.ColorRGBString
                        drSlaveStateNew(_C("defProductive")) = 4
                        drSlaveStateNew(_C("internalState")) = SlaveStateInternalState.Normal
                        gDB.UpdateDataTable(daSlaveState, dtSlaveState)
                        newStateId = gDB.GetLastInsertId()
                    End If

                    gDB.FillDataTable(daStateRef, dtStateRef)
                    If dtStateRef.Rows.Count = 0 Then
                        drStateRef = dtStateRef.NewRow
                        dtStateRef.Rows.Add(drStateRef)
                        drStateRef(_C("slaveId")) = tierInfo.SlaveId
                        drStateRef(_C("pos")) = tierInfo.TierNo
                        drStateRef(_C("blink")) = tierInfo.IsBlinking
                    Else
                        drStateRef = dtStateRef.Rows(0)
                        Dim stateId As Integer = CInt(drStateRef(_C("stateId")))
                        If stateId <> 0 AndAlso stateId <> newStateId Then
                            ' Update old slave data at this position to the new ID
                            gDB.Execute(_C("UPDATE [slaveData] SET [channel") & tierInfo.TierNo & _C("]=? WHERE [slaveId]=? AND [channel") & tierInfo.TierNo & _C("]=?"), newStateId, tierInfo.SlaveId, stateId)
                        End If

                    End If

                    drStateRef(_C("stateId")) = newStateId
                    drStateRef(_C("color")) = tierInfo.ColorRGBString
                    drStateRef(_C("productive")) = tierInfo.ProductiveStateId
                    gDB.UpdateDataTable(daStateRef, dtStateRef)

                    ' Set control flag
                    gDB.FillDataTable(daControl, dtControl)
                    If dtControl.Rows.Count = 0 Then
                        drControl = dtControl.NewRow
                        dtControl.Rows.Add(drControl)
                        drControl(_C("slaveId")) = tierInfo.SlaveId
                        drControl(_C("pos")) = tierInfo.TierNo
                        drControl(_C("isControl")) = tierInfo.IsControl
                        gDB.UpdateDataTable(daControl, dtControl)
                    End If
                End If
            End If
        End Sub

        Private Shared Sub DeleteDeviceTierStateConfig(tierInfo As SaveDeviceTierInfo)
            Dim blinkComparison As String

            ' Case 1: The State was deleted in the popup
            ' In both blinking and non-blinking case:
            blinkComparison = CStr(IIf(tierInfo.IsBlinking, _C("<>0"), _C("=0")))
            gDB.Execute(_C("DELETE FROM [slaveStateRef] WHERE [slaveId]=? AND [pos]=? AND [blink]%1", blinkComparison), tierInfo.SlaveId, tierInfo.TierNo)
            gDB.Execute(_C("DELETE FROM [slaveDeviceTier] WHERE [slaveDeviceTier].[slaveId]=? AND [slaveDeviceTier].[pos]=? AND [slaveDeviceTier].[slaveId] NOT IN (SELECT [slaveId] FROM [slaveStateRef] WHERE [slaveStateRef].[slaveId]=? AND [slaveStateRef].[pos]=?)"), tierInfo.SlaveId, tierInfo.TierNo, tierInfo.SlaveId, tierInfo.TierNo)
            If Not tierInfo.IsBlinking Then
                ' Besides: Delete the state from configNotifySlaveState
                gDB.Execute(_C("UPDATE [configNotifySlaveState] SET [notifyStatesTier%1]=? WHERE [slaveId]=?", tierInfo.TierNo), CByte(0), tierInfo.SlaveId)
            End If

        End Sub

    End Class

End Namespace
