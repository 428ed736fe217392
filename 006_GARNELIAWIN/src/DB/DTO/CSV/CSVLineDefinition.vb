' Describes a line layout: a separator (";" by default) and an ordered list of fields.
Namespace DB.DTO.CSV
Public Class CSVLineDefinition

    Public Property SeperatorChar As String = ";"
    Public Property Fields As New List(Of FieldDefinition)


End Class
End Namespace
