''' <summary>What the programs check at start, and where the manual is.</summary>
Partial Public Class Configuration

    Private Const MANUAL_WEBSITE As String = "http://www.vendor.example/win/manual/v_{VERSION}/l_{LANG}/"

    ''' <summary>An installed update waits for the database wizard ([Setup] RequireUpdateProcess).</summary>
    Public Shared ReadOnly Property RequireUpdateProcess As Boolean
        Get
            Return INI.GetValue(DBINIPath, "Setup", "RequireUpdateProcess", False)
        End Get
    End Property

    ''' <summary>The user has been told once that the screen is below DEFAULT_MIN_SCREEN_SIZE.</summary>
    Public Shared Property ResolutionWarningShowed As Boolean
        Get
            Return INI.GetValue(UserConfigPath, "Settings", "ResolutionWarningShowed", False)
        End Get
        Set(value As Boolean)
            INI.SetValue(UserConfigPath, "Settings", "ResolutionWarningShowed", If(value, 1, 0))
        End Set
    End Property

    ''' <summary>The manual of this version in the user's language.</summary>
    Public Shared Function GetManualWebsiteURL() As String
        Return MANUAL_WEBSITE.Replace("{VERSION}", Util.GetAppVersion()).Replace("{LANG}", Language)
    End Function

End Class
