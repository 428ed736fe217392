' Copies a text column into Reference. The value may be up to 60 characters, and an empty cell
' becomes the empty default.
Imports GARNELIA.WIN.Common
Imports GARNELIA.WIN.DTO


Namespace DB.DTO.CSV
Public Class JobNumber
    Inherits FieldDefinition


    Public Sub New()
        MyBase.New(CSVFieldType.Text, "", 60, 0, 0)
    End Sub


    Public Overrides Sub SetValue(app As Application, order As OrderProperties, value As String, rowNumber As Integer)
        order.Reference = ParseValue(value, rowNumber)
    End Sub

End Class
End Namespace
