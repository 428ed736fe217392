' Copies a text column into Description. The value may be up to 250 characters, and an empty cell
' becomes the empty default.
Imports GARNELIA.WIN.Common
Imports GARNELIA.WIN.DTO


Namespace DB.DTO.CSV
Public Class Description
    Inherits FieldDefinition


    Public Sub New()
        MyBase.New(CSVFieldType.Text, "", 250, 0, 0)
    End Sub


    Public Overrides Sub SetValue(app As Application, order As OrderProperties, value As String, rowNumber As Integer)
        order.Description = ParseValue(value, rowNumber)
    End Sub

End Class
End Namespace
