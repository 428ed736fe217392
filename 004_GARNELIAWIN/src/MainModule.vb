' Runs a console diagnostic for USB and ethernet devices. Main sets up file-only logging in the
' temp directory and English translations, and warns if the connector service is running. It then
' checks V2 USB devices for a cancelled firmware update before the toolbox scans USB and UDP and
' the menu loop starts. ScanFWUpdateRequired opens one USBComm per qualifying device, can resend
' the firmware through USBYModem, and closes the connection in a Finally. MainMenu dispatches
' numbered choices to DevDiagToolBox until the user quits, and only then does Main close the log.
Imports GARNELIA.WIN.Types
Imports GARNELIA.WIN.USB.V2
Imports GARNELIA.WIN.IO

Module MainModule

    <STAThread>
    Sub Main()

        Configuration.Initialize(ConfigurationMode.Service)
        ' Console logging is off and every level goes to a file in the system temp directory;
        ' LogSize is 1024 * 1024 = 1,048,576.
        Dim logOptions As New LogOptions
        logOptions.AppName = "WIN.Service.Development"
        logOptions.DebugLogLevel = LogLevel.None
        logOptions.Directory = System.IO.Path.GetTempPath
        logOptions.FilenamePrefix = "WIN-DevDiag"
        logOptions.LogSize = 1024 * 1024
        logOptions.ConsoleLogLevel = LogLevel.None
        logOptions.FileLogLevel = LogLevel.All
        logOptions.MaxDays = 3
        logOptions.MaxLogCount = 10
        ' Cleanup and Open read the same options object, so MaxLogCount is 10 when Cleanup runs
        ' and becomes Configuration.LogCount only afterwards for Open; moving that assignment
        ' above Cleanup changes what Cleanup receives.
        Log.Cleanup(logOptions)
        logOptions.MaxLogCount = Configuration.LogCount
        Log.Open(logOptions)

        Dim langList As New List(Of String)
        langList.Add("en")
        Translation.InitAssemblyFrom("WIN.Core.dll", langList)
        Translation.InitAssemblyFrom("WIN.Core.Types.dll", langList)
        Translation.InitAssemblyFrom("WIN.Device.dll", langList)
        Translation.SetThreadLanguage("en")

        ' Setting the width throws if 150 is wider than the largest window the screen allows, or
        ' if no console window is attached. Mono refuses it in a real terminal; the program goes on.
        Try : System.Console.WindowWidth = 150 : Catch ex As NotSupportedException : End Try

        System.Console.WriteLine("GARNELIA Signaltechnik GmbH + Co. KG")
        System.Console.WriteLine("WIN USB + WIN ethernet diagnostic")
        System.Console.WriteLine()

        If ServiceUtil.IsServiceRunning("GARNELIA-WIN-Connector") Then
            System.Console.WriteLine("Warning: 'GARNELIA-WIN connector service' is started, USB diagnostic may not")
            System.Console.WriteLine("         detect all connectd USB devices. Please stop the connector service")
            System.Console.WriteLine("         before you continue with the diagnostics.")
            System.Console.WriteLine()
            ContinueWithAnyKey()
            System.Console.WriteLine()
        End If

        ' ScanFWUpdateRequired returns early on a failed device list without stopping Main, so the
        ' scans and the menu below still run.
        ScanFWUpdateRequired()
        DevDiagToolBox.ScanUSB()
        DevDiagToolBox.ScanUDP()
        MainMenu()

        Log.Close()

    End Sub

    ''' <summary>
    ''' Repeats until the quit choice. Each numbered choice calls one DevDiagToolBox method, and all
    ''' but option 2 wait for a key before the menu is printed again.
    ''' </summary>
    Private Sub MainMenu()

        Do

            System.Console.WriteLine()
            System.Console.WriteLine("Program options:")
            System.Console.WriteLine()
            System.Console.WriteLine("1. Connect to ethernet master with IP or hostname")
            System.Console.WriteLine("2. Flash firmware file")
            ' _P hands the template and the two device-type names to Translation.ParamReplace
            ' without calling TranslateString, so the template text itself is not translated.
            System.Console.WriteLine(Translate._P("3. Connect to %1 or %2 and show hardware information",
                                                  Util.GetDeviceTypeName(DeviceTypeEnum.NetController),
                                                  Util.GetDeviceTypeName(DeviceTypeEnum.WIN_R)))
            System.Console.WriteLine(Translate._P("4. Connect to %1 or %2 and get configuration",
                                                  Util.GetDeviceTypeName(DeviceTypeEnum.NetController),
                                                  Util.GetDeviceTypeName(DeviceTypeEnum.WIN_R)))
            System.Console.WriteLine(Translate._P("5. Connect to %1 or %2 and set the configuration",
                                                  Util.GetDeviceTypeName(DeviceTypeEnum.NetController),
                                                  Util.GetDeviceTypeName(DeviceTypeEnum.WIN_R)))
            System.Console.WriteLine(Translate._P("6. Connect to %1 or %2 and reset device",
                                                  Util.GetDeviceTypeName(DeviceTypeEnum.NetController),
                                                  Util.GetDeviceTypeName(DeviceTypeEnum.WIN_R)))
            System.Console.WriteLine(Translate._P("%1. Quit",
                                                  "7"))

            System.Console.WriteLine()
            System.Console.Write(Translate._P("Please select an option [%1]: ", "7"))

            ' Matching is exact, so input such as " 1" or "07" falls into Case Else.
            Dim input As String = System.Console.ReadLine()

            Select Case input
                Case "1"
                    DevDiagToolBox.ConnectTcpIp()
                    ContinueWithAnyKey()

                Case "2"
                    DevDiagToolBox.FlashFirmware()

                Case "3"
                    DevDiagToolBox.GetDeviceV3HardwareInfo()
                    ContinueWithAnyKey()

                Case "4"
                    DevDiagToolBox.GetDeviceV3Config()
                    ContinueWithAnyKey()

                Case "5"
                    DevDiagToolBox.SetDeviceV3Config()
                    ContinueWithAnyKey()

                Case "6"
                    DevDiagToolBox.ResetDeviceV3()
                    ContinueWithAnyKey()

                ' Enter alone picks the [7] default. ReadLine returns Nothing at end of input, and
                ' VB string comparison treats Nothing as "", so that also quits.
                Case "", "7"
                    System.Console.WriteLine("Goodbye!")
                    Exit Do

                Case Else
                    System.Console.WriteLine("Unknown option selected")
                    ContinueWithAnyKey()

            End Select

        Loop

    End Sub

    Private Sub ContinueWithAnyKey()

        System.Console.WriteLine("Continue with any key")
        System.Console.ReadKey()

    End Sub

    ''' <summary>
    ''' Walks the V2 USB device list and offers to resend the firmware to a device whose scan
    ''' reports a cancelled update; it prints a message and returns when the list cannot be built.
    ''' </summary>
    Private Sub ScanFWUpdateRequired()

        Dim deviceType As DeviceTypeEnum
        Dim firmwareUpdateCancelled As Boolean
        Dim country As DeviceCountry

