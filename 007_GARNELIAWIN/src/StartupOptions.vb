' Turns the process's command-line arguments into option properties for the CLI, and prints the
' usage text. The argument constructor first loads the server name and port from the stored
' configuration. It then walks the arguments from the second element on, matching each option in
' either its --name or /name form, reading the values that follow and moving the index past them.
' Every option except /help passes through CheckParameterUsage, which keeps a list of options
' already seen in order to reject repeats and forbidden combinations. Each /switchcontrol
' occurrence adds one SwitchControlOptions entry holding a slave and its tier/state pairs.
Imports GARNELIA.WIN.Types
Imports GARNELIA.WIN.DTO


Public Class StartupOptions

  Public Property ServerName As String

  Public Property ServerPort As Integer

  Public Property FlushCounter As Boolean = False

  ''' <summary>
  ''' Stays Nothing until /reloadorder supplies an order id, which is always set together with
  ''' ReloadSlave.
  ''' </summary>
  Public Property ReloadOrderId As Integer? = Nothing

  Public Property ReloadSlave As String = ""

  Public Property StartOrderId As Integer? = Nothing

  Public Property StartOnSignalOrderId As Integer? = Nothing

  ''' <summary>
  ''' Parsed with Val like the order ids, so non-numeric text becomes 0 rather than an error.
  ''' </summary>
  Public Property StartOnSignalWaitMode As Integer? = Nothing

  Public Property StopOrderId As Integer? = Nothing

  Public Property ResetCounterSlave As String = ""

  ''' <summary>
  ''' One entry for each /switchcontrol occurrence, in command-line order.
  ''' </summary>
  Public Property SwitchControlOptions As New List(Of SwitchControlOptions)

  Public Property ExportSlaves As String = ""

  Public Property Help As Boolean = False

  ''' <summary>
  ''' Holds the normalized /name form of each non-combinable option seen so far; only
  ''' CheckParameterUsage reads or fills it.
  ''' </summary>
  Private mUsedParameters As New List(Of String)

  ''' <summary>
  ''' Seeds ServerName and ServerPort from the configured connection info. Both constructors call it
  ''' before anything else, so a later /server can override these values.
  ''' </summary>
  Private Sub InitValues()
    Dim info = Configuration.GetDbConnectInfo()

    ServerName = info.ServiceServer
    ServerPort = info.ServicePort
  End Sub

  Public Sub New()
    InitValues()
  End Sub

  ''' <summary>
  ''' At least two elements are required, and the element at the lower bound is skipped and never
  ''' read. Each token reached at index i is lowercased in place in the caller's array. Option
  ''' values keep their case because the index jumps over them. Any unknown token or missing value
  ''' throws CommandLineParameterException, so no partly parsed instance is returned.
  ''' </summary>
  Public Sub New(commandLineArgs As String())
    InitValues()

    If commandLineArgs.Count < 2 Then
      Throw New CommandLineParameterException("No command line parameters defined.")
    End If

    For i As Integer = commandLineArgs.GetLowerBound(0) + 1 To commandLineArgs.GetUpperBound(0)
      commandLineArgs(i) = commandLineArgs(i).ToLower()

      If (commandLineArgs(i) = "--flushcounter") OrElse (commandLineArgs(i) = "/flushcounter") Then
        CheckParameterUsage(commandLineArgs(i), duplicateAllowed:=False, allowedToCombine:=False)
        FlushCounter = True
      ElseIf (commandLineArgs(i) = "--reloadorder") OrElse (commandLineArgs(i) = "/reloadorder") Then
        CheckParameterUsage(commandLineArgs(i), duplicateAllowed:=False, allowedToCombine:=False)
        'params:
        'Cli.exe --reloadorder <order-id> <slave>
        If commandLineArgs.Count > i + 2 Then
          ' Val reads the leading number and yields 0 for non-numeric text, and CType then rounds;
          ' so "12abc" gives 12 and "abc" gives 0.
          ReloadOrderId = CType(Val(commandLineArgs(i + 1)), Integer)
          ReloadSlave = commandLineArgs(i + 2)
          i += 2

        Else
          Throw New CommandLineParameterException(_P("Invalid options for %1", commandLineArgs(i)))
        End If
      ElseIf (commandLineArgs(i) = "--startorder") OrElse (commandLineArgs(i) = "/startorder") Then
        CheckParameterUsage(commandLineArgs(i), duplicateAllowed:=False, allowedToCombine:=False)
        'params:
        'Cli.exe --startorder <order-id>
        If If(commandLineArgs.Count > i + 1, True, False) Then
          StartOrderId = CType(Val(commandLineArgs(i + 1)), Integer)
          i += 1
        Else
          Throw New CommandLineParameterException(_P("Invalid options for %1", commandLineArgs(i)))
        End If
      ElseIf (commandLineArgs(i) = "--startonsignal") OrElse (commandLineArgs(i) = "/startonsignal") Then
        CheckParameterUsage(commandLineArgs(i), duplicateAllowed:=False, allowedToCombine:=False)
        'params:
        'Cli.exe --startonsignal <order-id> <mode>
        If If(commandLineArgs.Count > i + 2, True, False) Then
          StartOnSignalOrderId = CType(Val(commandLineArgs(i + 1)), Integer)
          StartOnSignalWaitMode = CType(Val(commandLineArgs(i + 2)), Integer)
          i += 2

        Else
          Throw New CommandLineParameterException(_P("Invalid options for %1", commandLineArgs(i)))
        End If
      ElseIf (commandLineArgs(i) = "--stoporder") OrElse (commandLineArgs(i) = "/stoporder") Then
        CheckParameterUsage(commandLineArgs(i), duplicateAllowed:=False, allowedToCombine:=False)
        'params:
        'Cli.exe --stoporder <order-id>
        If If(commandLineArgs.Count > i + 1, True, False) Then
          StopOrderId = CType(Val(commandLineArgs(i + 1)), Integer)
          i += 1

        Else
          Throw New CommandLineParameterException(_P("Invalid options for %1", commandLineArgs(i)))
        End If
      ElseIf (commandLineArgs(i) = "--resetcounter") OrElse (commandLineArgs(i) = "/resetcounter") Then
        CheckParameterUsage(commandLineArgs(i), duplicateAllowed:=False, allowedToCombine:=False)
        'params:
        'Cli.exe --resetcounter <slave>
        If If(commandLineArgs.Count > i + 1, True, False) Then
          ResetCounterSlave = CType(commandLineArgs(i + 1), String)
          i += 1

        Else
          Throw New CommandLineParameterException(_P("Invalid options for %1", commandLineArgs(i)))
        End If
      ElseIf (commandLineArgs(i) = "--switchcontrol") OrElse (commandLineArgs(i) = "/switchcontrol") Then
        ' Repeats are allowed, but no other non-combinable option may appear before or after it.
        CheckParameterUsage(commandLineArgs(i), duplicateAllowed:=True, allowedToCombine:=False)
        'params:
        'Cli.exe --switchcontrol <slave> <tier> <value> [<tier> <value>...]
        If If(commandLineArgs.Count > i + 3, True, False) Then
          Dim opts As New SwitchControlOptions()
          opts.Slave = CType(commandLineArgs(i + 1), String)
          i += 1

          ' Collects pairs until the array ends or the next token starts with "/". Trace with exe
          ' /switchcontrol id:7 1 1 (Count 5): the slave is at 2 and i becomes 2; a pair is read
          ' from 3 and 4 and i becomes 4; then 4 < 4 fails and the loop ends.
          While i < commandLineArgs.Count - 1 AndAlso Not commandLineArgs(i + 1).StartsWith("/")
            Dim tier As New ControlTierState
            ' Both a tier and a state must follow i, so a lone trailing value throws here.
            If commandLineArgs.Count < i + 3 Then
              Throw New CommandLineParameterException(_P("Invalid options for %1", commandLineArgs(i)))
            End If

            If Not IsNumeric(commandLineArgs(i + 1)) Then
              Throw New CommandLineParameterException(_P("Parameter <tier> '%1' is invalid (range is 1-4)", commandLineArgs(i + 1)))
            End If
            tier.Pos = CType(Val(commandLineArgs(i + 1)), Integer)
            ' After rounding, the tier position must lie between 1 and 4.
            If (tier.Pos < 1) Or (tier.Pos > 4) Then
              Throw New CommandLineParameterException(_P("Parameter <tier> '%1' is invalid (range is 1-4)", CStr(tier.Pos)))
            End If
            i += 1

            If Not IsNumeric(commandLineArgs(i + 1)) Then
              Throw New CommandLineParameterException(_P("Parameter <state> '%1' is invalid (range is 0-2)", commandLineArgs(i + 1)))
            End If
            tier.State = CType(Val(commandLineArgs(i + 1)), SlaveControlTierState)
            ' Only Off, On and Blink are accepted; any other number converted to the enum throws.
            If (tier.State <> SlaveControlTierState.Off) AndAlso (tier.State <> SlaveControlTierState.On) AndAlso (tier.State <> SlaveControlTierState.Blink) Then
              Throw New CommandLineParameterException(_P("Parameter <state> '%1' is invalid (range is 0-2)", CStr(CInt(tier.State))))
            End If
            i += 1
            opts.Tiers.Add(tier)
          End While

          Me.SwitchControlOptions.Add(opts)

        Else
          Throw New CommandLineParameterException(_P("Invalid options for %1", commandLineArgs(i)))
        End If
      ElseIf (commandLineArgs(i) = "--server") OrElse (commandLineArgs(i) = "/server") Then
        ' Combinable, so it may stand beside any command. CheckParameterUsage does not add it to
        ' the recorded list.
        CheckParameterUsage(commandLineArgs(i), duplicateAllowed:=False, allowedToCombine:=True)
        'params:
        'Cli.exe --server <server>[:<port>] <command> ...
        If If(commandLineArgs.Count > i + 1, True, False) Then
          Dim p = commandLineArgs(i + 1)
          If p.Contains(":") Then
            ' Only the text before the first colon and the text between the first and second
            ' colons are used. An empty or non-numeric port parses to 0 and is rejected, as with
            ' "server01:" or "server01:abc".
            Dim s = p.Split(CType(":", Char))
            ServerName = s(0)
            ServerPort = CType(Val(s(1)), Integer)
            If ServerPort = 0 Then
              Throw New CommandLineParameterException(_P("Invalid options for %1 (invalid port)", commandLineArgs(i)))
            End If

          Else
            ServerName = p
            ' Without a port, the fixed 9710 replaces the configured port, which matches the help
            ' text.
            ServerPort = 9710
          End If

          i += 1
        Else
          Throw New CommandLineParameterException(_P("Invalid options for %1", commandLineArgs(i)))
        End If
      ElseIf (commandLineArgs(i) = "--export-slaves") OrElse (commandLineArgs(i) = "/export-slaves") Then
        CheckParameterUsage(commandLineArgs(i), duplicateAllowed:=False, allowedToCombine:=False)
        'params:
        'Cli.exe --export-slaves <csv-file>
        If If(commandLineArgs.Count > i + 1, True, False) Then
          ExportSlaves = CType(commandLineArgs(i + 1), String)
          i += 1

        Else
          Throw New CommandLineParameterException(_P("Invalid options for %1", commandLineArgs(i)))
        End If
      ElseIf (commandLineArgs(i) = "--help") OrElse (commandLineArgs(i) = "/help") Then
        ' /help must be the only option: any element beyond the skipped first one and /help itself
        ' is rejected. It never goes through CheckParameterUsage.
        If commandLineArgs.Count > 2 Then
          Throw New CommandLineParameterException(_P("Parameter %1 cannot be combined with other options", commandLineArgs(i)))
        End If

        Help = True

      Else
        ' Unrecognized tokens end parsing here, and so do surplus values not consumed by the
        ' preceding option; for example, the 6 in /startorder 5 6 lands here.
        Throw New CommandLineParameterException(_P("Unknown command line parameter '%1'", commandLineArgs(i)))
      End If
    Next
  End Sub

  ''' <summary>
  ''' Rewrites --name as /name so both spellings count as one option. The duplicate test checks the
  ''' recorded list. The combination test rejects any recorded option with a different name, so a
  ''' non-combinable option fails whether its rival came first or comes later. For example,
  ''' /flushcounter /stoporder 3 throws at /stoporder with "/stoporder" and "/flushcounter" in the
  ''' message.
  ''' </summary>
  Private Sub CheckParameterUsage(name As String, duplicateAllowed As Boolean, allowedToCombine As Boolean)
    Dim testName As String = name
    If testName.StartsWith("--") Then testName = "/" & testName.Substring(2)

    If (duplicateAllowed = False) AndAlso mUsedParameters.Contains(testName) Then
      Throw New CommandLineParameterException(_P("You cannot use %1 multiple times.", testName))
    End If

    If allowedToCombine = False Then
      ' Leaving out the option's own name lets a repeated /switchcontrol pass this test.
      Dim allowedToCombineList = (From qItem In mUsedParameters Where qItem <> testName).ToList()
      If allowedToCombineList.Count > 0 Then
        Throw New CommandLineParameterException(_P("You cannot combine %1 with %2", testName, allowedToCombineList.First()))
      End If

      ' Because the add sits inside this branch, combinable options never enter the list and never
      ' block later ones.
      mUsedParameters.Add(testName)
    End If
  End Sub

  ''' <summary>
  ''' Prints usage text headed by the application version, showing only the /name spelling of each
  ''' option. It changes no parsed state.
  ''' </summary>
  Public Sub WriteCommandLineOptions()
    Console.WriteLine("GARNELIA-WIN CLI Version {0}", My.Application.Info.Version.ToString())
    Console.WriteLine()
    Console.WriteLine("Command line options:")
    Console.WriteLine()
    Console.WriteLine("/help")
    Console.WriteLine()
    Console.WriteLine(" Show this message and exit")
    Console.WriteLine()
    Console.WriteLine("/server <server>[:<port>]")
    Console.WriteLine()
    Console.WriteLine(" Use the specified servername and port to connect to the WIN server service.")
    Console.WriteLine(" If /server is not specified, the WIN configuration file is used.")
    Console.WriteLine(" If /server is specified without port,")
    Console.WriteLine(" the default tcp port is used (port 9710).")
    Console.WriteLine()
    Console.WriteLine(_P(" e.g. %1 /server server01:10710 /export-slaves ""C:\test.csv""", GetAssemblyName()))
    Console.WriteLine()
    Console.WriteLine("/switchcontrol <slave> <tier> <state> [<tier> <state> ...]")
    Console.WriteLine()
    Console.WriteLine(" Switch slave control tier(s) to the state")
    Console.WriteLine(" Can be used multiple times in one program call")
    Console.WriteLine()
    Console.WriteLine(" state 0: off")
    Console.WriteLine(" state 1: on")
    Console.WriteLine(" state 2: blinking")
    Console.WriteLine()
    Console.WriteLine("/export-slaves <file>")
    Console.WriteLine()
    Console.WriteLine(" Export CSV file with all slaves in database.")
    Console.WriteLine()
    Console.WriteLine("Common arguments description:")
    Console.WriteLine()
    Console.WriteLine(" <slave> can be:")
    Console.WriteLine()
    Console.WriteLine(" id:<slave-id>""")
    Console.WriteLine(" macid:<slave-macid>""")
    Console.WriteLine(" name:<slave-name>""")
    Console.WriteLine(" (use double-quotes)")
    Console.WriteLine()
    Console.WriteLine(_P(" e.g. %1 /switchcontrol ""id:7"" 1 1", GetAssemblyName()))
    Console.WriteLine(_P("      %1 /switchcontrol ""name:Slave control 42"" 1 1", GetAssemblyName()))
    Console.WriteLine(_P("      %1 /switchcontrol ""macid:0483A0"" 1 1", GetAssemblyName()))
    Console.WriteLine()
    ' These exit codes are printed as text only; nothing in this class sets them.
    Console.WriteLine("Process exit codes:  ")
    Console.WriteLine()
    Console.WriteLine("   0 … command successful executed")
    Console.WriteLine("   1 … no command executed, help message displayed")
    Console.WriteLine("  -1 … an exception occurred, see command line output")
    Console.WriteLine()
  End Sub

  ''' <summary>
  ''' Returns the file name of the executing assembly's location, so the printed examples show the
  ''' real executable name.
  ''' </summary>
  Private Function GetAssemblyName() As String
    Return System.IO.Path.GetFileName(System.Reflection.Assembly.GetExecutingAssembly().Location)
  End Function

End Class

''' <summary>
''' Holds the result of one /switchcontrol occurrence: the slave text exactly as given and its
''' tier/state pairs in command-line order.
''' </summary>
Public Class SwitchControlOptions
  Public Property Slave As String = ""
  Public Property Tiers As New List(Of ControlTierState)

End Class
