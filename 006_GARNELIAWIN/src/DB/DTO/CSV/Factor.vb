' Maps a numeric column onto PiecesPerSignal. The value may have up to 18 digits with three
' decimals, and an empty cell takes the default _C("1").
Imports GARNELIA.WIN.Common
Imports GARNELIA.WIN.DTO


Namespace DB.DTO.CSV
Public Class Factor
    Inherits FieldDefinition


    Public Sub New()
        MyBase.New(CSVFieldType.Numeric, _C("1"), 0, 18, 3)
    End Sub


    Public Overrides Sub SetValue(app As Application, order As OrderProperties, value As String, rowNumber As Integer)
        order.PiecesPerSignal = ParseValue(value, rowNumber)
    End Sub

End Class
End Namespace