#Region "V2 Device - USB FTDI (chipInfoOK)"

        Dim infoCount As Integer = 0
        Dim serial As String = ""
        Dim description As String = ""
        Dim chipInfoOK As Boolean = False
        Dim driverInfoOK As Boolean = False

        ' A missing native driver library surfaces as DllNotFoundException on this first call.
        Try
            If Not WIN.USB.V2.FTDI.CreateDeviceInfoList(infoCount) Then
                System.Console.WriteLine("FTDI.CreateDeviceInfoList() returns False")
                Exit Sub
            End If
        Catch ex As DllNotFoundException
            System.Console.WriteLine("FTDI.CreateDeviceInfoList() failed -> DllNotFoundException")
            System.Console.WriteLine("Der FTDI-Treiber ist (noch) nicht installiert")
            Exit Sub
        End Try

        ' With infoCount 0 the range is 0 To -1, so the loop body never runs.
        For idx As Integer = 0 To infoCount - 1

            If USB.V2.FTDI.GetDeviceInfo(idx, serial, description, chipInfoOK, driverInfoOK) Then

                ' Only entries with chipInfoOK False go on; the empty Then branch skips the rest.
                If chipInfoOK Then
                Else
                    ' Is this device a GARNELIA device?

                    If Not USB.USBDeviceScanner.IsV2Device(description) Or serial = "" Then
                        ' So the entry does not represent a real GARNELIA device
                    Else

                        Dim comm As New USBComm
                        comm.Open(serial, 10)

                        Try

                            ' The branch is taken only when DoDeviceScan returns False and
                            ' deviceType is WIN_Profi_Net with firmwareUpdateCancelled True.
                            If Not comm.DoDeviceScan(0, deviceType, "", "", 0, 0, firmwareUpdateCancelled, country) _
                                AndAlso (deviceType = DeviceTypeEnum.WIN_Profi_Net _
                                And firmwareUpdateCancelled) Then
                                System.Console.WriteLine(Translate._P("The firmware update of %1 with S/N '%2' has been cancelled.", Util.GetDeviceTypeName(deviceType), serial))
                                Console.Write("Do you want to repeat the firmware update? [y/N]")
                                ' Appending "" turns a Nothing from ReadLine into "", so ToLower
                                ' cannot fail. Only "y" or "Y" repeats the update; "yes" or Enter
                                ' counts as no.
                                If (Console.ReadLine() & "").ToLower() = "y" Then
                                    Dim modem As New USBYModem(comm)
                                    Dim updateInfo As USB.UpdateInfo = Nothing

                                    Console.WriteLine("Extracting firmware file")
                                    updateInfo = USB.V2.UpdateUtil.GetUpdateInfo(deviceType, True)

                                    Try

                                        ' SingleOrDefault gives Nothing when no file has the
                                        ' Firmware type and throws when more than one has it.
                                        Dim fwFile = updateInfo.Files.Where(Function(qItem) qItem.Type = USB.FirmwareFileType.Firmware).SingleOrDefault()
                                        Console.WriteLine("Sending firmware file to device")

                                        If modem.SendFile(fwFile.Filename, New ConsoleProgressWriter, "", Nothing) = False Then
                                            Console.WriteLine("Firmware update failed, please disconnect and reconnect USB cable and try again!")
                                            ContinueWithAnyKey()
                                            ' Exit For abandons the remaining devices, but both
                                            ' Finally blocks still run first, so the firmware
                                            ' files are cleaned up and the connection is closed.
                                            Exit For
                                        Else
                                            Console.WriteLine("Firmware update successfull written!")
                                        End If

                                    Finally

                                        Console.WriteLine("Cleanup firmware files")
                                        USB.V2.UpdateUtil.CleanupFWInfo(updateInfo)

                                    End Try

                                Else
                                    Console.WriteLine("The firmware update has NOT written!")
                                End If

                                ContinueWithAnyKey()
                            End If

                        Finally

                            ' Runs on success, on Exit For and on exceptions, so each device's
                            ' connection is released before the next one is opened.
                            If comm IsNot Nothing Then
                                comm.Close()
                                comm = Nothing
                            End If

                        End Try

                    End If

                End If

            End If

        Next

#End Region

    End Sub


End Module
