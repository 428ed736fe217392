''' <summary>
''' Holds a picked slave, tier position and tier state, along with its slave info.
''' </summary>
Public Class TierSelectionResult
#Region "Public Properties"
    Public Property SlaveId() As Short
    Public Property Pos() As Short
    Public Property State() As SlaveTierState
    Public Property SlaveInfo() As DTO.SlaveInfo
#End Region

End Class
