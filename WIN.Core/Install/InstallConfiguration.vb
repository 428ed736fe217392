Imports GARNELIA.WIN.Install

''' <summary>The settings that the install engine writes and the programs read.</summary>
Partial Public Class Configuration

    Private Const SERVICE_SECTION As String = "Service"

    ''' <summary>The GARNELIA-WIN database of the local SQL Server instance exists.</summary>
    Public Shared ReadOnly Property LocalDbInstalled As Boolean
        Get
            Return IO.File.Exists(SqlServer.Server.GetDatabasePath(InstallToolbox.DEFAULT_DATABASE))
        End Get
    End Property

    Public Shared Property CheckForUpdateOnStartup As Boolean
        Get
            Return INI.GetValue(UserConfigPath, "Settings", "CheckForUpdateOnStartup", True)
        End Get
        Set(value As Boolean)
            INI.SetValue(UserConfigPath, "Settings", "CheckForUpdateOnStartup", If(value, 1, 0))
        End Set
    End Property

    ''' <summary>The port on which the WIN service of this workstation listens.</summary>
    Public Shared ReadOnly Property WinServiceHostingPort As Integer
        Get
            Return INI.GetValue(DBConfigPath, SERVICE_SECTION, "HostingPort", DEFAULT_SERVICE_PORT)
        End Get
    End Property

    Friend Shared Sub SetWinServiceHosting(enabled As Boolean, port As Integer)
        INI.SetValue(DBConfigPath, SERVICE_SECTION, "HostingEnabled", If(enabled, 1, 0))
        INI.SetValue(DBConfigPath, SERVICE_SECTION, "HostingPort", port)
    End Sub

    Public Shared ReadOnly Property ImportExportDialogFilter As String
        Get
            Return "GARNELIA-WIN Linkdatei (*.wde)|*.wde|Alle Dateien (*.*)|*.*"
        End Get
    End Property

End Class
