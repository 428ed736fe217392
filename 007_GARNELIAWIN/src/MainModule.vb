' A console command-line tool that connects to the server service and runs the actions requested
' on the command line. Main sets up exception routing and configuration, then calls WMain. WMain
' checks the license, loads translations and parses the arguments into the shared Startup field,
' connects a WinServiceClient and runs the actions in a fixed order. Each action is announced by
' Output and confirmed by OutputSuccess. Any exception reaches HandleException, which prints an
' ERROR line and exits with -1. Exit codes are 0 for success, 1 after the help text and -1 on
' error.
Imports System.IO
Imports System.Text
Imports System.Data.SqlClient
Imports System.Linq
Imports System.Windows.Forms
Imports GARNELIA.WIN.Client
Imports GARNELIA.WIN.DTO

Module MainModule

    ''' <summary>
    ''' Assigned in WMain before any action runs. ReloadOrder and ShowCommandLineAndExit read it, so
    ''' calling either before WMain sets it would hit Nothing.
    ''' </summary>
    Public Startup As StartupOptions = Nothing

    <STAThread()>
    Public Sub Main()
        Try
            ' SetUnhandledExceptionMode(ThrowException) stops Windows Forms from catching
            ' UI-thread exceptions itself. Those exceptions then reach this AppDomain handler and
            ' end up in HandleException, like those caught below.
            AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf MainModule_UnhandledException
            Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException)

            Application.SetCompatibleTextRenderingDefault(False)
            Application.EnableVisualStyles()
            Configuration.Initialize(ConfigurationMode.Windows)
            WMain()
            ' Exits explicitly with 0 so a successful run returns a known code, distinct from 1
            ' for help and -1 for an error.
            Environment.Exit(0)
        Catch ex As Exception
            HandleException(ex)
        End Try
    End Sub

    Public Sub WMain()
        Dim serviceClient As WinServiceClient = Nothing

        ' Runs before any translation, argument parsing or connection, so an invalid license stops
        ' the tool without touching the server.
        If Not Softwork.Util.CheckLicense() Then
            Throw New Exception("The license file .swlic is not valid")
        End If

        ' Every translation assembly is loaded for this one fixed language before the thread
        ' language is set, so later _P messages use it.
        Configuration.Language = "en"
        'Core
        Translation.InitAssemblyFrom("WIN.Core.dll", New List(Of String)() From {Configuration.Language})
        'Core.Types
        Translation.InitAssemblyFrom("WIN.Core.Types.dll", New List(Of String)() From {Configuration.Language})
        'Client
        Translation.InitAssemblyFrom("WIN.Client.dll", New List(Of String)() From {Configuration.Language})

        Translation.SetThreadLanguage(Configuration.Language)

        Startup = New StartupOptions(Environment.GetCommandLineArgs())
        ' Help prints the options and exits with 1 before any server connection is opened.
        If Startup.Help Then
            ShowCommandLineAndExit()
        End If

        Dim sci = New ServiceConnectInfo()
        sci.Server = Startup.ServerName
        sci.Port = Startup.ServerPort

        Try
            Output(OutputType.Info, _P("Connecting to server service %1:%2", sci.Server, CStr(sci.Port)))
            serviceClient = New WinServiceClient(Configuration.Language, sci, Nothing)

            PrepareSlaveIds(serviceClient,Startup)

            ' Actions always run in this order, whatever order they had on the command line, and
            ' several can be combined in one call. If one throws, the later actions are skipped,
            ' but the Finally block still closes the connection.
            If (Startup.FlushCounter) Then
                Output(OutputType.Action, "Flush counter")
                serviceClient.FlushCounter()
                OutputSuccess()
            End If

            If Startup.ReloadOrderId.HasValue Then
                Output(OutputType.Action, "Reload order " & Startup.ReloadOrderId.Value & " and slave " & Startup.ReloadSlave)
                ReloadOrder(serviceClient, Startup.ReloadOrderId.Value, Startup.ReloadSlave)
                OutputSuccess()
            End If

            If Startup.StopOrderId.HasValue Then
                Output(OutputType.Action, "Stop order " & Startup.StopOrderId)
                serviceClient.StopOrder(Startup.StopOrderId.Value)
                OutputSuccess()
            End If

            ' Both values must be present, because And needs each HasValue to be True. If only one
            ' of the two is given, this action is skipped without any message.
            If (Startup.StartOnSignalOrderId.HasValue And Startup.StartOnSignalWaitMode.HasValue) Then
                Output(OutputType.Action, "Set order wait active " & Startup.StartOnSignalOrderId)
                serviceClient.StartOrderOnSignal(Startup.StartOnSignalOrderId.Value, Startup.StartOnSignalWaitMode)
                OutputSuccess()
            End If

            If Startup.StartOrderId.HasValue Then
                Output(OutputType.Action, "Start order " & Startup.StartOrderId)
                serviceClient.StartOrder(Startup.StartOrderId.Value)
                OutputSuccess()
            End If

            ' VB string comparison treats Nothing as "", so an unset option and an empty one both
            ' skip this action.
            If Startup.ResetCounterSlave <> "" Then
                Output(OutputType.Action, "Reset counter for slave " & Startup.ResetCounterSlave)
                ResetSlaveCounter(serviceClient,Startup.ResetCounterSlave)
                OutputSuccess()
            End If

            ' Each switch option is validated and queued on its own. A failure on the third option
            ' leaves the first two already queued.
            For Each _switchControlOption As SwitchControlOptions In Startup.SwitchControlOptions
                Output(OutputType.Action, "Switch slave control " & _switchControlOption.Slave)
                SwitchControl(serviceClient, _switchControlOption.Slave, _switchControlOption.Tiers)
                OutputSuccess()
            Next _switchControlOption

            If Startup.ExportSlaves  <> "" Then
                Output(OutputType.Action, _P("Export slaves to CSV file %1", CStr(Startup.ExportSlaves)))
                ExportSlaves(serviceClient, Startup.ExportSlaves)
                OutputSuccess()
            End If

        Finally
            ' Logout and Close are attempted only on a live connection. A UserAbortException
            ' during them is swallowed, while any other exception propagates to Main.
            If serviceClient IsNot Nothing Then
                If serviceClient.Connected Then
                    Try
                        Output(OutputType.Info, "Closing server service connection")
                        serviceClient.Logout()
                        serviceClient.Close()
                    Catch t As UserAbortException
                        'do nothing
                    End Try
                End If
                serviceClient = Nothing
            End If
        End Try
    End Sub


    ''' <summary>
    ''' The slave must be given as "id:&lt;number&gt;". CShort throws OverflowException for ids
    ''' above 32767.
    ''' </summary>
    Private Sub ResetSlaveCounter(client As WinServiceClient, slave As String)

        Dim slaveId = ParseSlaveId(slave)
        client.ResetCounter(CShort(slaveId))

    End Sub

    Private Sub ReloadOrder(client As WinServiceClient, orderId As Int32, slave As String)

        ' Checks Startup.ReloadSlave, the same value WMain passes in as slave. When set, the
        ' slave's order configuration cache is reloaded and a state-changed event is fired for it
        ' before the order lookup below.
        If Startup.ReloadSlave <> "" Then
            Dim slaveId = ParseSlaveId(slave)
            client.CacheReloadOrderConfig(CShort(slaveId))
            client.FireSlaveStateChangedEvent(CShort(slaveId))
        End If

        'locate the order id in our slaves and update them
        Dim fullInfo = client.GetControlCenterViewInfo(0)

        ' Slaves without an order give Nothing from ?., which the Where clause treats as no match.
        ' SingleOrDefault throws if more than one slave state carries this order id, and returns
        ' Nothing if none does, in which case no event is fired.
        Dim orderChangedInfo = (From qItem In fullInfo.SlaveStates Where qItem.OrderInfo?.Id = orderId).SingleOrDefault()
        If orderChangedInfo IsNot Nothing Then
            client.FireOrderChangedEvent(orderChangedInfo)
        End If

    End Sub

    Public Sub ExportSlaves(client As WinServiceClient, fileName As String)

        ' The filter flags are combined with Or, so slaves of any of the three device types are
        ' returned in one call.
        Dim slaves = client.GetAllSlavesConfig(DeviceTypeFilter.Tastercode Or DeviceTypeFilter.WinControl Or DeviceTypeFilter.PneuTec)

        ' Checked before the StreamWriter is created, so a directory path gives a
        ' ValidationException rather than an I/O error. An existing file is overwritten, because
        ' append is False.
        If Directory.Exists(fileName) Then
            Throw New ValidationException("Parameter <file> is a directory, filename was expected.")
        End If

        Using sw=new StreamWriter(fileName, false, Encoding.UTF8)

            ' Each row is id;macid;name;type, with the type written as the numeric byte value of
            ' DeviceType. For example, Id 5, MacId AB and Name Hall;1 give 5;AB;"Hall;1";<type
            ' number>.
            sw.WriteLine("id;macid;name;type")
            For Each slave As SlaveInfo In slaves
                Dim line As String = ""
                line += slave.Id & ";"
                line += EscapeCSVValue(slave.MacId) & ";"
                line += EscapeCSVValue(slave.Name) & ";"
                line += CStr(CByte(slave.DeviceType))
                sw.WriteLine(line)
            Next slave
        End Using

    End Sub

    ''' <summary>
    ''' Quotes a value only when it contains a semicolon or a double quote, and doubles any embedded
    ''' quotes. For example, He said "hi" becomes "He said ""hi""", while Hall1 is returned
    ''' unchanged. The value must not be Nothing, because Contains is called on it.
    ''' </summary>
    Private Function EscapeCSVValue(value As String) As String
        If Not value.Contains(";") And Not value.Contains(ControlChars.Quote) Then
            Return value
        End If
        Return ControlChars.Quote & value.Replace(ControlChars.Quote, """""") & ControlChars.Quote
    End Function

    ''' <summary>
    ''' Validates every requested tier before anything is sent, so a single bad tier means nothing
    ''' is queued. The slave must exist and be a WIN slave control. Each tier position must be 1 to
    ''' 4 and have a solid configuration. It must not be currently switched by a rule, a check made
    ''' only when ControlTargetState is present. A Blink request also needs a blink configuration.
    ''' </summary>
    Private Sub SwitchControl(client As WinServiceClient, slave As String, tierStates As List(Of ControlTierState))
        Dim slaveId = ParseSlaveId(slave)
        Dim slaveState As SlaveStateInfo = client.GetSlaveState(CShort(slaveId))
        If slaveState Is Nothing Then
            Throw New ArgumentException("slave-id does not exist")
        End If


        If slaveState.Config.DeviceType <> DeviceTypeEnum.SlaveWinControl Then
            Throw New ArgumentException("slave is not a WIN slave control")
        End If


        For Each _tierSate As ControlTierState In tierStates

            Dim solidOk As Boolean
            Select Case _tierSate.Pos
                Case 1
                    solidOk = (slaveState.Config.Tier1Solid IsNot Nothing)
                Case 2
                    solidOk = (slaveState.Config.Tier2Solid IsNot Nothing)
                Case 3
                    solidOk = (slaveState.Config.Tier3Solid IsNot Nothing)
                Case 4
                    solidOk = (slaveState.Config.Tier4Solid IsNot Nothing)
                Case Else
                    Throw New ArgumentException(_P("Parameter <tier> %1 is invalid (range is 1-4)", CStr(_tierSate.Pos)))
            End Select
            If Not solidOk Then
                Throw New InvalidOperationException("The selected tier of the WIN slave control is not configured.")
            End If

            ' With no ControlTargetState, the rule check is skipped and manual switching is
            ' allowed.
            If slaveState.ControlTargetState IsNot Nothing Then
                Dim forbidden As Boolean
                Select Case _tierSate.Pos
                    Case 1
                        forbidden = slaveState.ControlTargetState.Tier1RuleSwitched
                    Case 2
                        forbidden = slaveState.ControlTargetState.Tier2RuleSwitched
                    Case 3
                        forbidden = slaveState.ControlTargetState.Tier3RuleSwitched
                    Case 4
                        forbidden = slaveState.ControlTargetState.Tier4RuleSwitched
                    Case Else
                        Throw New ArgumentException(_P("Parameter <tier> %1 is invalid (range is 1-4)", CStr(_tierSate.Pos)))
                End Select
                If forbidden Then
                    Throw New InvalidOperationException("The selected tier of the WIN slave control is switch by a rule and cannot be switched manually.")
                End If
            End If

            If _tierSate.State = SlaveControlTierState.Blink Then
                Dim blinkOk As Boolean
                Select Case _tierSate.Pos
                    Case 1
                        blinkOk = (slaveState.Config.Tier1Blink IsNot Nothing)
                    Case 2
                        blinkOk = (slaveState.Config.Tier2Blink IsNot Nothing)
                    Case 3
                        blinkOk = (slaveState.Config.Tier3Blink IsNot Nothing)
                    Case 4
                        blinkOk = (slaveState.Config.Tier4Blink IsNot Nothing)
                    Case Else
                        Throw New ArgumentException(_P("Parameter <tier> %1 is invalid (range is 1-4)", CStr(_tierSate.Pos)))
                End Select
                If Not blinkOk Then
                    Throw New InvalidOperationException("The selected tier of the WIN slave control is not configured for blinking state.")
                End If
            End If

        Next _tierSate


        ' All validated tier states are queued for the slave in one call, in the order given.
        client.Control_QueueSlaveState(CShort(slaveId), tierStates.ToArray())

    End Sub

    ''' <summary>
    ''' Only the case-sensitive "id:" form is accepted here. Val reads leading numeric text and
    ''' stops at the first invalid character, so "id:12abc" gives 12 and "id:abc" gives 0. CInt then
    ''' rounds Val's Double, so "id:3.6" gives 4.
    ''' </summary>
    Private Function ParseSlaveId(arg As String) As Integer

        If Not arg.StartsWith("id:") Then
            Throw New CommandLineParameterException("Parameter <slave> is invalid, ""id:"" expected")
        End If

        Return CInt(Val(arg.Substring(3)))

    End Function

    ''' <summary>
    ''' Accepts id:, name: or macid: forms. Names and MAC ids are compared case-insensitively, so
    ''' name:hall matches a slave named HALL. The first match wins. A missing slave or one whose
    ''' DeviceType is not in expectedSlaveTypes raises CommandLineParameterException.
    ''' </summary>
    Private Function GetSlaveIdFromCommandLineArg(slaves As SlaveInfo(), arg As String, expectedSlaveTypes As DeviceTypeEnum()) As Integer

        Dim match As SlaveInfo
        If arg.StartsWith("id:") Then
            match = (From qItem In slaves Where qItem.Id = Val(arg.Substring(3))).FirstOrDefault()
        ElseIf arg.StartsWith("name:") Then
            match = (From qItem In slaves Where qItem.Name.ToLowerInvariant() = arg.Substring(5).ToLowerInvariant()).FirstOrDefault()
        ElseIf arg.StartsWith("macid:") Then
            match = (From qItem In slaves Where qItem.MacId.ToLowerInvariant() = arg.Substring(6).ToLowerInvariant()).FirstOrDefault()
        Else
            Throw New CommandLineParameterException("Parameter <slave> is invalid")
        End If

        If match Is Nothing Then
            Throw New CommandLineParameterException("Parameter <slave> is invalid, slave not found")
        ElseIf Not expectedSlaveTypes.Contains(match.DeviceType) Then
            Throw New CommandLineParameterException("Parameter <slave> is invalid, type of slave is invalid")
        End If

        Return match.Id

    End Function


    ''' <summary>
    ''' Output turns these values into the INFO, ACTION, ERROR and SUCCESS line prefixes.
    ''' </summary>
    Enum OutputType
        Info
        [Action]
        Exception
        ActionSuccess
    End Enum

    ''' <summary>
    ''' Reads the Startup field, so it must run after WMain has parsed the arguments. It exits with
    ''' 1, which separates help output from success (0) and error (-1).
    ''' </summary>
    Public Sub ShowCommandLineAndExit()
        Startup.WriteCommandLineOptions()
        Environment.Exit(1)
    End Sub

    Sub MainModule_UnhandledException(sender As Object, e As UnhandledExceptionEventArgs)
        HandleException(DirectCast(e.ExceptionObject, Exception))
    End Sub

    Sub HandleException(ex As Exception)
        ' This is an exact type check, so a subclass of CommandLineParameterException would not
        ' get the /help hint. The hint uses the executing assembly's file name.
        If ex.GetType() Is GetType(CommandLineParameterException) Then
            Output(OutputType.Exception, _P("Invalid command line: Please call '%1 /help' to show command line options", Path.GetFileName(System.Reflection.Assembly.GetExecutingAssembly().Location)))
        End If
        ' Every exception ends in one ERROR line with its type name and message, then exit code
        ' -1.
        Output(OutputType.Exception, ex.GetType().Name & ": " & ex.Message)
        Environment.Exit(-1)
    End Sub
    Sub OutputSuccess()
        Output(OutputType.ActionSuccess, "Ok")
    End Sub

    ''' <summary>
    ''' Writes one console line per message as PREFIX: message. Line breaks become spaces so that
    ''' multi-line exception messages stay on a single line.
    ''' </summary>
    Sub Output(outputType As OutputType, message As String)
        Dim outputTypeString As String = ""
        Select Case outputType
            Case OutputType.Info
                outputTypeString = "INFO"
            Case OutputType.Action
                outputTypeString = "ACTION"
            Case OutputType.ActionSuccess
                outputTypeString = "SUCCESS"
            Case OutputType.Exception
                outputTypeString = "ERROR"
            Case Else
                outputTypeString = "UNKNOWN"
        End Select
        ' CRLF is replaced first so that it becomes one space rather than two. For example, "a"
        ' CRLF "b" gives "a b", and the result is then trimmed.
        message = message.Replace(vbCrLf, " ")
        message = message.Replace(vbCr, " ")
        message = message.Replace(vbLf, " ")
        message = message.Trim()
        outputTypeString &= ": " & message

        Console.WriteLine(outputTypeString)
    End Sub


End Module
