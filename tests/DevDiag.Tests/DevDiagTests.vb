Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Xml.Serialization
Imports GARNELIA.WIN
Imports GARNELIA.WIN.Devices
Imports Xunit

''' <summary>The jobs of the diagnostic console against the device stand-in (a fresh copy of the sample devices per test).</summary>
Public Class DevDiagTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own folder, removed with everything in it by Dispose.
    ''' </summary>
    Private ReadOnly mDir As String = Path.Combine(Path.GetTempPath(), "devdiag-" & Guid.NewGuid().ToString("N"))
    Private mServer As HttpListener

    Public Sub New()
        Directory.CreateDirectory(mDir)
        ' Each test works on its own copy of the sample devices. The variable points the device
        ' set at that copy.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Devices.sample.xml"), Path.Combine(mDir, "devices.xml"))
        Environment.SetEnvironmentVariable(DeviceSet.FILE_VARIABLE, Path.Combine(mDir, "devices.xml"))
        Environment.SetEnvironmentVariable(Configuration.DATA_DIR_VARIABLE, mDir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Only set by tests that start a server.
        mServer?.Stop()
        Directory.Delete(mDir, True)
    End Sub

    ''' <summary>
    ''' Each line of input answers one prompt of the job. The return value is everything the job
    ''' wrote to the console.
    ''' </summary>
    Private Shared Function Run(input As String, job As Action) As String
        Dim out As New StringWriter
        Console.SetIn(New StringReader(input))
        Console.SetOut(out)
        job()
        Return out.ToString()
    End Function

    ''' <summary>
    ''' Calls a private Shared method by name, with the arguments in order.
    ''' </summary>
    Private Shared Function CallPrivate(type As Type, name As String, ParamArray args As Object()) As Object
        Return type.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, args)
    End Function

    ''' <summary>
    ''' Reloads the file on each call, so it shows what the job saved.
    ''' </summary>
    Private Shared Function Device(serial As String) As SimulatedDevice
        Return DeviceSet.Load().Devices.First(Function(d) d.Info.SerialNo = serial)
    End Function

    Private Shared Function FreePort() As Integer
        ' Port 0 lets the system choose a free port. It is read back and released, so it is free
        ' only as of this check.
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Return port
    End Function

    ''' <summary>The simulated ethernet master (127.0.0.1 in the sample) on a free port, found by the network scan.</summary>
    Private Shared Function ScannedMasterPort() As Integer
        Dim devices As DeviceSet = DeviceSet.Load()
        ' The first device gets a free port, is saved, and is then found by a network scan. That
        ' port is returned.
        devices.Devices(0).Info.EthernetConfig.TcpPort = FreePort()
        devices.Save()
        Call New UDPLocator.NetworkScan().QueryServices()
        Return devices.Devices(0).Info.EthernetConfig.TcpPort
    End Function

    ''' <summary>An HTTP server on a free loopback port that answers every request with the status.</summary>
    Private Function StartServer(status As Integer) As Integer
        Dim port As Integer = FreePort()
        mServer = New HttpListener
        mServer.Prefixes.Add("http://127.0.0.1:" & port & "/")
        mServer.Start()
        ' Runs on the thread pool. GetContext blocks until a request arrives, and every request
        ' gets the same status.
        Task.Run(Sub()
                     While mServer.IsListening
                         Dim context = mServer.GetContext()
                         context.Response.StatusCode = status
                         context.Response.Close()
                     End While
                 End Sub)
        Return port
    End Function

    ''' <summary>Fills in the next file dialog as a user would: the file name, then Open or Save.</summary>
    Private Shared Sub AnswerFileDialog(fileName As String)
        ' Declared first so the lambda can remove itself. It runs on the first Idle that finds an
        ' open form.
        Dim handler As EventHandler = Nothing
        handler = Sub(s, e)
                      Dim dialog As Form = Application.OpenForms.Cast(Of Form).LastOrDefault()
                      If dialog Is Nothing Then Return
                      RemoveHandler Application.Idle, handler
                      Dim controls As List(Of Control) = AllControls(dialog)
                      controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                      ' Matches either button with its ampersand removed, so one helper serves
                      ' both open and save dialogs.
                      controls.OfType(Of Button).First(Function(b) {"Open", "Save"}.Contains(b.Text.Replace("&", ""))).PerformClick()
                  End Sub
        AddHandler Application.Idle, handler
    End Sub

    Private Shared Function AllControls(parent As Control) As List(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c))).ToList()
    End Function

    <Fact>
    Public Sub StartupRepeatsCancelledFirmwareUpdate()
        ' "y" answers the question whether to repeat the cancelled update. Afterwards the device's
        ' flag is cleared and it has the new firmware revision.
        Dim text As String = Run("y" & vbLf, Sub() CallPrivate(GetType(MainModule), "ScanFWUpdateRequired"))
        Assert.Contains("The firmware update of WIN Profi Net with S/N 'FTV2C001' has been cancelled.", text)
        Assert.Contains("Firmware update successfull written!", text)
        Assert.False(Device("FTV2C001").FirmwareUpdateCancelled)
        Assert.Equal(USB.V2.UpdateUtil.FIRMWARE_REVISION, Device("FTV2C001").Info.FirmwareRevision)
    End Sub

    <Fact>
    Public Sub ScanUSBListsDevicesWithEthernetSettings()
        ' Each device is one line. The columns are checked by their values.
        Dim lines As String() = Run("", AddressOf DevDiagToolBox.ScanUSB).Split(CChar(vbLf))
        Assert.Contains(lines, Function(l) l.StartsWith("WIN Profi Net") AndAlso l.Contains("FTV2C001") AndAlso l.Contains("8080  n/a") AndAlso l.Contains("c0ffee"))
        Assert.Contains(lines, Function(l) l.StartsWith("WIN R ") AndAlso l.Contains("FTV3R001") AndAlso l.Contains("4711"))
        Assert.Contains(lines, Function(l) l.StartsWith("WIN NetController") AndAlso l.Contains("8081  4711") AndAlso l.Contains("secret"))
    End Sub

    <Fact>
    Public Sub ScanUDPChecksMastersAndListsGateways()
        ' Called only for its effect: the master is saved with a free port and scanned before
        ' ScanUDP runs.
        ScannedMasterPort()
        Dim lines As String() = Run("", AddressOf DevDiagToolBox.ScanUDP).Split(CChar(vbLf))
        Assert.Contains(lines, Function(l) l.StartsWith("WIN Profi Net") AndAlso l.Contains("ms       OK"))
        Assert.Contains(lines, Function(l) l.StartsWith("WIN NetController") AndAlso l.Contains("8081  4711"))
    End Sub

    <Fact>
    Public Sub ConnectTcpIpCountsUnauthorizedAsConnected()
        ' The host, then the scanned port, each answers one prompt.
        Dim text As String = Run("127.0.0.1" & vbLf & ScannedMasterPort() & vbLf, AddressOf DevDiagToolBox.ConnectTcpIp)
        Assert.Contains("Ping: ", text)
        Assert.Contains("Connect: OK", text)
    End Sub

    <Fact>
    Public Sub ConnectTcpIpFailsOnOtherHttpErrors()
        ' A server that answers 404 to everything counts as a failed connection.
        Assert.Contains("Connect: FAIL", Run("127.0.0.1" & vbLf & StartServer(404) & vbLf, AddressOf DevDiagToolBox.ConnectTcpIp))
    End Sub

    <Fact>
    Public Sub FlashFirmwareOnce()
        ' "1" sets how many updates to run.
        Dim text As String = Run("1" & vbLf, AddressOf DevDiagToolBox.FlashFirmware)
        Assert.Contains("Serial No: FTV2C001", text)
        Assert.Contains("Anzahl Updates ausgeführt: 1", text)
        Assert.Equal(USB.V2.UpdateUtil.FIRMWARE_REVISION, Device("FTV2C001").Info.FirmwareRevision)
    End Sub

    <Fact>
    Public Sub HardwareInfoOfChosenDevice()
        ' Entered in lower case, yet the device is found.
        Dim text As String = Run("ftv3g001" & vbLf, AddressOf DevDiagToolBox.GetDeviceV3HardwareInfo)
        Assert.Contains("DeviceType:       WIN NetController", text)
        Assert.Contains("EthernetMac:      00:1C:20:02:00:01", text)
    End Sub

    <Fact>
    Public Sub UnknownSerialNumberIsRefused()
        Assert.Contains("Invalid serial number", Run("FT000000" & vbLf, AddressOf DevDiagToolBox.GetDeviceV3HardwareInfo))
    End Sub

    <Fact>
    Public Sub GetConfigPrintsAndSavesIt()
        Dim file As String = Path.Combine(mDir, "cell.devconfig")
        AnswerFileDialog(file)
        ' The serial number, then "y" to save. The save dialog is answered by the handler set up
        ' before.
        Dim text As String = Run("FTV3R001" & vbLf & "y" & vbLf, AddressOf DevDiagToolBox.GetDeviceV3Config)
        Assert.Contains("Tier4.PowerOnState: True", text)
        Using stream As FileStream = IO.File.OpenRead(file)
            Assert.Equal("1B4401", CType(New XmlSerializer(GetType(USB.DeviceInfo)).Deserialize(stream), USB.DeviceInfo).MacId)
        End Using
    End Sub

    <Fact>
    Public Sub SetConfigWritesAndPrintsDifferences()
        ' The changed copy is written to the file. The device keeps its own values until
        ' SetDeviceV3Config writes the file to it.
        Dim info As USB.DeviceInfo = Device("FTV3G001").Info
        info.MacId = "999999"
        info.RadioConfigV3.NetId = "0815"
        Dim file As String = Path.Combine(mDir, "gw.gatewayconfig")
        Using stream As FileStream = IO.File.Create(file)
            Call New XmlSerializer(GetType(USB.DeviceInfo)).Serialize(stream, info)
        End Using
        AnswerFileDialog(file)
        Dim text As String = Run("FTV3G001" & vbLf, AddressOf DevDiagToolBox.SetDeviceV3Config)
        ' Rows are padded to the header widths and show the file value before the device value.
        Assert.Contains("|MacId|999999         |1C2002           |", text)
        Assert.DoesNotContain("|NetId", text)
        Assert.Equal("0815", Device("FTV3G001").Info.RadioConfigV3.NetId)
    End Sub

    <Fact>
    Public Sub ResetWaitsForDevice()
        Dim text As String = Run("FTV3G001" & vbLf, AddressOf DevDiagToolBox.ResetDeviceV3)
        Assert.Contains("Try to establish connection to device...", text)
        Assert.Contains("Reset successfully finished", text)
    End Sub

    ''' <summary>In a terminal (a pty), where Mono refuses to set the window width.</summary>
    <Fact>
    Public Sub StartsInATerminalAndEmptyLineQuits()
        ' script runs the program in a pseudo-terminal and sends its own transcript to /dev/null.
        ' TERM tells the program what terminal it is in.
        Dim start As New ProcessStartInfo("script", "-qc ""mono WIN.DevDiag.exe"" /dev/null") With {
            .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory, .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True}
        start.EnvironmentVariables("TERM") = "xterm"
        Using diag As Process = Process.Start(start)
            diag.StandardInput.Write("n" & vbLf & "x" & vbLf)
            ' Closing input ends the answers after the two lines.
            diag.StandardInput.Close()
            Assert.Contains("Goodbye!", diag.StandardOutput.ReadToEnd())
        End Using
    End Sub

    <Fact>
    Public Sub CompareFindsDifferingValuesAndStrings()
        ' The two configurations differ in NetId and TcpPort only, so the two results are expected
        ' in sorted order.
        Dim a As New USB.V3.GatewayConfig With {.NetId = "1", .TcpPort = 80, .UseDHCP = True}
        Dim b As New USB.V3.GatewayConfig With {.NetId = "2", .TcpPort = 81, .UseDHCP = True}
        ' The generic method is closed over GatewayConfig before it can be invoked.
        Dim compare As MethodInfo = GetType(DevDiagToolBox).GetMethod("CompareDeviceV3Config", BindingFlags.NonPublic Or BindingFlags.Static).
                                    MakeGenericMethod(GetType(USB.V3.GatewayConfig))
        Dim results As IEnumerable(Of DevDiagToolBox.MemberCompareResult) = compare.Invoke(Nothing, {a, b})
        Assert.Equal({"NetId:1:2", "TcpPort:80:81"}, results.Select(Function(r) r.NameProp & ":" & r.ValuePropA & ":" & r.ValuePropB).OrderBy(Function(s) s))
        Assert.Empty(compare.Invoke(Nothing, {a, a}))
    End Sub

    <Fact>
    Public Sub CompareResultTableShowsMissingValues()
        Dim results As New List(Of DevDiagToolBox.MemberCompareResult) From {
            New DevDiagToolBox.MemberCompareResult With {.NameProp = "DNS", .ValuePropB = "127.0.0.53"}}
        ' The first two lines are skipped. A missing file value prints as <null>, and the Name
        ' column is padded to the width of its header.
        Dim lines As String() = Run("", Sub() CallPrivate(GetType(DevDiagToolBox), "PrintCompareResult", results)).Split({Environment.NewLine}, StringSplitOptions.None)
        Assert.Equal({"|Name|Value from file|Value from Device|", "|----|---------------|-----------------|", "|DNS |<null>         |127.0.0.53       |"}, lines.Skip(2).Take(3))
        ' An empty result prints the all-clear line instead of a table.
        Assert.Contains("Everything Ok :-)", Run("", Sub() CallPrivate(GetType(DevDiagToolBox), "PrintCompareResult", New List(Of DevDiagToolBox.MemberCompareResult))))
    End Sub

    <Fact>
    Public Sub OtherDeviceTypesAreRefused()
        ' 99 is not a defined device type, so the check throws instead of returning False.
        Assert.Throws(Of InvalidEnumException)(Sub() DevDiagToolBox.IsUsbV2Device(CType(99, DeviceTypeEnum)))
    End Sub

End Class
