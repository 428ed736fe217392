Namespace Helper
    ''' <summary>
    ''' One lamp tier (solid or blinking) of a device being saved.
    ''' </summary>
    Public Class SaveDeviceTierInfo
        Public Property SlaveId As Integer
        Public Property TierNo As Integer
        Public Property IsBlinking As Boolean
        Public Property TierStateName As String = ""
        Public Property ColorRGBString As String = ""
        Public Property ProductiveStateId As Integer
        Public Property IsControl As Boolean
    End Class
End Namespace
