Imports System.IO

''' <summary>Receives the progress of a setup (status line and icon).</summary>
Public Interface IStatus
    Sub Report(text As String)
    Sub ReportWithIcon(text As String, progressIcon As InstallProgressIcon)
End Interface

Public Enum InstallProgressIcon
    Blank
    DisableIcon
    CheckSystem
    ConfigureDb
    ConfigureService
End Enum

''' <summary>The buttons, default button and icon of a message box that an install step asks for.</summary>
Public Class MessageBoxOptions
    Public Property MessageBoxButtons As MessageBoxButtons = MessageBoxButtons.OK
    Public Property MessageBoxDefaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1
    Public Property MessageBoxIcon As MessageBoxIcon = MessageBoxIcon.Exclamation
End Class

''' <summary>The command line of DB-Wizard.exe: --update, --debugnewserviceupdate.</summary>
Public Class DBWizardStartupOptions
    Public Property Update As Boolean
    ''' <summary>Shows the page that asks to update the server first.</summary>
    Public Property DebugNewServiceUpdate As Boolean

    Public Sub New(commandLineArgs As String())
        Update = commandLineArgs.Contains("--update", StringComparer.OrdinalIgnoreCase)
        DebugNewServiceUpdate = commandLineArgs.Contains("--debugnewserviceupdate", StringComparer.OrdinalIgnoreCase)
    End Sub
End Class

''' <summary>The options of the silent client setup (WIN.PreSetup.CLI.exe), from its XML file.</summary>
Public Class SilentSetupOptions
    Public Property OnlyServerUpdate As Boolean
    ''' <summary>The link file (connect info export) of the database and service to use.</summary>
    Public Property WdcFilePath As String
    Public Property NoServiceConnect As Boolean
    Public Property ClientOptions As GarneliaWinClientOptions
End Class

Public Class GarneliaWinClientOptions
    Public Property CheckForUpdates As Boolean
    Public Property ClientLanguage As String
    Public Property StartMinimized As Boolean
    Public Property StartOnUserLogin As Boolean
End Class

Namespace Install

    Public Enum SetupMode
        InstallLocalDb
        UpdateServiceDb
        ' The wizard's success and failure handling names the same two modes so.
        InstallToClient = InstallLocalDb
        UpdateOnClient = UpdateServiceDb
    End Enum

    Public Enum InstallRole
        ''' <summary>SQL Server Express, the database and the service on this workstation.</summary>
        InstallExpressServer
        ''' <summary>The service on this workstation.</summary>
        Server
        ''' <summary>Connects to the service of another workstation.</summary>
        Client
        ServerAndClient
    End Enum

    Public Enum SetupFailMode
        RestartAssistent
        ShowLogFileAndRestartAssistent
        MBCheckRemoteService
        ShowLogFileAndCheckSqlPort
        ShowLogFileAndRestartConnect
        UserInteractionRequired
        ShowLogFileAndExit
    End Enum

    Public Interface ISetupLog
        Sub WriteLine(message As String)
        Sub WriteError(message As String, ex As Exception)
        Sub Flush()
        Sub Close()
    End Interface

    ''' <summary>A SQL Server connection: server, instance, database and login.</summary>
    Public Class DbConnectInfo
        Implements ICloneable

        Public Property DbServername As String = ""
        Public Property DbInstanceName As String = ""
        Public Property DbDatabase As String = ""
        Public Property DbUsername As String = ""
        Public Property DbPassword As String = ""

        Public ReadOnly Property DataSource As String
            Get
                Return If(DbInstanceName = "", DbServername, DbServername & "\" & DbInstanceName)
            End Get
        End Property

        Public Function Clone() As Object Implements ICloneable.Clone
            Return MemberwiseClone()
        End Function
    End Class

    Public Class InstallOptions
        Implements ICloneable

        Public Property SetupMode As SetupMode
        Public Property InstallRole As InstallRole
        ''' <summary>The folder of the setup files (Components\SQLEXPR_x86_ENU_WithSP3.exe).</summary>
        Public Property InstallMediaPath As String = ""
        Public Property InstallSqlServer2014 As Boolean
        ''' <summary>Creates the database where it is missing and fills an empty one from the schema.</summary>
        Public Property CreateDatabase As Boolean
        Public Property ConnectInfo As New DbConnectInfo
        ''' <summary>The port of the service on this workstation.</summary>
        Public Property LocalPort As Integer = Configuration.DEFAULT_SERVICE_PORT
        ''' <summary>The server and port of the service that the programs connect to.</summary>
        Public Property RemoteServerName As String = ""
        Public Property RemotePort As Integer = Configuration.DEFAULT_SERVICE_PORT
        Public Property NoServiceConnect As Boolean
        Public Property SetupLogFileName As String = Path.Combine(Configuration.LogDirectory, "GARNELIA-WIN-Setup.log")
        Public Property SqlServerConfigIniFile As String = Path.Combine(Configuration.TempDir, "SqlServerSetup.ini")
        Public Property SqlSetupExtractionDir As String = ""

        ''' <summary>The parts that the setup installs, one a line.</summary>
        Public Function GetPackageNames() As String
            Dim names As New List(Of String)
            If InstallSqlServer2014 Then names.Add("Microsoft SQL Server 2014 Express (" & InstallToolbox.DEFAULT_INSTANCE & ")")
            names.Add("GARNELIA-WIN Datenbank")
            If InstallRole <> InstallRole.Client Then names.Add("GARNELIA-WIN Serverdienst")
            Return String.Join(vbCrLf, names)
        End Function

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim copy As InstallOptions = DirectCast(MemberwiseClone(), InstallOptions)
            copy.ConnectInfo = DirectCast(ConnectInfo.Clone(), DbConnectInfo)
            Return copy
        End Function
    End Class

    Public Class UnInstallOptions
    End Class

    Public Class InstallResult
        Implements ICloneable

        Public Property Success As Boolean
        Public Property Exception As Exception
        ''' <summary>The firewall was set up for the service (or needs nothing).</summary>
        Public Property FirewallSuccess As Boolean

        Public Function Clone() As Object Implements ICloneable.Clone
            Return MemberwiseClone()
        End Function
    End Class

    ''' <summary>A setup step failed; the mode tells the wizard how to go on.</summary>
    Public Class SetupFailedException
        Inherits Exception

        Public ReadOnly Property SetupFailMode As SetupFailMode

        Public Sub New(mode As SetupFailMode, message As String, Optional innerException As Exception = Nothing)
            MyBase.New(message, innerException)
            SetupFailMode = mode
        End Sub
    End Class

    ''' <summary>The user has to answer a question; OK or Retry runs RetryAction on the options and the setup again.</summary>
    Public Class UserInteractionRequiredException
        Inherits SetupFailedException

        Public Property MessageBoxOptions As New MessageBoxOptions
        Public Property RetryAction As Action(Of InstallOptions)

        Public Sub New(message As String)
            MyBase.New(SetupFailMode.UserInteractionRequired, message)
        End Sub
    End Class

End Namespace
