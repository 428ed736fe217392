Imports GARNELIA.WIN.Client.Task
Imports GARNELIA.WIN.DTO

Namespace Client

    ''' <summary>The calls of the client (GARNELIA-WIN.exe): views, masters, slaves, shifts, rules, orders, productivity.</summary>
    Partial Public Class WinServiceClient

#Region "Service"
        ''' <summary>
        ''' Each method here sends its own name and arguments through Invoke. A null answer comes
        ''' back as the type's default, so a null time would read as DateTime.MinValue.
        ''' </summary>
        Public Function GetNow() As DateTime
            Return Invoke(Of DateTime)("GetNow")
        End Function

        Public Sub AbortTask(taskId As Guid)
            ' Invoke(Of Object) discards the result but still throws the service's exception, so a
            ' failing abort reaches the caller; the Guid travels as its JSON string.
            Invoke(Of Object)("AbortTask", taskId)
        End Sub

        Public Sub SaveClientSetting(setting As ClientSetting)
            ' The setting is serialized whole by Newtonsoft's default settings, so only its public
            ' members reach the service.
            Invoke(Of Object)("SaveClientSetting", setting)
        End Sub

        Public Function IsNotifyMailEnabled() As Boolean
            ' A null answer would read as False here, because GetResult returns Nothing and
            ' Nothing as a Boolean is False.
            Return Invoke(Of Boolean)("IsNotifyMailEnabled")
        End Function

        Public Function GetSslProxyConfiguration() As ProxyConfiguration
            Return Invoke(Of ProxyConfiguration)("GetSslProxyConfiguration")
        End Function

        ''' <summary>Throws UserMessageException when the service cannot reach the internet through the proxy.</summary>
        Public Sub CheckSslProxyConfiguration(config As ProxyConfiguration)
            ' The exception arrives as UserMessageException only when its type name resolves on
            ' this side and the type has a constructor taking the message; otherwise it is a plain
            ' Exception with the same text.
            Invoke(Of Object)("CheckSslProxyConfiguration", config)
        End Sub

        Public Sub SaveSslProxyConfiguration(config As ProxyConfiguration)
            Invoke(Of Object)("SaveSslProxyConfiguration", config)
        End Sub
#End Region

#Region "Views"
        Public Function GetAllViews() As List(Of ViewInfo)
            ' A null answer gives Nothing rather than an empty list, so callers that iterate the
            ' result must check for it.
            Return Invoke(Of List(Of ViewInfo))("GetAllViews")
        End Function

        ''' <summary>Nothing for a view that does not exist.</summary>
        Public Function GetViewById(viewId As Integer) As ViewInfo
            Return Invoke(Of ViewInfo)("GetViewById", viewId)
        End Function

        ''' <summary>The view that shows exactly these slaves, the preferred one first; Nothing if none does.</summary>
        Public Function GetViewWithSlaves(slaveIds As List(Of Integer), preferredViewId As Integer?) As ViewInfo
            ' A preferredViewId of Nothing is sent as JSON null, and slaveIds goes as one nested
            ' array, so slaves 3 and 7 with no preference send [[3,7],null].
            Return Invoke(Of ViewInfo)("GetViewWithSlaves", slaveIds, preferredViewId)
        End Function

        Public Function SaveView(view As ViewInfo, mode As SaveDTOMode, reloadCache As Boolean) As ViewInfo
            ' After a broken connection Invoke logs in again and, when the handler agrees, sends
            ' this same call once more, so the service can receive a save more than once.
            Return Invoke(Of ViewInfo)("SaveView", view, mode, reloadCache)
        End Function

        Public Sub DeleteView(viewId As Integer)
            Invoke(Of Object)("DeleteView", viewId)
        End Sub

        Public Sub SwapViewNumber(viewId1 As Integer, viewId2 As Integer)
            Invoke(Of Object)("SwapViewNumber", viewId1, viewId2)
        End Sub

        Public Sub CacheReloadView(viewId As Integer)
            ' Only asks the service to reload; nothing in this client's own state changes.
            Invoke(Of Object)("CacheReloadView", viewId)
        End Sub

        Public Sub FireViewChangedEvent(viewId As Integer, reloadData As Boolean)
            Invoke(Of Object)("FireViewChangedEvent", viewId, reloadData)
        End Sub

        Public Function GetControlCenterSlaveShiftInfo(viewId As Integer) As List(Of ControlCenterSlaveShiftInfo)
            Return Invoke(Of List(Of ControlCenterSlaveShiftInfo))("GetControlCenterSlaveShiftInfo", viewId)
        End Function
