' Holds order search criteria: three text masks that default to "*", a slave filter switch with an
' optional slave id, an optional date range, and an optional array of order states.
Namespace DB.DTO
Public Class OrderFilter
    Public Property OrderNumberMask As String = "*"
    Public Property OrderReferenceMask As String = "*"
    Public Property OrderDescriptionMask As String = "*"

    Public Property FilterSlaveId As Boolean = False
    Public Property SlaveId As Short? = Nothing
    Public Property DateStart As Date? = Nothing
    Public Property DateEnd As Date? = Nothing

    Public Property FilterOrderState As OrderState() = Nothing

End Class
End Namespace
