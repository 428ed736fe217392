''' <summary>
''' A text box for an IPv4 address.
''' </summary>
Public Class IPEdit
    Inherits TextBox

    Public Enum IPCheckMode
        ClientIP
        Netmask
        Gateway
        DNSServer
    End Enum

    ''' <summary>
    ''' Returns Nothing when the trimmed text does not parse.
    ''' </summary>
    Public Function GetIPAddress() As Net.IPAddress
        Dim address As Net.IPAddress = Nothing
        Net.IPAddress.TryParse(Text.Trim(), address)
        Return address
    End Function

    Public Sub SetIPAddress(address As String)
        Text = address
    End Sub

    Public Function IsValid(mode As IPCheckMode) As Boolean
        Dim parts = Text.Trim().Split("."c)
        Dim address = GetIPAddress()
        ' TryParse also accepts short forms such as "10.1", so exactly four dot-separated parts
        ' are required as well.
        If parts.Length <> 4 OrElse address Is Nothing Then Return False
        Dim bytes = address.GetAddressBytes()
        Select Case mode
            Case IPCheckMode.Netmask
                Dim mask = CUInt(bytes(0)) << 24 Or CUInt(bytes(1)) << 16 Or CUInt(bytes(2)) << 8 Or bytes(3)
                Return mask <> 0 AndAlso ((Not mask) And ((Not mask) + 1UI)) = 0
            Case IPCheckMode.ClientIP
                ' A client address needs a first octet from 1 to 223 and a last octet other than 0
                ' or 255.
                Return bytes(0) <> 0 AndAlso bytes(0) < 224 AndAlso bytes(3) <> 0 AndAlso bytes(3) <> 255
            Case Else
                Return bytes(0) < 224
        End Select
    End Function
End Class