#End Region

#Region "Masters"
        Public Function GetAllMasterDevices() As MasterDevice()
            ' A null answer gives Nothing, not an empty array.
            Return Invoke(Of MasterDevice())("GetAllMasterDevices")
        End Function

        ''' <summary>The masters whose firmware is older than their slaves need.</summary>
        Public Function GetFWUpdateRequiredMasters() As MasterDevice()
            Return Invoke(Of MasterDevice())("GetFWUpdateRequiredMasters")
        End Function

        ''' <summary>Throws MasterNotFoundException for a master that does not exist.</summary>
        Public Function GetMasterInfoById(masterId As Integer) As MasterDevice
            ' The service's exception is rebuilt here from its type name, and each writable
            ' property named in ErrorData is copied onto it before it is thrown.
            Return Invoke(Of MasterDevice)("GetMasterInfoById", masterId)
        End Function

        ''' <summary>Throws MasterNotFoundException for a master that does not exist.</summary>
        Public Function GetMasterInfoByMacId(macId As String) As MasterDevice
            Return Invoke(Of MasterDevice)("GetMasterInfoByMacId", macId)
        End Function

        ''' <summary>Throws MasterNotFoundException for a master that does not exist.</summary>
        Public Function GetMasterInfoByName(name As String) As MasterDevice
            Return Invoke(Of MasterDevice)("GetMasterInfoByName", name)
        End Function

        ''' <summary>The preferred name, or a name of the kind's template that no master has.</summary>
        Public Function GetNewMasterName(deviceType As DeviceTypeEnum, preferredName As String, macId As String) As String
            ' With Newtonsoft's default settings deviceType is sent as the enum's number, so both
            ' sides must agree on the values of DeviceTypeEnum.
            Return Invoke(Of String)("GetNewMasterName", deviceType, preferredName, macId)
        End Function

        Public Function GetRequiredMasterVersion(macId As String, deviceType As DeviceTypeEnum) As Integer
            ' A null answer would read as 0 here.
            Return Invoke(Of Integer)("GetRequiredMasterVersion", macId, deviceType)
        End Function

        Public Function GetEthernetMasterConnectPW(macId As String) As String
            Return Invoke(Of String)("GetEthernetMasterConnectPW", macId)
        End Function

        Public Function SaveMasterDevice(master As MasterDevice, isNew As Boolean) As MasterDevice
            ' The master returned is a new object deserialized from the answer, not the one passed
            ' in.
            Return Invoke(Of MasterDevice)("SaveMasterDevice", master, isNew)
        End Function

        ''' <summary>The two masters exchange their configuration (and slaves).</summary>
        Public Sub SwitchMasterConfig(macId1 As String, macId2 As String)
            Invoke(Of Object)("SwitchMasterConfig", macId1, macId2)
        End Sub

        Public Sub CacheReloadMasterConfig()
            ' Request writes one line and then blocks in ReadLine until the next line arrives,
            ' which it takes as this call's answer, so the calling thread waits for the service.
            Invoke(Of Object)("CacheReloadMasterConfig")
        End Sub

        Public Function GetRoutingInfo() As RoutingInfo
            Return Invoke(Of RoutingInfo)("GetRoutingInfo")
        End Function
#End Region

