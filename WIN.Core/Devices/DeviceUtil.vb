Imports System.ServiceProcess

Partial Public Class Util

    ''' <summary>The product name of a device kind, as the user knows it.</summary>
    Public Shared Function GetDeviceTypeName(deviceType As DeviceTypeEnum) As String
        Select Case deviceType
            Case DeviceTypeEnum.CENTRAL
                Return "WIN Profi Net"
            Case DeviceTypeEnum.CELL
                Return "WIN R"
            Case DeviceTypeEnum.GATEWAY
                Return "WIN NetController"
            Case DeviceTypeEnum.REPEATER
                Return "WIN Repeater"
            Case DeviceTypeEnum.EXTENDEDCELL
                Return "WIN Extended Cell"
            Case DeviceTypeEnum.EXTENDEDGATEWAY
                Return "WIN Extended Gateway"
            Case DeviceTypeEnum.EXTENDEDREPEATER
                Return "WIN Extended Repeater"
            Case Else
                Return deviceType.ToString()
        End Select
    End Function

    Public Shared Sub Sleep(milliseconds As Integer)
        Threading.Thread.Sleep(milliseconds)
    End Sub

End Class

''' <summary>Queries Windows services.</summary>
Public Class ServiceUtil

    ''' <summary>False for a service that is not installed, and where there is no service manager (Mono).</summary>
    Public Shared Function IsServiceRunning(name As String) As Boolean
        Try
            Using sc As New ServiceController(name)
                Return sc.Status = ServiceControllerStatus.Running
            End Using
        Catch ex As Exception When TypeOf ex Is InvalidOperationException OrElse TypeOf ex Is NotImplementedException
            Return False
        End Try
    End Function

End Class
