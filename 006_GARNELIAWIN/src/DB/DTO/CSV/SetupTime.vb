' Converts an hours:minutes column into minutes for TargetSetupTime. For example, "1:30" becomes
' 90, and an empty cell takes the default _C("00:00").
Imports GARNELIA.WIN.Common
Imports GARNELIA.WIN.DTO


Namespace DB.DTO.CSV
Public Class SetupTime
    Inherits FieldDefinition


    Public Sub New()
        MyBase.New(CSVFieldType.Time, _C("00:00"), 0, 0, 0)
    End Sub


    Public Overrides Sub SetValue(app As Application, order As OrderProperties, value As String, rowNumber As Integer)
        order.TargetSetupTime = ParseValue(value, rowNumber)
    End Sub

End Class
End Namespace
