Imports GARNELIA.WIN.DTO

Partial Public Class RoutingInfo
    Private Function GetRoutingTreeEntry(item As RoutingSlaveInfo, parent As RoutingTreeEntry, receiveError As Boolean) As RoutingTreeEntry
        ' Builds a slave node with Master set to False; X1 and Y1 are not set here and keep their
        ' defaults until the caller places the node.
        Dim retVal As New RoutingTreeEntry()

        retVal.Master = False
        retVal.DeviceId = item.Id
        retVal.DeviceName = item.Name
        retVal.RSSI = item.RSSI
        retVal.ReceiveError = receiveError
        retVal.ParentNode = parent

        Return retVal
    End Function
End Class
