' Holds per-slave notification settings: a slave id, a time offset and one on/off flag for each of
' four tiers. It is marked obsolete in favour of DB.DTO.SlaveNotifyConfig.
Namespace DB.DTO.Legacy
<Obsolete("Use DB.DTO.SlaveNotifyConfig instead")>
Public Class SlaveNotifyConfig : Implements ICloneable

    Public Property SlaveId As Integer
    Public Property NotifyTimeOffset As Integer
    Public Property NotifyTier1 As Boolean
    Public Property NotifyTier2 As Boolean
    Public Property NotifyTier3 As Boolean
    Public Property NotifyTier4 As Boolean

    Public Sub New()
    End Sub

    Public Sub New(slaveId As Integer)
        Me.SlaveId = slaveId
    End Sub

    ''' <summary>
    ''' MemberwiseClone gives a shallow copy, and every field is a value type, so the copy shares
    ''' nothing with the original.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Return MemberwiseClone()
    End Function

End Class
End Namespace
