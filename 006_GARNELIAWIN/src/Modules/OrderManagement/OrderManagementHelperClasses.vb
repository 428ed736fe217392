' Helper types for the order-management views: a result holder for editing an order or template,
' list and filter entries whose ToString supplies the displayed text, chart label data, and a flat
' display row built from an order template. OrderTemplateRow looks up slave names in a shared
' slave list that is loaded lazily under a lock and kept until InvalidateSlaveCache clears it.
Imports GARNELIA.WIN.Connector
Imports GARNELIA.WIN.DTO

Namespace Modules.OrderManagement
Public Class EditOrderResult
    Public Property Success As Boolean
    Public Property OrderType As OrderTypeEnum
    Public Property Order As OrderProperties
    Public Property OrderTemplate As OrderTemplateProperties
End Class

''' <summary>
''' Stands for "no slave assigned" in a list, showing a translated placeholder instead of a device
''' name.
''' </summary>
Public Class NoSlaveEntry
    Public Overrides Function ToString() As String
        Return Translate._T("<Nicht zugeordnet>")
    End Function
End Class

Public Class ChartPointInfo
    Public Property LabelText As String
    Public Property LegendText As String
End Class

Public Class SlaveFilterEntry
    Public Property SlaveInfo As SlaveInfo

    Public Sub New(ByVal slaveInfoDTO As SlaveInfo)
        SlaveInfo = slaveInfoDTO
    End Sub

    Public Overrides Function ToString() As String
        If SlaveInfo Is Nothing Then
            Return Translate._C("")
        Else
            Return SlaveInfo.Name
        End If
    End Function
End Class

Public Class OrderTemplateRow
    Public Property Id As Integer
    Public Property Reference As String
    Public Property Description As String
    Public Property SlaveId As Short
    Public Property SlaveName As String
    Public Property ScheduleEnabled As Boolean
    Public Property Weekdays As String
    Public Property BeginTime As DateTime

    Private Shared LockObject As New Object
    Private Shared SlaveDeviceCache As List(Of SlaveInfo) = Nothing

    ''' <summary>
    ''' Id and SlaveId are read through Value without a check, so both must be set on the template.
    ''' </summary>
    Public Shared Function FromOrderTemplate(ByVal orderTemplate As OrderTemplateProperties) As OrderTemplateRow
        Dim result = New OrderTemplateRow()
        result.Id = orderTemplate.Id.Value
        result.Reference = orderTemplate.Reference
        result.Description = orderTemplate.Description
        result.SlaveId = orderTemplate.SlaveId.Value
        result.ScheduleEnabled = orderTemplate.ScheduleEnabled
        ' SingleOrDefault throws if the cache holds two slaves with the same Id; no match gives
        ' Nothing, which becomes an empty name.
        Dim slave = (From qItem In GetSlaveCache() Where qItem.Id = orderTemplate.SlaveId).SingleOrDefault
        If slave Is Nothing Then
            result.SlaveName = ""
        Else
            result.SlaveName = slave.Name
        End If
        result.Weekdays = Util.GetWeekdayRangeAsString(orderTemplate.DayMon, orderTemplate.DayTue, orderTemplate.DayWed, orderTemplate.DayThu, orderTemplate.DayFri, orderTemplate.DaySat, orderTemplate.DaySun)
        result.BeginTime = orderTemplate.TargetBeginTime
        Return result
    End Function

    Public Shared Sub InvalidateSlaveCache()
        SyncLock LockObject
            ' The next GetSlaveCache call reloads from the service, so call this after the slave
            ' configuration changes.
            SlaveDeviceCache = Nothing
        End SyncLock
    End Sub

    Private Shared Function GetSlaveCache() As List(Of SlaveInfo)
        SyncLock LockObject
            If SlaveDeviceCache Is Nothing Then
                ' Loaded inside the lock so concurrent callers trigger only one service call; the
                ' shared list itself is returned.
                SlaveDeviceCache = gService.GetAllSlavesConfig(DeviceTypeFilter.Slave).ToList()
            End If
            Return SlaveDeviceCache
        End SyncLock
    End Function
End Class

End Namespace
