''' <summary>
''' Holds the program's startup switches, taking defaults from the Settings section of the user INI
''' file and letting a command-line array override them. Both constructors call InitValues first, so
''' the INI values become the baseline that parsed arguments replace. ToString turns the current
''' state back into a space-separated argument string, writing only the settings that differ from
''' their defaults. The parsing constructor lowercases the array in place, reads value-taking
''' switches in one pass, finds stand-alone flags afterwards, and then lets an autostart module
''' cancel a minimized start.
''' </summary>
Public Class StartupOptions
  Public Enum AutostartModules
    None = 0
    ControlCenter = 1
    Productiveness = 2
    SlaveRuntime = 3
    Orders = 4
    Routing = 5
    ControlRules = 6
  End Enum
  Public Property Splash As Boolean
  Public Property Minimized As Boolean
  Public Property NoRunCheck As Boolean
  Public Property WaitForProcess As Integer
  Public Property AutostartModule As AutostartModules
  Public Property AutostartFullscreen As Boolean
  Public Property AutostartView As String
  Public Property AutostartTime As String

  ''' <summary>
  ''' Splash, Minimized and NoRunCheck always reset to fixed values, while the autostart module,
  ''' view and time come from the INI file, defaulting to 0, an empty view and "-1".
  ''' </summary>
  Private Sub InitValues()
    Splash = True
    Minimized = False
    NoRunCheck = False

    AutostartModule = INI.GetValue(Configuration.UserConfigPath, _C("Settings"), _C("AutostartModule"), 0)
    AutostartFullscreen = INI.GetValue(Configuration.UserConfigPath, _C("Settings"), _C(""), 0)
    AutostartView = INI.GetValue(Configuration.UserConfigPath, _C("Settings"), _C("AutostartView"), "")
    AutostartTime = INI.GetValue(Configuration.UserConfigPath, _C("Settings"), _C("AutostartTime"), _C("-1"))
  End Sub

  Public Sub New()
    InitValues()
  End Sub
  ''' <summary>
  ''' Each setting is appended only when it differs from its default, and a space goes in only if
  ''' something is already written. For example, Splash False and Minimized True give "--nosplash
  ''' --minimized". The time is compared with "0", so the INI default "-1" produces "--time -1".
  ''' </summary>
  Public Overrides Function ToString() As String
    ToString = ""
    If Not Splash Then
      If ToString <> "" Then ToString = ToString + " "
      ToString = ToString + _C("--nosplash")
    End If
    If Minimized Then
      If ToString <> "" Then ToString = ToString + " "
      ToString = ToString + _C("--minimized")
    End If
    If NoRunCheck Then
      If ToString <> "" Then ToString = ToString + " "
      ToString = ToString + _C("--noruncheck")
    End If
    If WaitForProcess <> 0 Then
      If ToString <> "" Then ToString = ToString + " "
      ToString = ToString + _C("--waitforprocess ") + CStr(WaitForProcess)
    End If
    If Not AutostartModule = AutostartModules.None Then
      If ToString <> "" Then ToString = ToString + " "
      ' CStr on the enum writes its numeric value, which the parsing constructor reads back with
      ' Val.
      ToString = ToString + _C("--module ") + CStr(AutostartModule)
    End If
    If AutostartView <> "" Then
      If ToString <> "" Then ToString = ToString + " "
      ' The view is wrapped in double quotes so that a name containing spaces stays one argument.
      ToString = ToString + _C("--view """) + AutostartView + """"
    End If
    If AutostartTime <> _C("0") Then
      If ToString <> "" Then ToString = ToString + " "
      ToString = ToString + _C("--time ") + AutostartTime
    End If
    If AutostartFullscreen Then
      If ToString <> "" Then ToString = ToString + " "
      ToString &= _C("") & IIf(AutostartFullscreen, 1, 0)
    End If
  End Function
  ''' <summary>
  ''' Each switch that takes a value reads the following element and then advances i past it, so the
  ''' value is never read as a switch itself. Val yields 0 for non-numeric text.
  ''' </summary>
  Public Sub New(sCommandLine() As String)
    InitValues()
    Splash = True
    For i As Integer = sCommandLine.GetLowerBound(0) To sCommandLine.GetUpperBound(0)
      ' The caller's array is overwritten with lowercase text, which also lowercases values such
      ' as the view name and makes the IndexOf checks below case-insensitive.
      sCommandLine(i) = sCommandLine(i).ToLower
      If sCommandLine(i) = _C("--module") Then
        AutostartModule = Val(sCommandLine(i + 1))
        i = i + 1
      ElseIf sCommandLine(i) = _C("--view") Then
        AutostartView = sCommandLine(i + 1)
        i = i + 1
      ElseIf sCommandLine(i) = _C("--time") Then
        AutostartTime = sCommandLine(i + 1)
        i = i + 1
      ElseIf sCommandLine(i) = _C("") Then
        AutostartFullscreen = Not Val(sCommandLine(i + 1)) = 0
        i = i + 1
      ElseIf sCommandLine(i) = _C("--waitforprocess") Then
        WaitForProcess = Val(sCommandLine(i + 1))
        i = i + 1
      End If
    Next

    ' Stand-alone flags are looked up after the loop, so their position among the arguments does
    ' not matter.
    If Array.IndexOf(sCommandLine, _C("--nosplash")) <> -1 Then Splash = False
    If Array.IndexOf(sCommandLine, _C("--minimized")) <> -1 Then Minimized = True
    If Array.IndexOf(sCommandLine, _C("--noruncheck")) <> -1 Then NoRunCheck = True

    ' Autostarting a module overrides a minimized start, so "--minimized --module 2" leaves
    ' Minimized False.
    If Minimized Then If Not AutostartModule = AutostartModules.None Then Minimized = False
  End Sub
End Class
