' Maps a numeric column onto TimePerSignal. The value may have up to 18 digits with one decimal,
' and an empty cell takes the default _C("0").
Imports GARNELIA.WIN.Common
Imports GARNELIA.WIN.DTO


Namespace DB.DTO.CSV
Public Class CycleTime
    Inherits FieldDefinition


    Public Sub New()
        MyBase.New(CSVFieldType.Numeric, _C("0"), 0, 18, 1)
    End Sub


    Public Overrides Sub SetValue(app As Application, order As OrderProperties, value As String, rowNumber As Integer)
        order.TimePerSignal = ParseValue(value, rowNumber)
    End Sub

End Class
End Namespace
