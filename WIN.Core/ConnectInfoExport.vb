Imports System.IO
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml.Serialization

''' <summary>The connect info of a database and its service, as a link file (.wde) holds it.</summary>
Public Class ConnectInfoExport

    ''' <summary>
    ''' The default of Version for each new instance; on reading a link file, XmlSerializer
    ''' overwrites it with the stored value.
    ''' </summary>
    Public Const CURRENT_VERSION As Integer = 2

    ''' <summary>
    ''' One address of a host, flagged when it belongs to a DHCP-enabled interface of this computer.
    ''' </summary>
    Public Class IPAddressInfo
        Public Property IPAddress As String
        Public Property IsDHCP As Boolean
    End Class

    ''' <summary>
    ''' Public read/write properties with defaults suit XmlSerializer, which creates the object with
    ''' its parameterless constructor; elements missing from a file keep these defaults.
    ''' </summary>
    Public Property Version As Integer = CURRENT_VERSION
    Public Property DNSName As String = ""
    Public Property DNSDomain As String = ""
    Public Property InstanceName As String = ""
    Public Property Database As String = ""
    Public Property Username As String = ""
    ''' <summary>Encrypted (Encryption.EncryptSymmetricPW) in a link file.</summary>
    Public Property Password As String = ""
    ''' <summary>
    ''' Created here so that an export without addresses serializes as an empty list rather than
    ''' Nothing.
    ''' </summary>
    Public Property IPAddresses As New List(Of IPAddressInfo)
    Public Property SvcDNSName As String = ""
    Public Property SvcDNSDomain As String = ""
    Public Property SvcPort As Integer
    Public Property SvcIPAddresses As New List(Of IPAddressInfo)

End Class

Partial Public Class Util

    ''' <summary>The connect info of the configured database and service; a local server is named by this computer's name.</summary>
    Public Shared Function GetConnectInfoExport() As ConnectInfoExport
        ' Instance, database, user, password and port are copied directly; each of the two hosts
        ' goes through SetExportServer with a lambda that fills either the database fields or the
        ' service fields.
        Dim info As DbConnectionInfo = Configuration.GetDbConnectInfo()
        Dim export As New ConnectInfoExport With {.InstanceName = info.Instance, .Database = info.Database,
            .Username = info.Username, .Password = info.Password, .SvcPort = info.ServicePort}
        SetExportServer(info.Server, Sub(name, domain, addresses)
                                         export.DNSName = name : export.DNSDomain = domain : export.IPAddresses = addresses
                                     End Sub)
        SetExportServer(info.ServiceServer, Sub(name, domain, addresses)
                                                export.SvcDNSName = name : export.SvcDNSDomain = domain : export.SvcIPAddresses = addresses
                                            End Sub)
        Return export
    End Function

    ''' <summary>
    ''' Hands the name, domain and addresses to a setter instead of returning them, so one routine
    ''' serves both sets of fields.
    ''' </summary>
    Private Shared Sub SetExportServer(server As String, setServer As Action(Of String, String, List(Of ConnectInfoExport.IPAddressInfo)))
        Dim domain As String = ""
        ' A local server is replaced by this computer's host name and domain, so the file names a
        ' host that other computers can reach.
        If IsLocalhost(server) Then
            server = Dns.GetHostName()
            domain = IPGlobalProperties.GetIPGlobalProperties().DomainName
            ' "(none)" is taken to mean no domain.
            If domain = "(none)" Then domain = ""
        End If
        ' Addresses of this computer's DHCP interfaces, even when server names another host; ?.
        ' yields Nothing when an interface has no IPv4 properties, and Where drops those
        ' interfaces.
        Dim dhcp = NetworkInterface.GetAllNetworkInterfaces().Where(Function(n) n.GetIPProperties().GetIPv4Properties()?.IsDhcpEnabled).
            SelectMany(Function(n) n.GetIPProperties().UnicastAddresses).Select(Function(u) u.Address.ToString()).ToList()
        setServer(server, domain, GetHostIPAddressList(server).Select(Function(a) New ConnectInfoExport.IPAddressInfo With {.IPAddress = a, .IsDHCP = dhcp.Contains(a)}).ToList())
    End Sub

    ''' <summary>
    ''' Indented XML without a declaration; GetConnectionInfoFromString reads the same form back.
    ''' </summary>
    Public Shared Function GetConnectionInfoString(info As ConnectInfoExport) As String
        Dim text As New StringBuilder
        Using writer As Xml.XmlWriter = Xml.XmlWriter.Create(text, New Xml.XmlWriterSettings With {.OmitXmlDeclaration = True, .Indent = True})
            ' The builder is read only after the Using block closes the writer, so all output has
            ' been flushed.
            Call New XmlSerializer(GetType(ConnectInfoExport)).Serialize(writer, info)
        End Using
        Return text.ToString()
    End Function

    ''' <summary>The connect info of a link file's text; throws where the text is none.</summary>
    Public Shared Function GetConnectionInfoFromString(text As String) As ConnectInfoExport
        Using reader As New StringReader(text)
            Return DirectCast(New XmlSerializer(GetType(ConnectInfoExport)).Deserialize(reader), ConnectInfoExport)
        End Using
    End Function

    ''' <summary>Saves the connect info as a link file where the user chooses; UserAbortException when the user cancels.</summary>
    Public Shared Sub ExportLinkFile(owner As IWin32Window, info As ConnectInfoExport)
        Using dlg As New SaveFileDialog With {.Filter = Configuration.ImportExportDialogFilter, .DefaultExt = ".wde", .FileName = "GARNELIA-WIN.wde",
                                              .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)}
            If dlg.ShowDialog(owner) <> DialogResult.OK Then Throw New UserAbortException()
            ' Overwrites an existing file; the password is written as info holds it, since this
            ' method does not encrypt it.
            File.WriteAllText(dlg.FileName, GetConnectionInfoString(info))
        End Using
    End Sub

End Class

''' <summary>The symmetric encryption of the passwords in link files (AES, random IV before the cipher text, Base64).</summary>
Public NotInheritable Class Encryption

    ''' <summary>
    ''' SHA-256 of a fixed text gives a 32-byte key, so AES runs with 256-bit keys and every
    ''' installation uses the same key.
    ''' </summary>
    Private Shared ReadOnly mKey As Byte() = SHA256.Create().ComputeHash(Encoding.UTF8.GetBytes("GARNELIA-WIN Linkdatei"))

    Public Shared Function EncryptSymmetricPW(text As String) As String
        Using aes As Aes = Aes.Create()
            aes.Key = mKey
            Dim data As Byte() = Encoding.UTF8.GetBytes(text)
            ' Aes.Create supplies a random 16-byte IV, which is placed before the cipher text
            ' (default CBC with PKCS7 padding); e.g. a 5-byte password gives 16 + 16 = 32 bytes,
            ' or 44 Base64 characters.
            Return Convert.ToBase64String(aes.IV.Concat(aes.CreateEncryptor().TransformFinalBlock(data, 0, data.Length)).ToArray())
        End Using
    End Function

    Public Shared Function DecryptSymmetricPW(text As String) As String
        Dim data As Byte() = Convert.FromBase64String(text)
        Using aes As Aes = Aes.Create()
            aes.Key = mKey
            ' The first 16 bytes are the IV and the rest is cipher text; input shorter than 16
            ' bytes, or input made with another key, throws.
            aes.IV = data.Take(16).ToArray()
            Return Encoding.UTF8.GetString(aes.CreateDecryptor().TransformFinalBlock(data, 16, data.Length - 16))
        End Using
    End Function

End Class
