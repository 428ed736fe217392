' Resolves a machine-name column to the order's SlaveId. An empty cell clears it. Otherwise the
' name is looked up through app.BO.SlaveDevice and must denote a PerformanceSlave, or the row and
' value are reported.
Imports GARNELIA.WIN.Common
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.Interfaces
Imports GARNELIA.WIN.WCF.DataTransfer


Namespace DB.DTO.CSV
Public Class Machine
    Inherits FieldDefinition


    Public Sub New()
        MyBase.New(CSVFieldType.Text, "", 40, 0, 0)
    End Sub


    Public Overrides Sub SetValue(app As Application, order As OrderProperties, value As String, rowNumber As Integer)

        Dim slaveName As String = ParseValue(value, rowNumber)

        ' Text parsing returns the cell unchanged, so a cell of spaces is not empty here and is
        ' looked up as it stands.
        If slaveName = "" Then

            order.SlaveId = Nothing

        Else

            Dim slave = app.BO.SlaveDevice.GetSlaveDeviceFromName(slaveName)

            If slave Is Nothing Then
                Throw New UnknownSlaveException(rowNumber, Name, slaveName)
            End If

            If slave.Type <> DeviceTypeEnum.PerformanceSlave Then
                Throw New NoCounterSlaveException(rowNumber, Name, slaveName)
            End If

            order.SlaveId = slave.Id

        End If

    End Sub

End Class
End Namespace
