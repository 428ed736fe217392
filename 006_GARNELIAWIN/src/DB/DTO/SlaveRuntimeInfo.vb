' Describes a slave runtime request and its result. SlaveRuntimeInfoOptions holds a date range, a
' title and slave selections. SlaveRuntimeResult holds one SlaveRuntimeInfo per slave, and each of
' those holds a list of SlaveRuntimeData periods. The types only carry data.
Imports WIN.Client.SlaveDatapoints.DB.DTO
Imports GARNELIA.WIN.DB.Util

Namespace DB.DTO
Public Class SlaveRuntimeResult

#Region "properties "
    Public Property StartDate As DateTime
    Public Property EndDate As DateTime
    Public Property Title As String
    ''' <summary>
    ''' Each new instance reads its default from Configuration.SlaveRuntime.DefaultFutureLimit.
    ''' </summary>
    Public Property FutureLimit As DateTime = Configuration.SlaveRuntime.DefaultFutureLimit
    ''' <summary>
    ''' Starts as an empty list, so callers can add to it without a null check.
    ''' </summary>
    Public Property Slaves As New List(Of SlaveRuntimeInfo)
#End Region

End Class


''' <summary>
''' Because this is a structure, an element read from a list is a copy.
''' </summary>
Public Structure SlaveRuntimeData
    Public Property StartTime As DateTime
    Public Property EndTime As DateTime
    ''' <summary>
    ''' In a default instance this array is Nothing.
    ''' </summary>
    Public Property StateInfo() As SlaveRuntimeStateItem()
End Structure


Public Class SlaveRuntimeInfo

#Region "properties "
    Public Property SlaveId As Integer
    Public Property SlaveName As String
    Public Property SlaveRuntimeDataSource As New List(Of SlaveRuntimeData)

#End Region

End Class

Public Class SlaveRuntimeInfoOptions

#Region "properties "
    Public Property StartDate As DateTime
    Public Property EndDate As DateTime
    Public Property SelectedSlaves As List(Of SlaveSelection)
    Public Property Title As String
#End Region

End Class

Public Class SlaveSelection
    Public Property SlaveId As Integer
    Public Property Selected As Boolean
    Public Property SlaveName As String
    Public Property DeviceType As DeviceTypeEnum
    Public Property MacId As String
End Class

Public Class SlaveStateRangeInfo
    ''' <summary>
    ''' Nullable, so either end of the range can be left unset as Nothing.
    ''' </summary>
    Property StartDate As Nullable(Of DateTime)
    Property EndDate As Nullable(Of DateTime)
End Class
End Namespace
