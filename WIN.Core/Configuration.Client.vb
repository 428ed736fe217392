Imports System.IO
Imports System.Runtime.CompilerServices

''' <summary>The client's settings: the user's (UserConfigPath) and the workstation's (DBINIPath).</summary>
Partial Public Class Configuration

    ''' <summary>
    ''' The {VERSION} and {LANG} placeholders are filled in by GetUpdateWebsiteUrl, so renaming
    ''' either one here means changing the Replace calls there too.
    ''' </summary>
    Private Const UPDATE_WEBSITE As String = "http://updates.example/win/v_{VERSION}/l_{LANG}/"
    Private Const CONTACT_WEBSITE As String = "http://www.vendor.example/win/contact/l_{LANG}/"
    ''' <summary>
    ''' The AutoRefreshInterval of both SlaveRuntime and Productiveness returns this value while the
    ''' user file holds no entry for it.
    ''' </summary>
    Public Const DefaultAutoRefreshInterval As Integer = 60

    ''' <summary>
    ''' CallerMemberName makes the key the calling property's name, so the getter of
    ''' LastCSVImportFile reads [Settings] LastCSVImportFile of the user file. Renaming a property
    ''' therefore loses the value already stored under the old name. T comes from the default, e.g.
    ''' ProductivenessFormChartType for ChartType.
    ''' </summary>
    Private Shared Function UserValue(Of T)(section As String, defaultValue As T, <CallerMemberName> Optional key As String = "") As T
        Return INI.GetValue(UserConfigPath, section, key, defaultValue)
    End Function

    ''' <summary>
    ''' The setter of a property passes the same name through CallerMemberName as its getter, so
    ''' both accessors always meet on one key of the user file.
    ''' </summary>
    Private Shared Sub SetUserValue(section As String, value As Object, <CallerMemberName> Optional key As String = "")
        INI.SetValue(UserConfigPath, section, key, value)
    End Sub

    ''' <summary>Communication with the devices is logged ([Log] Comm of the workstation).</summary>
    Public Shared ReadOnly Property LogComm As Boolean
        Get
            ' The workstation file is read again on every access, so a changed [Log] Comm takes
            ' effect at the next read without a restart.
            Return INI.GetValue(DBINIPath, "Log", "Comm", False)
        End Get
    End Property

    ''' <summary>A plugged-in master that is not configured does not open the set-up wizard.</summary>
    Public Shared Property DisableNewMasterDialog As Boolean
        Get
            ' The value is stored under [Settings] DisableNewMasterDialog of the user file. While
            ' no value is there, False keeps the wizard opening.
            Return UserValue("Settings", False)
        End Get
        Set(value As Boolean)
            SetUserValue("Settings", value)
        End Set
    End Property

    ''' <summary>
    ''' Unlike DisableNewMasterDialog, this switch comes from the workstation file and has no
    ''' setter, so it holds for every user of the workstation.
    ''' </summary>
    Public Shared Function DisableReplacementMasterDetection() As Boolean
        Return INI.GetValue(DBINIPath, "Settings", "DisableReplacementMasterDetection", False)
    End Function

    ''' <summary>The wizard updates a master's firmware even when it is up to date.</summary>
    Public Shared Function ForceFWUpdate() As Boolean
        Return INI.GetValue(DBINIPath, "Settings", "ForceFWUpdate", False)
    End Function

    ''' <summary>The switch popup of a control center panel closes after a choice.</summary>
    Public Shared Function GetControlPopupAutoClose() As Boolean
        ' The key is written out here because the method name differs from the key, so the
        ' CallerMemberName helper would look up GetControlPopupAutoClose. True is the default, so
        ' the popup closes unless the user file says otherwise.
        Return INI.GetValue(UserConfigPath, "Settings", "ControlPopupAutoClose", True)
    End Function

    ''' <summary>
    ''' This is kept in the user's [Settings] under its own name. It is an empty string until a file
    ''' has once been chosen.
    ''' </summary>
    Public Shared Property LastCSVImportFile As String
        Get
            Return UserValue("Settings", "")
        End Get
        Set(value As String)
            SetUserValue("Settings", value)
        End Set
    End Property

    ''' <summary>
    ''' The format is stored as a plain integer under [Settings] LastCSVImportFileFormat. It reads 0
    ''' until one is saved.
    ''' </summary>
    Public Shared Property LastCSVImportFileFormat As Integer
        Get
            Return UserValue("Settings", 0)
        End Get
        Set(value As Integer)
            SetUserValue("Settings", value)
        End Set
    End Property

    Public Shared Function GetUpdateWebsiteUrl() As String
        ' String.Replace swaps every occurrence of a placeholder. With an app version of 3.2 and
        ' Language de, the path part becomes v_3.2/l_de/.
        Return UPDATE_WEBSITE.Replace("{VERSION}", Util.GetAppVersion()).Replace("{LANG}", Language)
    End Function

    Public Shared Function GetContactWebsiteURL() As String
        ' Only the language is filled in; this address does not depend on the application's
        ' version.
        Return CONTACT_WEBSITE.Replace("{LANG}", Language)
    End Function

    Public Shared Function GetWinToApplicationPath() As String
        ' The path is only combined from ApplicationDir, without checking whether the executable
        ' is there.
        Return Path.Combine(ApplicationDir, "WINtoApplication.exe")
    End Function

    Public Shared Function GetNotifyPopupConfigFile() As String
        ' The file sits in the user's LocalAppDataDir, so each Windows user keeps their own popup
        ' settings.
        Return Path.Combine(LocalAppDataDir, "NotifyPopup.xml")
    End Function

    ''' <summary>The file of the notification settings before version 2, converted at the first start.</summary>
    Public Shared Function GetLegacyNotifyPopupConfigFile() As String
        ' This file is in the same folder as the file from GetNotifyPopupConfigFile, under its
        ' older name.
        Return Path.Combine(LocalAppDataDir, "NotifyPopupConfig.xml")
    End Function

    ''' <summary>Where a shift name too long for its box may break into two lines.</summary>
    Public Shared Function GetShiftDisplayNameDividerChars() As Char()
        ' A new array is built on each call, so a caller that changes it affects no other caller.
        Return {" "c, "-"c, "/"c, "_"c}
    End Function

    ''' <summary>Restores the position and size that SaveWindowPos kept for the form ([WindowPos] of the user).</summary>
    Public Shared Sub LoadWindowPos(form As Form)
        ' SaveWindowPos writes X,Y,Width,Height,State. A form with no entry yields an empty
        ' string, which splits into one part and fails the five-part check. Example:
        ' 100,50,800,600,2 gives an 800 by 600 rectangle at 100,50 in the maximized state.
        Dim values As String() = INI.GetValue(UserConfigPath, "WindowPos", form.Name, "").Split(","c)
        If values.Length <> 5 Then Return
        Dim bounds As New Rectangle(CInt(values(0)), CInt(values(1)), CInt(values(2)), CInt(values(3)))
        ' If the saved rectangle meets no screen's working area, for example after a monitor was
        ' removed, the form keeps its designed placement. Any overlap, even a partial one, counts
        ' as visible.
        If Not Screen.AllScreens.Any(Function(s) s.WorkingArea.IntersectsWith(bounds)) Then Return
        ' Manual start position makes Windows Forms use the Location and Bounds set here instead
        ' of its own placement when the form is shown.
        form.StartPosition = FormStartPosition.Manual
        ' Fixed-size forms keep their designed size and get only their position back, so a stored
        ' size can't distort a dialog that can't be resized.
        If form.FormBorderStyle = FormBorderStyle.Sizable OrElse form.FormBorderStyle = FormBorderStyle.SizableToolWindow Then
            form.Bounds = bounds
        Else
            form.Location = bounds.Location
        End If
        ' FormWindowState.Maximized is 2. Every other stored state leaves the form in its normal
        ' state.
        If CInt(values(4)) = FormWindowState.Maximized Then form.WindowState = FormWindowState.Maximized
    End Sub

    Public Shared Sub SaveWindowPos(form As Form)
        ' RestoreBounds gives the normal-state rectangle while the form is maximized or minimized,
        ' so the saved size is the one to return to rather than the full screen.
        Dim bounds As Rectangle = If(form.WindowState = FormWindowState.Normal, form.Bounds, form.RestoreBounds)
        ' A minimized form is saved as Normal, so LoadWindowPos never reopens a window minimized.
        INI.SetValue(UserConfigPath, "WindowPos", form.Name, String.Join(",", bounds.X, bounds.Y, bounds.Width, bounds.Height,
                                                                          CInt(If(form.WindowState = FormWindowState.Maximized, FormWindowState.Maximized, FormWindowState.Normal))))
    End Sub

    ''' <summary>The colours of the schema's [colorList]; the RGB values with full alpha.</summary>
    Public NotInheritable Class Colors
        ''' <summary>
        ''' These strings are RRGGBB without alpha. The RGBValue constants below are the same
        ''' colours with FF as alpha in front.
        ''' </summary>
        Public Const ColorGreenString As String = "00FF00"
        Public Const ColorYellowString As String = "FFFF00"
        Public Const ColorRedString As String = "FF0000"
        Public Const ColorBlueString As String = "2868FE"
        Public Const ColorTransparentString As String = "FFFFFF"
        Public Const ColorSoundString As String = "FF00FF"
        Public Const ColorCounterString As String = "808080"
        Public Const ColorOrderSignalString As String = "3D008E"
        ''' <summary>
        ''' A VB hex literal with its top bit set fits Integer as a negative value.
        ''' Color.FromArgb(Integer) reads it as AARRGGBB, so &amp;HFF00FF00 is alpha 255, red 0,
        ''' green 255, blue 0.
        ''' </summary>
        Public Const ColorGreenRGBValue As Integer = &HFF00FF00
        Public Const ColorYellowRGBValue As Integer = &HFFFFFF00
        Public Const ColorRedRGBValue As Integer = &HFFFF0000
        Public Const ColorBlueRGBValue As Integer = &HFF2868FE
        Public Const ColorTransparentRGBValue As Integer = &HFFFFFFFF
        Public Const ColorSoundRGBValue As Integer = &HFFFF00FF
        Public Const ColorCounterRGBValue As Integer = &HFF808080
        Public Const ColorOrderSignalRGBValue As Integer = &HFF3D008E
        Public Shared ReadOnly ColorGreen As Color = Color.FromArgb(ColorGreenRGBValue)
        Public Shared ReadOnly ColorYellow As Color = Color.FromArgb(ColorYellowRGBValue)
        Public Shared ReadOnly ColorRed As Color = Color.FromArgb(ColorRedRGBValue)
        ''' <summary>
        ''' FromArgb with three components sets alpha to 255. Unlike the colours above, this one has
        ''' no string or RGBValue constant.
        ''' </summary>
        Public Shared ReadOnly RibbonButtonSelectedColor As Color = Color.FromArgb(255, 213, 141)
    End Class

    ''' <summary>What the users of this workstation may do: all, unless [UserPermission] of the workstation's settings says 0.</summary>
    Public NotInheritable Class UserPermission

        ''' <summary>
        ''' Each property below passes its own name as the key, so CanOpenOrderModul reads
        ''' [UserPermission] CanOpenOrderModul of the workstation file. A missing key falls to True,
        ''' and every access reads the file again.
        ''' </summary>
        Private Shared Function Allowed(<CallerMemberName> Optional key As String = "") As Boolean
            Return INI.GetValue(DBINIPath, "UserPermission", key, True)
        End Function

        Public Shared ReadOnly Property CanOpenControlCenterModul As Boolean
            Get
                Return Allowed()
            End Get
        End Property
        Public Shared ReadOnly Property CanOpenProductivenessModul As Boolean
            Get
                Return Allowed()
            End Get
        End Property
        Public Shared ReadOnly Property CanOpenSlaveRuntimeModul As Boolean
            Get
                Return Allowed()
            End Get
        End Property
        Public Shared ReadOnly Property CanOpenOrderModul As Boolean
            Get
                Return Allowed()
            End Get
        End Property
        Public Shared ReadOnly Property CanOpenControlRulesModul As Boolean
            Get
                Return Allowed()
            End Get
        End Property
        Public Shared ReadOnly Property CanOpenRoutingModul As Boolean
            Get
                Return Allowed()
            End Get
        End Property
        Public Shared ReadOnly Property CanAddOrEditDeviceConfig As Boolean
            Get
                Return Allowed()
            End Get
        End Property
        Public Shared ReadOnly Property CanEditSlaveConfig As Boolean
            Get
                Return Allowed()
            End Get
        End Property
        Public Shared ReadOnly Property CanEditSlaveViewConfig As Boolean
            Get
                Return Allowed()
            End Get
        End Property
        Public Shared ReadOnly Property CanEditSlaveViewPositionConfig As Boolean
            Get
                Return Allowed()
            End Get
        End Property
        Public Shared ReadOnly Property CanEditSlaveMailNotifyConfig As Boolean
            Get
                Return Allowed()
            End Get
        End Property
        Public Shared ReadOnly Property CanEditSlavePopupNotifyConfig As Boolean
            Get
                Return Allowed()
            End Get
        End Property
        Public Shared ReadOnly Property CanConfigBackground As Boolean
            Get
                Return Allowed()
            End Get
        End Property
        Public Shared ReadOnly Property CanSwitchSlaveControlManually As Boolean
            Get
                Return Allowed()
            End Get
        End Property
        Public Shared ReadOnly Property CanAddOrder As Boolean
            Get
                Return Allowed()
            End Get
        End Property
        Public Shared ReadOnly Property CanEditOrder As Boolean
            Get
                Return Allowed()
            End Get
        End Property
        ''' <summary>
        ''' This property has no key of its own, so it is true as soon as either adding or editing
        ''' is allowed.
        ''' </summary>
        Public Shared ReadOnly Property CanAddOrEditOrder As Boolean
            Get
                Return CanAddOrder OrElse CanEditOrder
            End Get
        End Property
        Public Shared ReadOnly Property CanDeleteOrder As Boolean
            Get
                Return Allowed()
            End Get
        End Property
        Public Shared ReadOnly Property CanStartOrder As Boolean
            Get
                Return Allowed()
            End Get
        End Property
        Public Shared ReadOnly Property CanStopOrder As Boolean
            Get
                Return Allowed()
            End Get
        End Property
        Public Shared ReadOnly Property CanImportCSVOrder As Boolean
            Get
                Return Allowed()
            End Get
        End Property
    End Class

    ''' <summary>The options of the runtime module that the user last chose.</summary>
    Public NotInheritable Class SlaveRuntime
        ''' <summary>
        ''' Every property of this class is stored as [SlaveRuntime] PropertyName in the user file.
        ''' </summary>
        Private Const SECTION As String = "SlaveRuntime"

        ''' <summary>Runtimes are drawn up to a minute ago.</summary>
        Public Shared ReadOnly Property DefaultFutureLimit As DateTime
            Get
                ' This is computed on each read, so it moves with the clock and is never stored.
                Return DateTime.Now.AddMinutes(-1)
            End Get
        End Property

        Public Shared Property AutoRefreshEnabled As Boolean
            Get
                Return UserValue(SECTION, False)
            End Get
            Set(value As Boolean)
                SetUserValue(SECTION, value)
            End Set
        End Property
        Public Shared Property AutoRefreshInterval As Integer
            Get
                ' Any integer the setter gets is written as it is; the getter falls back to
                ' DefaultAutoRefreshInterval only when no value is stored.
                Return UserValue(SECTION, DefaultAutoRefreshInterval)
            End Get
            Set(value As Integer)
                SetUserValue(SECTION, value)
            End Set
        End Property
        Public Shared Property ShowOrderTargetAmountLine As Boolean
            Get
                Return UserValue(SECTION, True)
            End Get
            Set(value As Boolean)
                SetUserValue(SECTION, value)
            End Set
        End Property
        Public Shared Property ShowOrderTargetProgressLine As Boolean
            Get
                Return UserValue(SECTION, True)
            End Get
            Set(value As Boolean)
                SetUserValue(SECTION, value)
            End Set
        End Property
        Public Shared Property ShowOrderAutoEndTime As Boolean
            Get
                Return UserValue(SECTION, True)
            End Get
            Set(value As Boolean)
                SetUserValue(SECTION, value)
            End Set
        End Property
        Public Shared Property ShowNonWorkingTimeMarks As Boolean
            Get
                Return UserValue(SECTION, True)
            End Get
            Set(value As Boolean)
                SetUserValue(SECTION, value)
            End Set
        End Property
        Public Shared Property ShowShiftNames As Boolean
            Get
                Return UserValue(SECTION, True)
            End Get
            Set(value As Boolean)
                SetUserValue(SECTION, value)
            End Set
        End Property
        Public Shared Property ShowShiftTargetProgressLine As Boolean
            Get
                Return UserValue(SECTION, True)
            End Get
            Set(value As Boolean)
                SetUserValue(SECTION, value)
            End Set
        End Property
        ''' <summary>Markers are entered with the touch dialog.</summary>
        Public Shared Property UseMarkerTouchUI As Boolean
            Get
                ' The default False means markers use the other entry dialog until the user turns
                ' this on.
                Return UserValue(SECTION, False)
            End Get
            Set(value As Boolean)
                SetUserValue(SECTION, value)
            End Set
        End Property
    End Class

    ''' <summary>The options of the productivity module that the user last chose.</summary>
    Public NotInheritable Class Productiveness
        ''' <summary>
        ''' The property names repeat those of SlaveRuntime, but the separate [Productiveness]
        ''' section keeps the two modules' values apart in the user file.
        ''' </summary>
        Private Const SECTION As String = "Productiveness"

        Public Shared Property AutoRefreshEnabled As Boolean
            Get
                Return UserValue(SECTION, False)
            End Get
            Set(value As Boolean)
                SetUserValue(SECTION, value)
            End Set
        End Property
        Public Shared Property AutoRefreshInterval As Integer
            Get
                Return UserValue(SECTION, DefaultAutoRefreshInterval)
            End Get
            Set(value As Integer)
                SetUserValue(SECTION, value)
            End Set
        End Property
        Public Shared Property ShowValuesInPercent As Boolean
            Get
                Return UserValue(SECTION, True)
            End Get
            Set(value As Boolean)
                SetUserValue(SECTION, value)
            End Set
        End Property
        Public Shared Property IgnoreNotEvaluated As Boolean
            Get
                Return UserValue(SECTION, False)
            End Get
            Set(value As Boolean)
                SetUserValue(SECTION, value)
            End Set
        End Property
        Public Shared Property CalculateOrderProductivity As Boolean
            Get
                Return UserValue(SECTION, False)
            End Get
            Set(value As Boolean)
                SetUserValue(SECTION, value)
            End Set
        End Property
        Public Shared Property CalculateProductiveStates As Boolean
            Get
                Return UserValue(SECTION, False)
            End Get
            Set(value As Boolean)
                SetUserValue(SECTION, value)
            End Set
        End Property
        Public Shared Property ChartType As ProductivenessFormChartType
            Get
                ' The enum value goes to the user file through SetUserValue and is read back as
                ' ProductivenessFormChartType, with Bar while none is stored.
                Return UserValue(SECTION, ProductivenessFormChartType.Bar)
            End Get
            Set(value As ProductivenessFormChartType)
                SetUserValue(SECTION, value)
            End Set
        End Property
        Public Shared Property SplitterPosition As Integer
            Get
                ' The getter returns 0 until the form has saved a position.
                Return UserValue(SECTION, 0)
            End Get
            Set(value As Integer)
                SetUserValue(SECTION, value)
            End Set
        End Property
        Public Shared Property ShowTotalProductivityPanel As Boolean
            Get
                Return UserValue(SECTION, True)
            End Get
            Set(value As Boolean)
                SetUserValue(SECTION, value)
            End Set
        End Property
        Public Shared Property ShowTotalProductivityPanelZoomed As Boolean
            Get
                Return UserValue(SECTION, False)
            End Get
            Set(value As Boolean)
                SetUserValue(SECTION, value)
            End Set
        End Property
    End Class

    ''' <summary>The versions of the devices export file (root attribute version) that the import reads, oldest first.</summary>
    Public NotInheritable Class XmlDeviceImport
        ''' <summary>
        ''' With the list ordered oldest first, the last element is the newest version read, 1.5
        ''' here.
        ''' </summary>
        Public Shared ReadOnly SupportedXmlImportFileVersions As New List(Of String) From {"1.4", "1.5"}
    End Class

End Class
