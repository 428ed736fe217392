Imports System.IO
Imports GARNELIA.WIN.Enumerations

''' <summary>
''' Where the programs keep their files and the settings that they read at start. All files lie
''' under one data folder; the environment variable GARNELIA_WIN_DATA names another one, so that
''' tests and tries run in a folder of their own.
''' </summary>
Public Class Configuration

    ''' <summary>
    ''' Every data path derives from ProgramDataDir, so setting this variable to a folder moves the
    ''' user, temp and log folders and the INI files along with it.
    ''' </summary>
    Public Const DATA_DIR_VARIABLE As String = "GARNELIA_WIN_DATA"
    Public Shared ReadOnly DEFAULT_MIN_SCREEN_SIZE As New Size(1024, 768)

    ''' <summary>
    ''' Changed only by Initialize and read through Mode; nothing in this class branches on it.
    ''' </summary>
    Private Shared mMode As ConfigurationMode = ConfigurationMode.Default
    ''' <summary>
    ''' Cache of Language; Nothing means not yet resolved, so the next read of Language goes back to
    ''' the INI files.
    ''' </summary>
    Private Shared mLanguage As String = Nothing

    ''' <summary>
    ''' Records the mode, drops the cached language so it is read again, and creates the data, user,
    ''' temp and log folders; CreateDirectory leaves existing folders as they are, so a repeated
    ''' call only resets the language.
    ''' </summary>
    Public Shared Sub Initialize(mode As ConfigurationMode)
        mMode = mode
        mLanguage = Nothing
        For Each dir As String In {ProgramDataDir, LocalAppDataDir, TempDir, LogDirectory}
            Directory.CreateDirectory(dir)
        Next
    End Sub

    Public Shared ReadOnly Property Mode As ConfigurationMode
        Get
            Return mMode
        End Get
    End Property

#Region "Folders and files"
    ''' <summary>The folder of the programs (all are built into one folder).</summary>
    Public Shared ReadOnly Property ApplicationDir As String
        Get
            Return Path.GetDirectoryName(New Uri(GetType(Configuration).Assembly.CodeBase).LocalPath)
        End Get
    End Property

    Public Shared ReadOnly Property ProgramDataDir As String
        Get
            ' Read at every access, not cached, and an empty value counts as unset.
            Dim dir As String = Environment.GetEnvironmentVariable(DATA_DIR_VARIABLE)
            If String.IsNullOrEmpty(dir) Then
                dir = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "GARNELIA", "GARNELIA-WIN")
            End If
            Return dir
        End Get
    End Property

    Public Shared ReadOnly Property LocalAppDataDir As String
        Get
            ' With data folder D this is D\User; the temp and log folders follow below as D\Temp
            ' and D\Log.
            Return Path.Combine(ProgramDataDir, "User")
        End Get
    End Property

    Public Shared ReadOnly Property TempDir As String
        Get
            Return Path.Combine(ProgramDataDir, "Temp")
        End Get
    End Property

    Public Shared ReadOnly Property LogDirectory As String
        Get
            Return Path.Combine(ProgramDataDir, "Log")
        End Get
    End Property

    ''' <summary>The user's settings (INI).</summary>
    Public Shared ReadOnly Property UserConfigPath As String
        Get
            ' Read first by Language, before the machine's file.
            Return Path.Combine(LocalAppDataDir, "User.ini")
        End Get
    End Property

    ''' <summary>The machine's settings (INI): language, log.</summary>
    Public Shared ReadOnly Property DBINIPath As String
        Get
            Return Path.Combine(ProgramDataDir, "GARNELIA-WIN.ini")
        End Get
    End Property

    ''' <summary>The database connect file.</summary>
    Public Shared ReadOnly Property DBConfigPath As String
        Get
            Return Path.Combine(ProgramDataDir, "Database.ini")
        End Get
    End Property

    Public Shared ReadOnly Property DBWizardExePath As String
        Get
            Return Path.Combine(ApplicationDir, "DB-Wizard.exe")
        End Get
    End Property

    Public Shared ReadOnly Property GarneliaWinExePath As String
        Get
            Return Path.Combine(ApplicationDir, "GARNELIA-WIN.exe")
        End Get
    End Property

    Public Shared ReadOnly Property ErrorReportExePath As String
        Get
            Return Path.Combine(ApplicationDir, "ErrorReport.exe")
        End Get
    End Property
#End Region

#Region "Settings"
    ''' <summary>The user's language, else the machine's, else German.</summary>
    Public Shared Property Language As String
        Get
            ' Resolved once, then served from the cache until Initialize or the setter replaces
            ' it.
            If mLanguage Is Nothing Then
                ' An empty user value falls through to the machine file, then to "de"; e.g. user
                ' empty and machine "en" gives "en".
                mLanguage = INI.GetValue(UserConfigPath, "Settings", "Language", "")
                If mLanguage = "" Then mLanguage = INI.GetValue(DBINIPath, "Settings", "Language", "")
                If mLanguage = "" Then mLanguage = "de"
            End If
            Return mLanguage
        End Get
        Set(value As String)
            ' Changes only the cache of this process; no INI file is written, and the next
            ' Initialize discards the value.
            mLanguage = value
        End Set
    End Property

    Public Shared ReadOnly Property LogLevel As LogLevel
        Get
            ' Stored as a number in the [Log] section of the machine file; a missing key gives
            ' Info.
            Return CType(INI.GetValue(DBINIPath, "Log", "Level", CInt(LogLevel.Info)), LogLevel)
        End Get
    End Property

    ''' <summary>Size of one log file in KB.</summary>
    Public Shared ReadOnly Property LogSize As Integer
        Get
            ' The 10240 KB default is 10 MB per file.
            Return INI.GetValue(DBINIPath, "Log", "Size", 10240)
        End Get
    End Property

    Public Shared ReadOnly Property LogDays As Integer
        Get
            ' Defaults 30 and 20 apply when the machine file lacks the key; these values are read
            ' again at each access.
            Return INI.GetValue(DBINIPath, "Log", "Days", 30)
        End Get
    End Property

    Public Shared ReadOnly Property LogCount As Integer
        Get
            Return INI.GetValue(DBINIPath, "Log", "Count", 20)
        End Get
    End Property

    Public Shared Function GetReleaseType() As ReleaseType
        ' Fixed value; no setting is consulted.
        Return ReleaseType.Final
    End Function

    ''' <summary>The %key% replacements that the translations apply.</summary>
    Public Shared Function GetTransReplacements() As Dictionary(Of String, String)
        ' Builds a new dictionary on each call, so a caller can change its copy without affecting
        ' other callers.
        Return New Dictionary(Of String, String) From {
            {"product", "GARNELIA-WIN"}, {"master", "Master"}, {"slave", "Slave"}, {"slaves", "Slaves"},
            {"performanceslave", "Performance-Slave"}}
    End Function
#End Region

End Class

''' <summary>
''' Kept by Initialize and exposed through Configuration.Mode.
''' </summary>
Public Enum ConfigurationMode
    [Default]
    Client
    Service
    Install
    NoDatabase
    Windows
End Enum

Public Enum ReleaseType
    Alpha
    Beta
    ReleaseCandidate
    Final
End Enum
