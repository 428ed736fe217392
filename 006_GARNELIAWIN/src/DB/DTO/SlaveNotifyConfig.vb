' Holds notification settings for one slave: its id, an integer time offset that defaults to 0,
' and four tier objects, each created empty when the instance is built.
Imports GARNELIA.WIN.DTO

Namespace DB.DTO
Public Class SlaveNotifyConfig
    Implements ICloneable

    Public Property SlaveId As Integer

    Public Property NotifyTimeOffset As Integer = 0

    Public Property NotifyStateTier1 As New ConfigNotifySlaveStateTier
    Public Property NotifyStateTier2 As New ConfigNotifySlaveStateTier
    Public Property NotifyStateTier3 As New ConfigNotifySlaveStateTier
    Public Property NotifyStateTier4 As New ConfigNotifySlaveStateTier

    Public Sub New()
    End Sub

    Public Sub New(slaveId As Integer)
        Me.SlaveId = slaveId
    End Sub

    ''' <summary>
    ''' MemberwiseClone copies the id and the offset. Each tier is then replaced with the result of
    ''' its own Clone, so the copy does not share tier instances with the original. A tier that is
    ''' Nothing stays Nothing through the ?. operator.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim copy = DirectCast(Me.MemberwiseClone(), SlaveNotifyConfig)
        copy.NotifyStateTier1 = DirectCast(Me.NotifyStateTier1?.Clone(), ConfigNotifySlaveStateTier)
        copy.NotifyStateTier2 = DirectCast(Me.NotifyStateTier2?.Clone(), ConfigNotifySlaveStateTier)
        copy.NotifyStateTier3 = DirectCast(Me.NotifyStateTier3?.Clone(), ConfigNotifySlaveStateTier)
        copy.NotifyStateTier4 = DirectCast(Me.NotifyStateTier4?.Clone(), ConfigNotifySlaveStateTier)
        Return copy
    End Function

End Class
End Namespace
