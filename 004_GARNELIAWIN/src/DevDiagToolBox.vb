' Console routines for diagnosing devices: they list devices reached over USB (through the FTDI
' device list) or found by a UDP network scan, test ping and HTTP reachability, flash firmware on
' V2 devices, and read, write, inspect or reset V3 devices. USB results are split between the V2
' and V3 paths by IsUsbV2Device and IsUsbV3Device, which sort the same device types in opposite
' ways. Every V3 operation starts with ListAndPickDeviceV3, which prints its reason and throws
' ObjectNotFoundException when no device is chosen; callers catch this and return quietly.
' Configurations travel as XML-serialized USB.DeviceInfo files picked through file dialogs. Each
' USB step opens its own short-lived connection inside a Using block, so no connection is shared
' between steps.
Imports System.Xml.Serialization
Imports System.IO
Imports System.Net
Imports System.Web
Imports System.Windows.Forms

Partial Friend NotInheritable Class DevDiagToolBox

    ''' <summary>
    ''' The only constructor is private and every member is Shared, so the class is used only
    ''' through calls such as DevDiagToolBox.ScanUSB().
    ''' </summary>
    Private Sub New()
    End Sub

#Region "Private Helper Methods"

    ''' <summary>
    ''' Builds the slave-states query URL used for the reachability probe in CheckTcpIp.
    ''' </summary>
    Private Shared Function GetSlaveStatesUrl(hostname As String, tcpPort As Integer, pw As String) As String

        Return Translate._P("http://%1:%2/slavestates?pw=%3", hostname, tcpPort, HttpUtility.UrlEncode(pw))

    End Function

    ''' <summary>
    ''' Returns one MemberCompareResult for each public instance property whose value differs
    ''' between A and B. An empty list means no difference was found, and PrintCompareResult reports
    ''' that as success.
    ''' </summary>
    Private Shared Function CompareDeviceV3Config(Of T)(A As T, B As T) As List(Of MemberCompareResult)

        Dim results As New List(Of MemberCompareResult)

        ' Value-type and String properties are compared directly. Properties of any other type are
        ' handed back into this function with T = Object, and their own properties are compared in
        ' turn.
        For Each p As Reflection.PropertyInfo In GetType(T).GetProperties(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
            ' Strings are reference types, so they are excluded explicitly here; otherwise they
            ' would take the recursive branch instead of being compared by value.
            If Not p.PropertyType.IsValueType AndAlso p.PropertyType IsNot GetType(String) Then
                results.AddRange(CompareDeviceV3Config(Of Object)(p.GetValue(A), p.GetValue(B)))
            Else

                Dim value1 = p.GetValue(A)
                Dim value2 = p.GetValue(B)

                ' Object.Equals treats two Nothing values as equal and calls the boxed type's own
                ' Equals, so value types compare by value (for example, two boxed 8080 integers
                ' are equal) and strings compare by content.
                If Not Object.Equals(value1, value2) Then
                    results.Add(New MemberCompareResult() With {
                                .NameProp = p.Name,
                                .ValuePropA = value1,
                                .ValuePropB = value2
                    })
                End If
            End If
        Next

        Return results

    End Function

    ''' <summary>
    ''' Prints the differences as a table padded to fixed widths, or a single success line when the
    ''' list is empty.
    ''' </summary>
    Private Shared Sub PrintCompareResult(results As List(Of MemberCompareResult))

        ' This early return also protects the Max calls below, which throw on an empty sequence.
        If Not results.Any() Then
            Console.WriteLine("Everything Ok :-)")
            Return
        End If

        Console.WriteLine("Completed. Found following differences:")
        Dim maxLengthName As Integer = results.Max(Function(x) x.NameProp.Length)
        ' For a Nothing value the ?. operator yields Nothing, and Max ignores Nothing entries, so
        ' a column whose values are all Nothing ends up with width 0 through GetValueOrDefault.
        ' The header check below then widens it.
        Dim maxLengthA As Integer = results.Max(Function(x) x.ValuePropA?.Length).GetValueOrDefault()
        Dim maxLengthB As Integer = results.Max(Function(x) x.ValuePropB?.Length).GetValueOrDefault()

        ' Each column is at least as wide as its header. For example, names up to 5 characters
        ' ("NetId") keep width 5, while values no longer than 3 characters are widened to 15 for
        ' "Value from file".
        If maxLengthName < "Name".Length Then
            maxLengthName = "Name".Length
        End If
        If maxLengthA < "Value from file".Length Then
            maxLengthA = "Value from file".Length
        End If
        If maxLengthB < "Value from Device".Length Then
            maxLengthB = "Value from Device".Length
        End If

        Dim strFromFile, strFromDevice As String

        Console.WriteLine()
        Console.WriteLine(Translate._P("|%1|%2|%3|", "Name".PadRight(maxLengthName), "Value from file".PadRight(maxLengthA), "Value from Device".PadRight(maxLengthB)))
        For Each r In results

            ' Nothing values are shown as "<null>", so they can be told apart from an empty string
            ' in the table.
            strFromFile = If(r.ValuePropA, "<null>")
            strFromDevice = If(r.ValuePropB, "<null>")

            ' A dashed separator row is written before every data row, not only once under the
            ' header.
            Console.WriteLine(Translate._P("|%1|%2|%3|", New String("-"c, maxLengthName), New String("-"c, maxLengthA), New String("-"c, maxLengthB)))
            Console.WriteLine(Translate._P("|%1|%2|%3|", r.NameProp.PadRight(maxLengthName), strFromFile.PadRight(maxLengthA), strFromDevice.PadRight(maxLengthB)))

        Next

    End Sub

    ''' <summary>
    ''' Returns True when an HTTP request to the device reaches a responding server. The server does
    ''' not need to accept the request.
    ''' </summary>
    Private Shared Function CheckTcpIp(hostname As String, tcpPort As Integer) As Boolean

        Dim resp As HttpWebResponse = Nothing
        ' The password here only needs to produce a well-formed request; a rejected password still
        ' counts as a successful connection further down.
        Dim url As String = GetSlaveStatesUrl(hostname, tcpPort, "ffff")

        Try

            ' Reaching this Return means any status that did not throw counts as connected. The
            ' response is still closed in Finally, because resp was assigned before the Return
            ' ran.
            resp = EthernetMaster.Util.GetHttpResponse(url)
            Return True

        Catch ex As WebException

            ' A WebException carries a response only when the server answered. Timeouts, refused
            ' connections and name-resolution failures leave it at Nothing, and these fall through
            ' to False.
            resp = TryCast(ex.Response(), HttpWebResponse)

            If resp IsNot Nothing AndAlso
            resp.StatusCode = HttpStatusCode.Unauthorized Then
                'auth failure => but this is OK, connect could be established
                Return True
            Else
                Return False
            End If

        Catch ex As Exception

            ' Any other error, such as a malformed URL from a bad hostname, is also reported as
            ' "not connected" instead of propagating.
            Return False

        Finally

            ' The response is closed on every path, including the 401 path, so the underlying
            ' connection is released.
            If resp IsNot Nothing Then

                resp.Close()
                resp = Nothing

            End If

        End Try

    End Function

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Interactive flashing of one V2 USB device. It waits until exactly one V2 device is attached,
    ''' asks for confirmation, then flashes once or repeatedly until an update fails.
    ''' </summary>
    Public Shared Sub FlashFirmware()

        Dim availDevices As List(Of USB.DeviceInfo)
        Dim deviceToFlash As USB.DeviceInfo
        Dim userInput As String
        Dim flashInfinite As Boolean = False

        Console.WriteLine()
        Console.WriteLine("Flash firmware file: Please connect only the USB device you want to flash.")
        Console.WriteLine("The firmware file will be flashed regardless of current installed firmware version.")
        Console.WriteLine()

        ' The user is asked to press a key before every scan, so they can plug in or unplug
        ' devices between attempts.
        Do

            Console.WriteLine("Press any key to continue")
            Console.WriteLine()
            Console.ReadKey()

            ' Non-V2 devices are dropped here, so attached V3 devices do not count toward the
            ' "exactly one" rule. Any device type that IsUsbV2Device does not list makes it throw.
            availDevices = USB.USBDeviceScanner.
                            GetUSBDeviceInfoList(USB.V3.FTDI.GetFTDIDeviceInfoList).
                            Where(Function(x) IsUsbV2Device(x.DeviceType) = True).
                            ToList()

            ' Both zero and several devices restart the loop, so the loop only ends when exactly
            ' one V2 device is present. That is why First() below cannot fail.
            If availDevices.Count = 0 Then

                Console.WriteLine()
                Console.WriteLine("Failure: No device connected")
                Console.WriteLine()
                Continue Do

            ElseIf availDevices.Count > 1 Then

                Console.WriteLine()
                Console.WriteLine(Translate._P("Failure: %1 devices connected", availDevices.Count))
                Console.WriteLine()
                Continue Do

            End If

            Exit Do

        Loop

        deviceToFlash = availDevices.First()

        'show info ond request confirmation
        Do

            ' The menu is shown again after any unrecognised input. Empty input takes the
            ' bracketed default [3], which cancels.
            Console.WriteLine("Following device found:")
            Console.WriteLine("=======================")
            Console.WriteLine("Device type: " & Util.GetDeviceTypeName(deviceToFlash.DeviceType))
            Console.WriteLine("Mac-Id: " & deviceToFlash.MacId)
            Console.WriteLine("Serial No: " & deviceToFlash.SerialNo)
            Console.WriteLine("FW-Revision: " & deviceToFlash.FirmwareRevision)
            Console.WriteLine("=======================")
            Console.WriteLine()
            Console.WriteLine("Proceed with firmware flash?")
            Console.WriteLine("1. Flash firmware once (recommended)")
            Console.WriteLine("2. Infinite flash loop (debugging, use on your own risk)")
            Console.WriteLine("3. Cancel")
            Console.WriteLine()
            Console.Write("Please select an option [3]: ")
            userInput = Console.ReadLine()

            ' Console.ReadLine returns Nothing at end of input. VB's "=" treats Nothing as equal
            ' to "", so that case also cancels instead of looping forever.
            If userInput = "" Or userInput = "3" Then

                Exit Sub

            ElseIf userInput = "1" Then

                flashInfinite = False
                Exit Do

            ElseIf userInput = "2" Then

                flashInfinite = True
                Exit Do

            Else

                Console.WriteLine()
                Continue Do

            End If

        Loop

        ' Counts completed updates. It is printed after each success, which matters mainly in the
        ' infinite-loop mode.
        Dim numUpdate As Integer = 1

        Do

            Dim devConnectionOk As Boolean = False

            ' Retries once a second until the device can be opened over V2 USB. The test
            ' connection is disposed before the update starts, so UpdateDevice works on a device
            ' with no connection held open by this method.
            While Not devConnectionOk

                Console.WriteLine("Prüfe, ob USB-Verbindung zu Gerät hergestellt werden kann")

                Using usbc As New USB.V2.USBComm

                    ' Open is given the serial number and 0 as its second argument, the same call
                    ' ScanUSBV2 uses to read Ethernet settings.
                    If usbc.Open(deviceToFlash.SerialNo, 0) Then

                        Console.WriteLine("USB-Verbindung erfolgreich, Firmware-Update wird gestartet")

                        devConnectionOk = True
                        Exit While

                    End If

                End Using

                Console.WriteLine("USB-Verbindung fehlgeschlagen")
                Threading.Thread.Sleep(1000)

            End While

            Dim errorMsg As String = ""

            ' UpdateDevice reports failure through its return value and fills errorMsg through the
            ' ByRef argument. Progress is written through the ConsoleProgressWriter instance.
            If Not USB.V2.ASFILib.UpdateDevice(deviceToFlash.SerialNo,
                                            deviceToFlash.DeviceType,
                                            New ConsoleProgressWriter(),
                                            False,
                                            Nothing,
                                            errorMsg) Then

                ' Any failed update ends the whole method, including the infinite loop, so a
                ' failure is never retried automatically.
                Console.WriteLine("Update nicht erfolgreich: " & errorMsg)
                Exit Sub

            End If

            Console.WriteLine("Anzahl Updates ausgeführt: " & numUpdate)
            ' The 10-second pause also runs after a single flash, before the loop condition is
            ' checked.
            Threading.Thread.Sleep(10000)
            numUpdate += 1

        Loop While flashInfinite

    End Sub

    ''' <summary>
    ''' Returns true if device is a USB WIN V2 device
    ''' </summary>
    Friend Shared Function IsUsbV2Device(devType As DeviceTypeEnum)

        ' The unextended CELL and GATEWAY types return False and the other five listed types
        ' return True. Any value not listed throws InvalidEnumException instead of returning
        ' False, so callers that filter device lists fail on an unknown type.
        Select Case devType
            Case DeviceTypeEnum.CELL
                Return False
            Case DeviceTypeEnum.CENTRAL
                Return True
            Case DeviceTypeEnum.GATEWAY
                Return False
            Case DeviceTypeEnum.EXTENDEDCELL
                Return True
            Case DeviceTypeEnum.EXTENDEDGATEWAY
                Return True
            Case DeviceTypeEnum.EXTENDEDREPEATER
                Return True
            Case DeviceTypeEnum.REPEATER
                Return True
            Case Else
                Throw New InvalidEnumException()
        End Select

    End Function

    ''' <summary>
    ''' Returns true if device is a USB WIN V3 device
    ''' </summary>
    Friend Shared Function IsUsbV3Device(devType As DeviceTypeEnum)

        ' This is the exact opposite of IsUsbV2Device for the same seven values: only CELL and
        ' GATEWAY are V3. No listed type is both, and an unlisted value throws here too.
        Select Case devType
            Case DeviceTypeEnum.CELL
                Return True
            Case DeviceTypeEnum.CENTRAL
                Return False
            Case DeviceTypeEnum.GATEWAY
                Return True
            Case DeviceTypeEnum.EXTENDEDCELL
                Return False
            Case DeviceTypeEnum.EXTENDEDGATEWAY
                Return False
            Case DeviceTypeEnum.EXTENDEDREPEATER
                Return False
            Case DeviceTypeEnum.REPEATER
                Return False
            Case Else
                Throw New InvalidEnumException()
        End Select

    End Function

    ''' <summary>
    ''' Performs configuration writing for V3 Devices
    ''' </summary>
    Public Shared Sub SetDeviceV3Config()

        ' Writes a configuration file to a V3 device and checks it. The steps run in order: pick
        ' the device, load the file, check that the types match, write over one connection, then
        ' read back over a fresh connection and compare.
        Console.Clear()

        Dim selectedDevice As DeviceTableEntry
        Try
            ' ListAndPickDeviceV3 has already printed why no device was chosen, so the exception
            ' only needs to end this method.
            selectedDevice = DevDiagToolBox.ListAndPickDeviceV3()

        Catch ex As ObjectNotFoundException

            Return

        End Try

        Dim info As USB.DeviceInfo

        Try

            ' LoadConfigurationFromFile returns Nothing when the dialog is cancelled and lets file
            ' and XML errors propagate to the two Catch blocks below.
            info = DevDiagToolBox.LoadConfigurationFromFile(selectedDevice.DeviceType)

        Catch ex As IOException

            Console.WriteLine("This file could not be opened." & Chr(13) & Chr(10) & "Error message: " & ex.Message)
            Console.WriteLine()
            Return

        Catch ex As InvalidOperationException

            ' XmlSerializer.Deserialize wraps malformed or mismatched XML in an
            ' InvalidOperationException, so this branch covers files that open but do not contain
            ' a valid DeviceInfo.
            Console.WriteLine("This file could not be read." & Chr(13) & Chr(10) & "Error message: " & ex.Message)
            Console.WriteLine()
            Return

        End Try

        'out of try-catch-block!!!
        If info Is Nothing Then

            Console.WriteLine("No configuration file selected.")
            Console.WriteLine()
            Return

        End If

        ' This stops a gateway file from being written to a cell, or the reverse. The loaded
        ' file's own DeviceType is the value checked.
        If selectedDevice.DeviceType <> info.DeviceType Then

            Console.WriteLine("The selected configuration file dosen't match the selected device type.")
            Console.WriteLine()
            Return

        End If

        Dim result As List(Of MemberCompareResult)

        Select Case selectedDevice.DeviceType

            Case DeviceTypeEnum.GATEWAY

                Dim gwConfig As USB.V3.GatewayConfig

                Console.Write("Write config to Gateway... ")

                ' The write connection is closed before verification starts, so the read-back
                ' below uses a new connection and reflects what the device stored.
                Using c As New USB.V3.USBComm()

                    c.Open(selectedDevice.SerialNo, USB.V3.USBCommConnectionConfiguration.DefaultConfiguration)
                    gwConfig = DevDiagToolBox.GetGatewayConfigFromDeviceInfo(info)
                    c.SaveGatewayConfig(gwConfig)

                End Using

                Console.WriteLine("Ok")
                Console.Write("Check written config... ")

                Using c As New USB.V3.USBComm

                    c.Open(selectedDevice.SerialNo, USB.V3.USBCommConnectionConfiguration.DefaultConfiguration)
                    ' The config that was sent is the first argument, so in the printed table
                    ' "Value from file" means the sent value and "Value from Device" means the
                    ' value read back.
                    result = CompareDeviceV3Config(gwConfig, c.GetGatewayConfig())

                End Using

            Case DeviceTypeEnum.CELL

                Dim devConfig As USB.V3.DeviceConfig

                Console.Write("Write config to Device... ")

                Using c As New USB.V3.USBComm()

                    c.Open(selectedDevice.SerialNo, USB.V3.USBCommConnectionConfiguration.DefaultConfiguration)
                    devConfig = DevDiagToolBox.GetDeviceConfigFromDeviceInfo(info)
                    c.SaveDeviceConfig(devConfig)

                End Using

                Console.WriteLine("Ok")
                Console.Write("Check written config... ")

                Using c As New USB.V3.USBComm

                    c.Open(selectedDevice.SerialNo, USB.V3.USBCommConnectionConfiguration.DefaultConfiguration)
                    result = CompareDeviceV3Config(devConfig, c.GetDeviceConfig())

                End Using

            Case Else

                ' ListAndPickDeviceV3 only offers V3 devices (CELL and GATEWAY), and
                ' LoadConfigurationFromFile already throws for other types.
                Throw New NotSupportedException()

        End Select

        ' When the write step throws, nothing is printed here; the exception leaves the method
        ' before any comparison.
        DevDiagToolBox.PrintCompareResult(result)
        Console.WriteLine()

    End Sub

    ''' <summary>
    ''' Lists devices found by a UDP service query. Only CENTRAL and GATEWAY services are shown, and
    ''' every other service type is ignored.
    ''' </summary>
    Public Shared Sub ScanUDP()

        Dim udpScan As New UDPLocator.NetworkScan()
        Dim allServices As List(Of UDPLocator.ServiceInfo)
        Dim lanDevices As New List(Of DeviceTableEntry)
        Dim gatewayDevices As New List(Of DeviceTableEntry)

        allServices = udpScan.QueryServices()

        'devices
        For Each lanService As UDPLocator.ServiceInfo In allServices.Where(Function(x) x.Type = DeviceTypeEnum.CENTRAL)

            ' Only CENTRAL entries get a ping and an HTTP connect test. Each test runs one at a
            ' time per device, so a slow or unreachable device delays the whole listing.
            Dim deviceEntry As New DeviceTableEntry()

            deviceEntry.DeviceType = lanService.Type
            deviceEntry.MacId = lanService.MacId
            deviceEntry.IPAddress = lanService.IPAddress
            deviceEntry.Port = lanService.TcpPort
            deviceEntry.Ping = DevDiagToolBox.CheckPing(lanService.IPAddress)

            ' CheckTcpIp returns True even for an HTTP 401 response, so "OK" means the device
            ' answered, not that its password was accepted.
            If DevDiagToolBox.CheckTcpIp(lanService.IPAddress, lanService.TcpPort) Then

                deviceEntry.ConnectOk = "OK"

            Else

                deviceEntry.ConnectOk = "FAIL"

            End If

            lanDevices.Add(deviceEntry)

        Next

        'gateways
        For Each gatewayService As UDPLocator.ServiceInfo In allServices.Where(Function(x) x.Type = DeviceTypeEnum.GATEWAY)

            Dim deviceEntry As New DeviceTableEntry()

            deviceEntry.DeviceType = gatewayService.Type
            deviceEntry.MacId = gatewayService.MacId
            deviceEntry.IPAddress = gatewayService.IPAddress
            deviceEntry.Port = gatewayService.TcpPort
            ' Gateways are listed with their NetId but with no ping or connect test, which matches
            ' the columns of WriteGatewayDeviceTable.
            deviceEntry.NetId = gatewayService.NetId

            gatewayDevices.Add(deviceEntry)

        Next

        Console.WriteLine(Translate._C("Detected %1:", Util.GetDeviceTypeName(DeviceTypeEnum.CENTRAL)))
        Console.WriteLine()

        ' An empty section prints "<None>" instead of a header-only table.
        If lanDevices.Count > 0 Then

            WriteNetworkDeviceTable(lanDevices)

        Else

            Console.WriteLine("<None>")

        End If

        Console.WriteLine()
        Console.WriteLine(Translate._C("Detected %1:", Util.GetDeviceTypeName(DeviceTypeEnum.GATEWAY)))
        Console.WriteLine()

        If gatewayDevices.Count > 0 Then

            WriteGatewayDeviceTable(gatewayDevices)

        Else

            Console.WriteLine("<None>")

        End If

        Console.WriteLine()

    End Sub

    ''' <summary>
    ''' Asks for a host and port, then reports the ping result and the HTTP reachability of that
    ''' host.
    ''' </summary>
    Public Shared Sub ConnectTcpIp()

        Dim hostname As String
        Dim tcpPort As Integer
        Dim tmp As String

        Console.WriteLine()

        Console.Write("Enter hostname: ")
        hostname = Console.ReadLine()
        ' Also catches Nothing from ReadLine at end of input, because VB's "=" treats Nothing as
        ' equal to "".
        If hostname = "" Then

            Console.WriteLine("Invalid hostname")
            Console.WriteLine()
            Return

        End If

        Console.Write("Enter port [80]: ")
        tmp = Console.ReadLine()

        ' An empty answer takes the bracketed default port 80.
        If tmp = "" Then

            tcpPort = 80

        Else

            ' Val reads the leading numeric part of the text and returns 0 when there is none. For
            ' example, "8080" gives 8080, "8080x" gives 8080 and "abc" gives 0.
            tcpPort = Val(tmp)

        End If

        ' A zero result, whether typed as "0" or coming from text that is not a number, is
        ' rejected as an invalid port.
        If tcpPort = 0 Then

            Console.WriteLine("Invalid port")
            Console.WriteLine()
            Return

        End If

        Console.WriteLine()
        Console.WriteLine("Ping: " & CheckPing(hostname))

        If CheckTcpIp(hostname, tcpPort) Then

            Console.WriteLine("Connect: OK")

        Else

            Console.WriteLine("Connect: FAIL")

        End If

        Console.WriteLine()

    End Sub


    ''' <summary>
    ''' Returns the round-trip time as text, such as "12ms", or "FAIL". The result is a display
    ''' string, not a number.
    ''' </summary>
    Private Shared Function CheckPing(hostname As String) As String

        Dim ret As System.Net.NetworkInformation.PingReply

        ' Send throws for cases such as a hostname that cannot be resolved. Every such exception
        ' is turned into "FAIL".
        Try
            Using p As New System.Net.NetworkInformation.Ping()
                ret = p.Send(hostname)
            End Using
        Catch ex As Exception
            Return "FAIL"
        End Try


        ' A reply with a status other than Success, such as a timeout, is also reported as "FAIL".
        If ret.Status = System.Net.NetworkInformation.IPStatus.Success Then

            Return ret.RoundtripTime & "ms"

        Else

            Return "FAIL"

        End If

    End Function

    ''' <summary>
    ''' Performs configuration reading for V3 Devices
    ''' </summary>
    Public Shared Sub GetDeviceV3Config()

        ' Reads the configuration of a chosen V3 device, prints it in the layout for its type, and
        ' can then save it to an XML file.
        Dim devInfo As USB.DeviceInfo = Nothing
        Console.Clear()

        Dim selectedDevice As DeviceTableEntry

        Try
            selectedDevice = ListAndPickDeviceV3()

        Catch ex As ObjectNotFoundException

            Return

        End Try

        ' The connection is closed before anything is displayed, so devInfo is the only data used
        ' from here on.
        Using c As New USB.V3.USBComm()

            c.Open(selectedDevice.SerialNo, USB.V3.USBCommConnectionConfiguration.DefaultConfiguration)
            devInfo = c.GetDeviceInfo()

        End Using

        If devInfo Is Nothing Then

            Console.WriteLine("unknown Error getting configuration from device")
            Console.WriteLine()
            Return

        End If

        Console.WriteLine()
        Console.WriteLine(Translate._P("%1 Configuration:", Util.GetDeviceTypeName(devInfo.DeviceType)))
        Console.WriteLine()

        ' Only GATEWAY and CELL have a display layout. Other types throw, although
        ' ListAndPickDeviceV3 only offers these two.
        Select Case devInfo.DeviceType

            Case DeviceTypeEnum.GATEWAY

                DisplayGatewayConfiguration(devInfo)

            Case DeviceTypeEnum.CELL

                DisplayDeviceConfiguration(devInfo)

            Case Else
                Throw New InvalidEnumException()
        End Select

        Console.Write("Do you want to save the configuration to file? [y/N]")

        ' Appending "" turns a Nothing from ReadLine into an empty string before ToUpperInvariant
        ' is called. Only "y" or "Y" saves, so the default is No.
        If (Console.ReadLine() & "").ToUpperInvariant = "Y" Then
            SaveConfigurationToFile(devInfo)
        End If

        Console.WriteLine()

    End Sub

    ''' <summary>
    ''' Shows a save dialog and writes devInfo as XML to the chosen file. Nothing is written when
    ''' the dialog is cancelled.
    ''' </summary>
    Private Shared Sub SaveConfigurationToFile(devInfo As USB.DeviceInfo)

        If devInfo Is Nothing Then
            Throw New ArgumentNullException("devInfo")
        End If

        Dim fileName As String
        Dim fStream As FileStream = Nothing

        ' Showing a Windows Forms common dialog requires the calling thread to run in a
        ' single-threaded apartment.
        Using saveDialog As New SaveFileDialog()

            saveDialog.AddExtension = True
            saveDialog.CheckPathExists = True
            saveDialog.OverwritePrompt = True

            ' The suggested file name is the MAC id plus an extension for the type. For example, a
            ' cell with MacId "A1B2" suggests "A1B2.devconfig". Other types get no suggested name
            ' or filter.
            If devInfo.DeviceType = DeviceTypeEnum.CELL Then

                saveDialog.FileName = devInfo.MacId & ".devconfig"
                saveDialog.DefaultExt = ".devconfig"
                saveDialog.Filter = "Device Configuration files (*.devconfig)|*.devconfig|All files (*.*)|*.*"

            ElseIf devInfo.DeviceType = DeviceTypeEnum.GATEWAY Then

                saveDialog.FileName = devInfo.MacId & ".gatewayconfig"
                saveDialog.DefaultExt = ".gatewayconfig"
                saveDialog.Filter = "Gateway Configuration file (*.gatewayconfig)|*.gatewayconfig|All files (*.*)|*.*"

            End If

            ' The dialog is disposed when the Using block ends, and fileName is only read after a
            ' confirmed dialog.
            If saveDialog.ShowDialog() = DialogResult.OK Then

                fileName = saveDialog.FileName

            Else

                Return

            End If

        End Using

        Try

            ' FileMode.Create truncates an existing file. The dialog's OverwritePrompt is the only
            ' confirmation before that happens.
            fStream = File.Open(fileName, FileMode.Create)
            ' The serializer is built for the runtime type of devInfo, so a derived type is
            ' written with its own members.
            Dim ser As New XmlSerializer(devInfo.[GetType]())
            ser.Serialize(fStream, devInfo)
            fStream.Flush()

        Finally

            If fStream IsNot Nothing Then
                fStream.Close()
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Lets the user pick a configuration file for the given type and deserializes it. It returns
    ''' Nothing when the dialog is cancelled and throws InvalidEnumException for types other than
    ''' GATEWAY and CELL.
    ''' </summary>
    Private Shared Function LoadConfigurationFromFile(deviceType As DeviceTypeEnum) As USB.DeviceInfo

        Dim fileName As String
        Dim fStream As FileStream = Nothing
        Dim result As USB.DeviceInfo = Nothing

        Using loadDialog As New OpenFileDialog

            loadDialog.CheckPathExists = True
            loadDialog.CheckFileExists = True
            loadDialog.Multiselect = False

            ' The filter is chosen from the type of the selected device, but "All files" is still
            ' offered. The type stored in the file is checked by the caller, not here.
            Select Case deviceType

                Case DeviceTypeEnum.GATEWAY
                    loadDialog.Filter = "Gateway Configuration file (*.gatewayconfig)|*.gatewayconfig|All files (*.*)|*.*"

                Case DeviceTypeEnum.CELL
                    loadDialog.Filter = "Device Configuration files (*.devconfig)|*.devconfig|All files (*.*)|*.*"

                Case Else
                    Throw New InvalidEnumException()

            End Select

            loadDialog.FilterIndex = 0
            loadDialog.RestoreDirectory = True

            If loadDialog.ShowDialog() = DialogResult.OK Then

                fileName = loadDialog.FileName

            Else

                Return Nothing

            End If

        End Using

        ' Exceptions from File.Open or Deserialize are not caught here; SetDeviceV3Config catches
        ' IOException and InvalidOperationException. The Finally block still closes the stream on
        ' those paths.
        Try

            fStream = File.Open(fileName, FileMode.Open)
            ' The file is always read as USB.DeviceInfo, the declared type that
            ' SaveConfigurationToFile writes.
            Dim ser As New XmlSerializer(GetType(USB.DeviceInfo))

            result = DirectCast(ser.Deserialize(fStream), USB.DeviceInfo)

        Finally

            If fStream IsNot Nothing Then
                fStream.Close()
            End If

        End Try

        Return result

    End Function

    ''' <summary>
    ''' Builds table rows for the V3 devices found in the given FTDI list. It is shared by ScanUSB
    ''' and ListAndPickDeviceV3, so both see the same filtering and order.
    ''' </summary>
    Public Shared Function ScanUSBV3(ftdiDeviceInfoList As List(Of USB.FTDI.FTDIDeviceInfo)) As USBScanResult

        Dim scanResult As New USBScanResult
        Dim allDevices As List(Of USB.DeviceInfo)


        allDevices = USB.USBDeviceScanner.GetUSBDeviceInfoList(ftdiDeviceInfoList)

        ' IsUsbV3Device throws for a device type it does not list, so one such device aborts the
        ' whole scan.
        Dim foundDevices = (From d As USB.DeviceInfo In allDevices Where IsUsbV3Device(d.DeviceType) = True).ToList
        ' DeviceCount is set from the filtered list, so here it always equals the number of rows
        ' added below.
        scanResult.DeviceCount = foundDevices.Count

        ' Rows are sorted by the enum value of DeviceType, so devices of the same type are listed
        ' together.
        For Each dev As USB.DeviceInfo In foundDevices.OrderBy(Function(x) x.DeviceType)

            Dim usbDeviceEntry As New DeviceTableEntry()

            usbDeviceEntry.DeviceType = dev.DeviceType
            usbDeviceEntry.MacId = dev.MacId
            usbDeviceEntry.FWRevision = dev.FirmwareRevision
            usbDeviceEntry.SerialNo = dev.SerialNo
            ' RadioConfigV3 is read for every V3 device, while the Ethernet fields are only read
            ' for gateways.
            usbDeviceEntry.NetId = dev.RadioConfigV3.NetId

            If dev.DeviceType = DeviceTypeEnum.GATEWAY Then

                'Get Gateway Info
                usbDeviceEntry.IPAddress = dev.EthernetConfig.IPAddress
                usbDeviceEntry.Port = dev.EthernetConfig.TcpPort
                usbDeviceEntry.PW = dev.EthernetConfig.GatewayConnectPW

            End If

            scanResult.DeviceInfos.Add(usbDeviceEntry)

        Next


        Return scanResult

    End Function

    ''' <summary>
    ''' Writes the entries to the console with aligned values
    ''' </summary>
    ''' <param name="data">Data to display</param>
    Private Shared Sub DisplayContent(data As Dictionary(Of String, String))

        ' A Nothing or empty dictionary prints nothing, which also keeps Max from throwing on an
        ' empty sequence.
        If data IsNot Nothing AndAlso data.Any Then

            'align the colon
            Dim maxKeyLenght As Integer = data.Max(Function(x) x.Key.Length)

            For Each entry In data

                ' Each "Key: " is padded to the longest key plus 2, so all values start in the
                ' same column. For example, with keys "MacId" (5) and "FirmwareRevision" (16),
                ' "MacId: " is padded to 18 characters.
                Console.WriteLine((entry.Key & ": ").PadRight(maxKeyLenght + 2, " "c) & entry.Value)

            Next

        End If

    End Sub

    ''' <summary>
    ''' Lists the device, Ethernet and radio channel settings of a gateway DeviceInfo. It expects
    ''' EthernetConfig and RadioConfigV3 to be filled in.
    ''' </summary>
    Private Shared Sub DisplayGatewayConfiguration(devInfo As USB.DeviceInfo)

        Dim dataForDisplay As New Dictionary(Of String, String)

        ' DeviceType is shown as its numeric byte value, while GetDeviceV3HardwareInfo shows the
        ' type name.
        dataForDisplay.Add("DeviceType", CStr(CByte(devInfo.DeviceType)))
        dataForDisplay.Add("SerialNo", devInfo.SerialNo)
        dataForDisplay.Add("MacId", devInfo.MacId)
        dataForDisplay.Add("FirmwareRevision", CStr(devInfo.FirmwareRevision))
        dataForDisplay.Add("UseDHCP", CStr(devInfo.EthernetConfig.UseDHCP))
        dataForDisplay.Add("IPAddress", devInfo.EthernetConfig.IPAddress)
        dataForDisplay.Add("Gateway", devInfo.EthernetConfig.Gateway)
        dataForDisplay.Add("Netmask", devInfo.EthernetConfig.Netmask)
        dataForDisplay.Add("DNS", devInfo.EthernetConfig.DNS)
        dataForDisplay.Add("TcpPort", CStr(devInfo.EthernetConfig.TcpPort))
        dataForDisplay.Add("EthernetMac", devInfo.EthernetConfig.EthernetMac)
        dataForDisplay.Add("ConnectPW", devInfo.EthernetConfig.GatewayConnectPW)
        dataForDisplay.Add("NetId", devInfo.RadioConfigV3.NetId)
        dataForDisplay.Add("EnableChannel1", CStr(devInfo.RadioConfigV3.EnableChannel1))
        dataForDisplay.Add("EnableChannel2", CStr(devInfo.RadioConfigV3.EnableChannel2))
        dataForDisplay.Add("EnableChannel3", CStr(devInfo.RadioConfigV3.EnableChannel3))
        dataForDisplay.Add("EnableChannel4", CStr(devInfo.RadioConfigV3.EnableChannel4))
        dataForDisplay.Add("EnableChannel5", CStr(devInfo.RadioConfigV3.EnableChannel5))
        dataForDisplay.Add("EnableChannel6", CStr(devInfo.RadioConfigV3.EnableChannel6))

        DisplayContent(dataForDisplay)

    End Sub

    ''' <summary>
    ''' Lists the identity, NetId and the three per-tier settings of Tier1 to Tier4 of a cell
    ''' DeviceInfo. It expects RadioConfigV3 and SlaveTiersConfig to be filled in.
    ''' </summary>
    Private Shared Sub DisplayDeviceConfiguration(devInfo As USB.DeviceInfo)

        Dim dataForDisplay As New Dictionary(Of String, String)

        dataForDisplay.Add("DeviceType", CStr(CByte(devInfo.DeviceType)))
        dataForDisplay.Add("SerialNo", devInfo.SerialNo)
        dataForDisplay.Add("MacId", devInfo.MacId)
        dataForDisplay.Add("FirmwareRevision", CStr(devInfo.FirmwareRevision))
        dataForDisplay.Add("NetId", devInfo.RadioConfigV3.NetId)

        dataForDisplay.Add("Tier1.CanControl", CStr(devInfo.SlaveTiersConfig.Tier1.CanControl))
        dataForDisplay.Add("Tier1.CanBlink", CStr(devInfo.SlaveTiersConfig.Tier1.CanBlink))
        dataForDisplay.Add("Tier1.PowerOnState", CStr(devInfo.SlaveTiersConfig.Tier1.PowerOnState))
        dataForDisplay.Add("Tier2.CanControl", CStr(devInfo.SlaveTiersConfig.Tier2.CanControl))
        dataForDisplay.Add("Tier2.CanBlink", CStr(devInfo.SlaveTiersConfig.Tier2.CanBlink))
        dataForDisplay.Add("Tier2.PowerOnState", CStr(devInfo.SlaveTiersConfig.Tier2.PowerOnState))
        dataForDisplay.Add("Tier3.CanControl", CStr(devInfo.SlaveTiersConfig.Tier3.CanControl))
        dataForDisplay.Add("Tier3.CanBlink", CStr(devInfo.SlaveTiersConfig.Tier3.CanBlink))
        dataForDisplay.Add("Tier3.PowerOnState", CStr(devInfo.SlaveTiersConfig.Tier3.PowerOnState))
        dataForDisplay.Add("Tier4.CanControl", CStr(devInfo.SlaveTiersConfig.Tier4.CanControl))
        dataForDisplay.Add("Tier4.CanBlink", CStr(devInfo.SlaveTiersConfig.Tier4.CanBlink))
        dataForDisplay.Add("Tier4.PowerOnState", CStr(devInfo.SlaveTiersConfig.Tier4.PowerOnState))

        DisplayContent(dataForDisplay)

    End Sub

    ''' <summary>
    ''' Reads and prints the hardware information of a chosen V3 device. The Ethernet MAC is only
    ''' included for gateways.
    ''' </summary>
    Public Shared Sub GetDeviceV3HardwareInfo()

        Dim selectedDevice As DeviceTableEntry
        Dim hardwareInfo As USB.V3.DeviceHardwareInfo = Nothing
        Console.Clear()

        Dim dataForDisplay As Dictionary(Of String, String)
        Try
            selectedDevice = ListAndPickDeviceV3()

        Catch ex As ObjectNotFoundException

            Return

        End Try

        Using c As New USB.V3.USBComm()

            ' The connection is only kept open for the single GetHardwareInfo call.
            c.Open(selectedDevice.SerialNo, USB.V3.USBCommConnectionConfiguration.DefaultConfiguration)
            hardwareInfo = c.GetHardwareInfo()

        End Using

        If hardwareInfo Is Nothing Then

            Console.WriteLine("unknown Error getting hardware information from device")
            Console.WriteLine()
            Return

        End If

        Console.WriteLine()
        Console.WriteLine("Hardware Information:")
        Console.WriteLine()

        dataForDisplay = New Dictionary(Of String, String)

        dataForDisplay.Add("DeviceType", Util.GetDeviceTypeName(hardwareInfo.DeviceType))

        ' The serial number comes from the selection table, not from hardwareInfo.
        dataForDisplay.Add("Serial Number", selectedDevice.SerialNo)
        dataForDisplay.Add("MacId", hardwareInfo.MacId)
        dataForDisplay.Add("FirmwareRevision", CStr(hardwareInfo.FirmwareRevision))

        dataForDisplay.Add("Country", CStr(hardwareInfo.Country))

        If hardwareInfo.DeviceType = DeviceTypeEnum.GATEWAY Then
            dataForDisplay.Add("EthernetMac", hardwareInfo.EthernetMac)
        End If

        DisplayContent(dataForDisplay)
        Console.WriteLine()

    End Sub

    ''' <summary>
    ''' Scans the connected USB V2 devices
    ''' </summary>
    ''' <param name="ftdiDeviceInfoList"></param>
    Private Shared Function ScanUSBV2(ftdiDeviceInfoList As List(Of USB.FTDI.FTDIDeviceInfo)) As USBScanResult

        ' Builds table rows for the V2 devices found in the given FTDI list. For CENTRAL devices
        ' it also opens a V2 USB connection to read their Ethernet settings. DeviceCount is not
        ' set in this method.
        Dim scanResult As New USBScanResult()
        Dim allDevices As List(Of USB.DeviceInfo)

        allDevices = USB.USBDeviceScanner.GetUSBDeviceInfoList(ftdiDeviceInfoList).Where(Function(x) IsUsbV2Device(x.DeviceType) = True).ToList()

        For Each usbDevice In allDevices

            Dim usbEntry As New DeviceTableEntry

            usbEntry.DeviceType = usbDevice.DeviceType
            usbEntry.MacId = usbDevice.MacId
            usbEntry.FWRevision = usbDevice.FirmwareRevision
            usbEntry.SerialNo = usbDevice.SerialNo

            ' Only CENTRAL devices are asked for their Ethernet configuration. Other V2 types keep
            ' empty IP, port and PW fields.
            If usbDevice.DeviceType = DeviceTypeEnum.CENTRAL Then

                Dim lanConfig As USB.EthernetConfig = Nothing

                'Get Ethernet configuration
                Using c As New USB.V2.USBComm()

                    ' When Open fails, DoScanEthernet is skipped and lanConfig stays Nothing,
                    ' which produces the "read failed" marker below.
                    If c.Open(usbDevice.SerialNo, 0) Then

                        lanConfig = c.DoScanEthernet()

                    End If

                End Using

                ' "read failed" is put in the IP column so the table still shows a row for that
                ' device, while its port and password stay unset.
                If lanConfig Is Nothing Then
                    usbEntry.IPAddress = "read failed"
                Else
                    usbEntry.IPAddress = lanConfig.IPAddress
                    usbEntry.Port = lanConfig.TcpPort
                    usbEntry.PW = lanConfig.ConnectPW
                End If

            End If

            ' V2 devices have no NetId shown, and "n/a" keeps the column filled in the table.
            usbEntry.NetId = "n/a"

            scanResult.DeviceInfos.Add(usbEntry)

        Next

        Return scanResult

    End Function

    ''' <summary>
    ''' Lists all V2 and V3 USB devices in one table, V2 rows first, and reports how many FTDI
    ''' devices could not be shown.
    ''' </summary>
    Public Shared Sub ScanUSB()

        Dim foundDevicesCount As Integer = 0
        Dim usbDeviceEntries As New List(Of DeviceTableEntry)

        ' The FTDI list is read once and passed to both scans, so both work on the same snapshot
        ' of attached devices.
        Dim ftdiDeviceInfoList As List(Of USB.FTDI.FTDIDeviceInfo) = USB.V3.FTDI.GetFTDIDeviceInfoList()

        Dim scanUSBV2Result As USBScanResult = ScanUSBV2(ftdiDeviceInfoList)
        Dim scanUSBV3Result As USBScanResult = ScanUSBV3(ftdiDeviceInfoList)

        foundDevicesCount += scanUSBV2Result.DeviceCount
        foundDevicesCount += scanUSBV3Result.DeviceCount

        usbDeviceEntries.AddRange(scanUSBV2Result.DeviceInfos)
        usbDeviceEntries.AddRange(scanUSBV3Result.DeviceInfos)

        Console.WriteLine("Detected USB devices:")
        Console.WriteLine()

        If usbDeviceEntries.Count > 0 Then

            WriteUSBDeviceTable(usbDeviceEntries)

        Else

            Console.WriteLine("<None>")

        End If

        ' The note is printed only when fewer rows were built than the sum of the two DeviceCount
        ' values reported by the scans.
        If usbDeviceEntries.Count < foundDevicesCount Then

            Console.WriteLine()
            Console.WriteLine(Translate._P("%1 unknown FTDI devices connected, this maybe a:", foundDevicesCount - usbDeviceEntries.Count))
            Console.WriteLine("  - device currently connected to WIN connector service")
            Console.WriteLine("  - thrid party FTDI device")
            Console.WriteLine("  - unknown WIN device")
            Console.WriteLine("  - damaged WIN device")

        End If

        Console.WriteLine()

    End Sub

    ''' <summary>
    ''' Composite-format widths are minimums: a negative width left-aligns and a positive width
    ''' right-aligns. For example, {3,3} shows FW revision 7 as "  7". Longer values are not cut, so
    ''' they push the following columns to the right.
    ''' </summary>
    Private Shared Sub WriteUSBDeviceTable(list As List(Of DeviceTableEntry))

        Dim row As String = "{0,-20}  {1,-8}  {2,-10}  {3,3}  {4,-15}  {5,5}  {6,-8}  {7,-64}"

        Console.WriteLine(row, "Type", "MAC", "S/N", "FW", "IP", "Port", "NetId", "PW")

        For Each e As DeviceTableEntry In list

            Console.WriteLine(row, e.DeviceTypeName, e.MacId, e.SerialNo, e.FWRevision, e.IPAddress, e.Port, e.NetId, e.PW)

        Next

    End Sub

    ''' <summary>
    ''' Same column scheme as WriteUSBDeviceTable, with Ping and Connect holding the strings set in
    ''' ScanUDP.
    ''' </summary>
    Private Shared Sub WriteNetworkDeviceTable(list As List(Of DeviceTableEntry))

        Dim row As String = "{0,-20}  {1,-8}  {2,-15}  {3,5}  {4,4}  {5,7}  {6,-8}"

        Console.WriteLine(row, "Type", "MAC", "IP", "Port", "Ping", "Connect", "NetId")

        For Each e As DeviceTableEntry In list

            Console.WriteLine(row, e.DeviceTypeName, e.MacId, e.IPAddress, e.Port, e.Ping, e.ConnectOk, e.NetId)

        Next

    End Sub

    ''' <summary>
    ''' Gateway variant of the network table, without Ping and Connect columns because ScanUDP does
    ''' not test gateways.
    ''' </summary>
    Private Shared Sub WriteGatewayDeviceTable(list As List(Of DeviceTableEntry))

        Dim row As String = "{0,-20}  {1,-8}  {2,-15}  {3,5}  {4,-8}"

        Console.WriteLine(row, "Type", "MAC", "IP", "Port", "NetId")

        For Each e As DeviceTableEntry In list

            Console.WriteLine(row, e.DeviceTypeName, e.MacId, e.IPAddress, e.Port, e.NetId)

        Next

    End Sub

    ''' <summary>
    ''' Check for V3 Devices and list them to pick
    ''' </summary>
    Private Shared Function ListAndPickDeviceV3() As DeviceTableEntry

        Dim connectedV3PnPDevices As List(Of USB.FTDI.FTDIDeviceInfo)
        Dim result As DeviceTableEntry = Nothing
        Dim userInput As String = ""
        Dim scanResult As USBScanResult

        ' Prints the V3 devices and returns the one the user picks. When there is no device, an
        ' empty answer or an unknown serial number, it prints why and throws
        ' ObjectNotFoundException, which every caller catches to return.
        connectedV3PnPDevices = USB.V3.FTDI.GetFTDIDeviceInfoList()

        Console.WriteLine("Device List:")
        Console.WriteLine()

        scanResult = DevDiagToolBox.ScanUSBV3(connectedV3PnPDevices)

        ' With no V3 device attached there is nothing to pick, so the method throws right after
        ' printing the reason.
        If scanResult.DeviceCount > 0 Then

            DevDiagToolBox.WriteUSBDeviceTable(scanResult.DeviceInfos)

        Else

            Console.WriteLine("<None>")
            Console.WriteLine()
            Console.WriteLine("There are currently no Devices connected that support this function")
            Throw New ObjectNotFoundException()

        End If

        ' A single attached device is picked without asking. Its own serial number is used, so the
        ' lookup below always finds it.
        If scanResult.DeviceCount = 1 Then

            userInput = scanResult.DeviceInfos.ElementAt(0).SerialNo

        Else

            Console.Write("Enter the serial number of the device to set the configuration:")
            userInput = Console.ReadLine()

            If String.IsNullOrWhiteSpace(userInput) Then

                Console.WriteLine("Invalid serial number")

                Console.WriteLine()
                Throw New ObjectNotFoundException()

            End If

            ' The input is upper-cased before matching, so a serial number typed in lowercase
            ' matches an entry stored in uppercase.
            userInput = userInput.ToUpperInvariant()

        End If

        'get the device with the given serial number from the available devices-list
        result = scanResult.DeviceInfos.FirstOrDefault(Function(x) x.SerialNo = userInput)

        ' FirstOrDefault returns Nothing when no row has that serial number, and that case is
        ' reported like empty input.
        If result Is Nothing Then

            Console.WriteLine("Invalid serial number")

            Console.WriteLine()
            Throw New ObjectNotFoundException()

        End If

        Return result

    End Function

    ''' <summary>
    ''' Converts a loaded DeviceInfo into the GatewayConfig sent by SetDeviceV3Config. Its members
    ''' are later compared one by one with the config read back from the device.
    ''' </summary>
    Private Shared Function GetGatewayConfigFromDeviceInfo(info As USB.DeviceInfo) As USB.V3.GatewayConfig

        Dim config As New USB.V3.GatewayConfig

        ' DeviceType is set to GATEWAY whatever info holds. SetDeviceV3Config has already checked
        ' that the file type matches the device.
        config.DeviceType = DeviceTypeEnum.GATEWAY
        config.MacId = info.MacId
        config.Country = info.Country
        config.FirmwareVersion = info.FirmwareRevision

        ' The six enable flags are combined with Or into one flags value. For example, if only
        ' channels 1 and 3 are enabled, the result is Channel1 Or Channel3, and the disabled
        ' channels add 0.
        config.SupportedChannels = If(info.RadioConfigV3.EnableChannel1 = True, USB.V3.SupportedGatewayChannels.Channel1, 0)
        config.SupportedChannels = config.SupportedChannels Or If(info.RadioConfigV3.EnableChannel2 = True, USB.V3.SupportedGatewayChannels.Channel2, 0)
        config.SupportedChannels = config.SupportedChannels Or If(info.RadioConfigV3.EnableChannel3 = True, USB.V3.SupportedGatewayChannels.Channel3, 0)
        config.SupportedChannels = config.SupportedChannels Or If(info.RadioConfigV3.EnableChannel4 = True, USB.V3.SupportedGatewayChannels.Channel4, 0)
        config.SupportedChannels = config.SupportedChannels Or If(info.RadioConfigV3.EnableChannel5 = True, USB.V3.SupportedGatewayChannels.Channel5, 0)
        config.SupportedChannels = config.SupportedChannels Or If(info.RadioConfigV3.EnableChannel6 = True, USB.V3.SupportedGatewayChannels.Channel6, 0)

        config.NetId = info.RadioConfigV3.NetId

        ' The Ethernet fields map one to one from EthernetConfig, so that section must be present
        ' in the loaded file.
        config.ConnectionPassword = info.EthernetConfig.GatewayConnectPW
        config.DNSServerIPAddress = info.EthernetConfig.DNS
        config.EthernetMac = info.EthernetConfig.EthernetMac
        config.Gateway = info.EthernetConfig.Gateway
        config.IPAddress = info.EthernetConfig.IPAddress
        config.Netmask = info.EthernetConfig.Netmask
        config.TcpPort = info.EthernetConfig.TcpPort
        config.UseDHCP = info.EthernetConfig.UseDHCP

        Return config

    End Function

    ''' <summary>
    ''' Sends a reset to a chosen V3 device, then polls for up to 30 seconds until it answers again
    ''' over USB.
    ''' </summary>
    Public Shared Sub ResetDeviceV3()

        Dim selectedDevice As DeviceTableEntry
        Dim _success As Boolean = False
        Dim sw As Stopwatch

        Console.Clear()

        Try
            selectedDevice = ListAndPickDeviceV3()

        Catch ex As ObjectNotFoundException

            Return

        End Try

        Console.WriteLine("Open device connection and send reset command")

        ' The connection used for the reset is disposed first, because the device drops off the
        ' bus while it restarts and each poll below needs a new connection.
        Using c As New USB.V3.USBComm()

            c.Open(selectedDevice.SerialNo, USB.V3.USBCommConnectionConfiguration.DefaultConfiguration)
            c.ResetDevice()

        End Using

        ' The stopwatch starts after the reset command was sent, so the 30 seconds measure the
        ' restart time only.
        sw = New Stopwatch()
        sw.Start()

        ' The body always runs at least once, and the time limit is checked only after a failed
        ' attempt. An attempt that starts just before 30 seconds is still completed.
        Do

            Console.WriteLine("Try to establish connection to device...")
            Try

                ' A successful Open followed by GetHardwareInfo is taken as proof that the device
                ' is running again.
                Using c As New USB.V3.USBComm()

                    c.Open(selectedDevice.SerialNo, USB.V3.USBCommConnectionConfiguration.DefaultConfiguration)
                    c.GetHardwareInfo()
                    _success = True
                    ' Exit Do from inside the Using block still disposes the connection before the
                    ' loop is left.
                    Exit Do

                End Using

            Catch ex As USB.FTDI.FTDIException

                ' Only FTDIException counts as "device not ready yet". Any other exception leaves
                ' the method at once instead of being retried.
                Util.Sleep(200)

            End Try

        Loop While sw.ElapsedMilliseconds < 30000

        sw.Stop()

        ' _success is set only after a completed probe, so "Reset failed" means no probe succeeded
        ' within about 30 seconds.
        If _success Then

            Console.WriteLine("Reset successfully finished")

        Else

            Console.WriteLine("Reset failed")

        End If

        Console.WriteLine()

    End Sub

#End Region


End Class