#Region "Slaves"
        ''' <summary>Nothing for a slave that does not exist.</summary>
        Public Function GetSlaveConfigById(slaveId As Short) As SlaveInfo
            Return Invoke(Of SlaveInfo)("GetSlaveConfigById", slaveId)
        End Function

        Public Sub CacheReloadSlaveConfig(slaveId As Short)
            Invoke(Of Object)("CacheReloadSlaveConfig", slaveId)
        End Sub

        Public Function GetSlaveStateDefinitionsByDeviceType(deviceType As DeviceTypeEnum) As List(Of SlaveStateDefinition)
            ' deviceType goes as the enum's number, as in GetNewMasterName.
            Return Invoke(Of List(Of SlaveStateDefinition))("GetSlaveStateDefinitionsByDeviceType", deviceType)
        End Function
#End Region

#Region "Shifts"
        Public Function GetShiftById(shiftId As Integer) As Shift
            ' A null answer gives Nothing.
            Return Invoke(Of Shift)("GetShiftById", shiftId)
        End Function

        Public Function GetShiftAdministrationInfo() As List(Of ShiftAdministrationShiftInfo)
            Return Invoke(Of List(Of ShiftAdministrationShiftInfo))("GetShiftAdministrationInfo")
        End Function

        ''' <summary>Saves the shift and its times (not its slaves); throws UserMessageException when the rule of mode is broken.</summary>
        Public Function SaveShiftCore(shift As Shift, mode As SaveDTOMode) As Shift
            ' The mode is sent as its SaveDTOMode number; the Shift returned is a fresh object
            ' deserialized from the answer.
            Return Invoke(Of Shift)("SaveShiftCore", shift, mode)
        End Function

        Public Sub DeleteShift(shiftId As Integer)
            Invoke(Of Object)("DeleteShift", shiftId)
        End Sub

        Public Sub MoveShiftDisplayOrder(shiftId As Integer, displayOrder As Integer)
            Invoke(Of Object)("MoveShiftDisplayOrder", shiftId, displayOrder)
        End Sub

        Public Function GetAssociatedShiftsBySlaveIds(slaveIds As Integer(), currentOnly As Boolean) As List(Of Shift)
            ' slaveIds becomes one nested JSON array, so slaves 1 and 2 with currentOnly True send
            ' [[1,2],true].
            Return Invoke(Of List(Of Shift))("GetAssociatedShiftsBySlaveIds", slaveIds, currentOnly)
        End Function

        Public Function GetSlaveConfigShiftInfo(slaveId As Integer) As List(Of SlaveConfigShiftInfo)
            Return Invoke(Of List(Of SlaveConfigShiftInfo))("GetSlaveConfigShiftInfo", slaveId)
        End Function

        ''' <summary>Every shift, and whether it is assigned to the slave now.</summary>
        Public Function GetSlaveShiftAssignmentInfo(slaveId As Integer) As List(Of SlaveShiftAssignmentInfo)
            Return Invoke(Of List(Of SlaveShiftAssignmentInfo))("GetSlaveShiftAssignmentInfo", slaveId)
        End Function

        Public Function GetSlaveHasOnlyHistoricalShiftAssignmentsInfo(slaveId As Integer) As Boolean
            Return Invoke(Of Boolean)("GetSlaveHasOnlyHistoricalShiftAssignmentsInfo", slaveId)
        End Function

        ''' <summary>True when the shift is assigned now to all of the slaves.</summary>
        Public Function VerifyCurrentAssociatedShiftsContainShift(slaveIds As Integer(), shiftId As Integer?) As Boolean
            ' A shiftId of Nothing is sent as JSON null, and a null answer would read as False.
            Return Invoke(Of Boolean)("VerifyCurrentAssociatedShiftsContainShift", slaveIds, shiftId)
        End Function

        ''' <summary>Starts the save as a task; the End call throws OrderTemplateOverlapException when the shifts no longer hold the order templates.</summary>
        Public Function SaveSlaveShiftAssignmentsBegin(options As SaveSlaveShiftAssignmentsOptions) As TaskInfo
            ' The returned TaskInfo's Id is what SaveSlaveShiftAssignmentsEnd and
            ' TaskProgressMonitor.WaitDialog take; WaitDialog polls GetTaskInfo until State is
            ' Finished.
            Return Invoke(Of TaskInfo)("SaveSlaveShiftAssignmentsBegin", options)
        End Function

        Public Sub SaveSlaveShiftAssignmentsEnd(taskId As Guid)
            ' Uses Invoke(Of Object) only for its error: the result is discarded, but a rebuilt
            ' exception is thrown with its ErrorData properties set.
            Invoke(Of Object)("SaveSlaveShiftAssignmentsEnd", taskId)
        End Sub
#End Region

#Region "Control rules"
        Public Function Control_GetAllRules() As ControlRule()
            Return Invoke(Of ControlRule())("Control_GetAllRules")
        End Function

        Public Function Control_GetAllRuleStates() As ControlRuleState()
            Return Invoke(Of ControlRuleState())("Control_GetAllRuleStates")
        End Function

        Public Function Control_GetRule(ruleId As Integer) As ControlRule
            Return Invoke(Of ControlRule)("Control_GetRule", ruleId)
        End Function

        Public Function Control_SaveRule(rule As ControlRule, isNew As Boolean) As ControlRule
            Return Invoke(Of ControlRule)("Control_SaveRule", rule, isNew)
        End Function

        Public Sub Control_DeleteRule(ruleId As Integer)
            Invoke(Of Object)("Control_DeleteRule", ruleId)
        End Sub

        ''' <summary>The warnings of the compiler for a rule's code.</summary>
        Public Function Control_GetRuleWarnings(code As String) As String()
            ' A null answer gives Nothing, not an empty array.
            Return Invoke(Of String())("Control_GetRuleWarnings", code)
        End Function

        ''' <summary>True when another rule than those excluded switches one of the tiers.</summary>
        Public Function Control_AnySwitchTierUsed(tiers As IEnumerable(Of ControlRuleSwitchTier), ParamArray excludedRuleIds As Integer()) As Boolean
            ' Invoke receives the ParamArray as one element, so Control_AnySwitchTierUsed(tiers,
            ' 4, 9) sends [[…tiers…],[4,9]] and a call without ids sends [[…tiers…],[]].
            Return Invoke(Of Boolean)("Control_AnySwitchTierUsed", tiers, excludedRuleIds)
        End Function
#End Region

#Region "Orders"
        ''' <summary>Nothing for an order that does not exist.</summary>
        Public Function GetOrderById(orderId As Integer) As OrderProperties
            Return Invoke(Of OrderProperties)("GetOrderById", orderId)
        End Function

        Public Function GetOrderByNumber(number As Integer) As OrderProperties
            ' A null answer gives Nothing.
            Return Invoke(Of OrderProperties)("GetOrderByNumber", number)
        End Function

        Public Function GetOrdersByReference(reference As String) As List(Of OrderProperties)
            Return Invoke(Of List(Of OrderProperties))("GetOrdersByReference", reference)
        End Function

        Public Function GetOrdersByDescription(description As String) As List(Of OrderProperties)
            Return Invoke(Of List(Of OrderProperties))("GetOrdersByDescription", description)
        End Function

        ''' <summary>Throws a UserMessageException (for example AmountRequiredException) for an order that breaks a rule.</summary>
        Public Function SaveOrder(order As OrderProperties, isNew As Boolean, Optional options As OrderSaveOptions = Nothing) As OrderProperties
            ' A missing options argument is replaced by a new OrderSaveOptions, so the service
            ' always receives an object and never JSON null.
            Return Invoke(Of OrderProperties)("SaveOrder", order, isNew, If(options, New OrderSaveOptions))
        End Function

        Public Sub DeleteOrder(orderId As Integer, options As OrderDeleteOptions)
            ' Unlike SaveOrder, options is passed as given, so Nothing is sent as JSON null.
            Invoke(Of Object)("DeleteOrder", orderId, options)
        End Sub

        Public Function GetOrderTemplateById(templateId As Integer) As OrderTemplateProperties
            Return Invoke(Of OrderTemplateProperties)("GetOrderTemplateById", templateId)
        End Function

        Public Function SaveOrderTemplate(template As OrderTemplateProperties, isNew As Boolean) As OrderTemplateProperties
            Return Invoke(Of OrderTemplateProperties)("SaveOrderTemplate", template, isNew)
        End Function

        Public Function GetOrderStatistic(orderId As Integer) As OrderStatistic
            Return Invoke(Of OrderStatistic)("GetOrderStatistic", orderId)
        End Function

        Public Function GetTotalGrossOrderRuntime(order As OrderProperties, timestamp As DateTime) As TimeSpan
            ' The timestamp is written in Newtonsoft's default date format, and the answer is read
            ' back with ToObject(Of TimeSpan).
            Return Invoke(Of TimeSpan)("GetTotalGrossOrderRuntime", order, timestamp)
        End Function

        Public Function GetRemainingOrderRuntimes(order As OrderProperties, counter As CounterInfo, timestamp As DateTime) As RemainingOrderRuntime
            Return Invoke(Of RemainingOrderRuntime)("GetRemainingOrderRuntimes", order, counter, timestamp)
        End Function

        Public Function GetSlaveRuntimeJobsReportData(options As SlaveRuntimeJobsReportOptions) As List(Of SlaveRuntimeJobsReportDataRow)
            Return Invoke(Of List(Of SlaveRuntimeJobsReportDataRow))("GetSlaveRuntimeJobsReportData", options)
        End Function
#End Region

#Region "Productivity"
        Public Function CalculateSlaveProductivityBegin(options As SlaveProductivityCalculationOptions) As TaskInfo
            ' The service runs the calculation in the background; its result is fetched only by
            ' passing the returned Id to CalculateSlaveProductivityEnd.
            Return Invoke(Of TaskInfo)("CalculateSlaveProductivityBegin", options)
        End Function

        Public Function CalculateSlaveProductivityEnd(taskId As Guid) As SlaveProductivityCalculationResult
            ' Any error in this answer is rebuilt by GetResult and thrown here, and a null result
            ' gives Nothing.
            Return Invoke(Of SlaveProductivityCalculationResult)("CalculateSlaveProductivityEnd", taskId)
        End Function
#End Region

    End Class

End Namespace
