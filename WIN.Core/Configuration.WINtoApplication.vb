Imports Microsoft.Win32

Partial Public Class Configuration

    ''' <summary>
    ''' The Windows Run key, relative to HKEY_CURRENT_USER, so it acts only at this user's logon.
    ''' </summary>
    Private Const RUN_KEY As String = "Software\Microsoft\Windows\CurrentVersion\Run"
    ''' <summary>
    ''' Serves both as the INI section of the user setting and as the name of the Run value.
    ''' </summary>
    Private Const WIN_TO_APPLICATION As String = "WINtoApplication"

    ''' <summary>WINtoApplication starts with task execution switched on (user setting).</summary>
    Public Shared Property ActivateTaskHandlerOnApplicationStartup As Boolean
        Get
            ' A missing key yields False, so task execution stays off until the setting is
            ' written.
            Return INI.GetValue(UserConfigPath, WIN_TO_APPLICATION, "ActivateTaskHandler", False)
        End Get
        Set(value As Boolean)
            INI.SetValue(UserConfigPath, WIN_TO_APPLICATION, "ActivateTaskHandler", value)
        End Set
    End Property

    ''' <summary>WINtoApplication starts when the user logs on (the user's Run key).</summary>
    Public Shared Function GetWinToApplicationAutorun() As Boolean
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(RUN_KEY)
            ' The key may be missing in a new profile; only the value's presence counts, not the
            ' path it holds.
            Return key IsNot Nothing AndAlso key.GetValue(WIN_TO_APPLICATION) IsNot Nothing
        End Using
    End Function

    Public Shared Sub SetWinToApplicationAutorun(enabled As Boolean)
        ' CreateSubKey opens the key for writing and creates it if needed, so key is never Nothing
        ' below.
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(RUN_KEY)
            If enabled Then
                ' Quoted so that a folder with spaces stays one command.
                key.SetValue(WIN_TO_APPLICATION, """" & IO.Path.Combine(ApplicationDir, "WINtoApplication.exe") & """")
            Else
                ' False: a value that is already gone raises no exception.
                key.DeleteValue(WIN_TO_APPLICATION, False)
            End If
        End Using
    End Sub

End Class
