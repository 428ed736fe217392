' Describes a slave device by nullable Id, MAC id, name, type and master id; ToString returns
' Name.
Namespace DB.DTO
Public Class SlaveDeviceProperties

    Public Sub New()
    End Sub

    Public Property Id As Short?
    Public Property MacId As String
    Public Property Name As String
    Public Property Type As DeviceTypeEnum
    Public Property MasterId As Integer

    Public Overrides Function ToString() As String
        Return Name
    End Function

End Class
End Namespace
