' Parses the quantity column into TargetAmount, with up to 18 digits and three decimals. An empty
' cell takes the default _C("0").
Imports GARNELIA.WIN.Common
Imports GARNELIA.WIN.DTO


Namespace DB.DTO.CSV
Public Class Quantity
    Inherits FieldDefinition



    Public Sub New()
        MyBase.New(CSVFieldType.Numeric, _C("0"), 0, 18, 3)
    End Sub


    Const MaxQuantity As Decimal = 99999999


    Public Overrides Sub SetValue(app As Application, order As OrderProperties, value As String, rowNumber As Integer)

        ' The value is assigned before the range check, so the order already holds it when
        ' CSVMaxQuantityException is thrown.
        order.TargetAmount = ParseValue(value, rowNumber)

        If order.TargetAmount < 0 Or order.TargetAmount > MaxQuantity Then
            Throw New CSVMaxQuantityException(rowNumber, Name, MaxQuantity)
        End If
    End Sub

End Class
End Namespace
