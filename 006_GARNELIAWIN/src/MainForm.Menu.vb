' Handles the main window's ribbon and tray-icon commands, the background update check, control
' translation, fullscreen switching and some custom painting. Most ribbon handlers forward to the
' currently open module form (mOrdersForm, mControlRulesForm) and do nothing when that form is not
' open. The update check downloads release information on a worker thread and packs the outcome
' into an UpdateInfo. The completion handler receives it on the UI thread and may prompt the user.
' EnterFullscreenMode and ExitFullscreenMode share the saved window-state fields and the
' mFullscreen flag, so they are meant to be called as a pair.
Option Explicit On
Option Strict On

Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports GARNELIA.WIN.Connector
Imports GARNELIA.WIN.DB
Imports GARNELIA.WIN.DB.DTO
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.Helper
Imports GARNELIA.WIN.Modules.OrderManagement
Imports GARNELIA.WIN.MultiUser.DTO
Imports GARNELIA.WIN.USB
Imports System.Net
Imports System.Xml.Serialization
Imports GARNELIA.WIN.Reporting
Imports GARNELIA.WIN.SampleReport
Imports GARNELIA.WIN.SampleReports

Partial Public Class MainForm
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements IConnectorEventCallback

#Region "Inheritance Call, Unload and MDI Parent/Child window handling"

#Region "Menu Buttons, Context Menu (Notification Area)"

    ''' <summary>
    ''' Forwards to the orders form; when no orders form is open, the ribbon click is ignored.
    ''' </summary>
    Private Sub OrderDeleteOrderMenuItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles OrdersDeleteOrderMenuItem.ItemClick
        If mOrdersForm Is Nothing Then Exit Sub
        mOrdersForm.RibbonDeletePressed()
    End Sub

    Private Sub OrdersFullscreenMenuItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles OrdersFullscreenMenuItem.ItemClick
    End Sub

    ''' <summary>
    ''' Printing is delegated to the orders form, with the same no-form guard as delete.
    ''' </summary>
    Private Sub OrdersReportingMenuItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles OrdersReportingMenuItem.ItemClick
        If mOrdersForm Is Nothing Then Exit Sub
        mOrdersForm.Print()
    End Sub

    ''' <summary>
    ''' Only acts when the rules ribbon page is shown, so a click while the page is hidden does
    ''' nothing.
    ''' </summary>
    Private Sub RulesMainViewMenuItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles RulesMainViewMenuItem.ItemClick
        If Not RulesRibbonPage.Visible Then Exit Sub
        ShowRules()
    End Sub

    ''' <summary>
    ''' The rule handlers from here on all forward to the open rules form and are no-ops while it is
    ''' not open.
    ''' </summary>
    Private Sub RulesAddRuleWizardMenuItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles RulesAddRuleWizardMenuItem.ItemClick
        If mControlRulesForm Is Nothing Then Exit Sub
        mControlRulesForm.RibbonNewWizardPressed()
    End Sub

    Private Sub RulesAddRuleExportMenuItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles RulesAddRuleExportMenuItem.ItemClick
        If mControlRulesForm Is Nothing Then Exit Sub
        mControlRulesForm.RibbonNewPressed()
    End Sub

    Private Sub RulesEditRuleMenuItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles RulesEditRuleMenuItem.ItemClick
        If mControlRulesForm Is Nothing Then Exit Sub
        mControlRulesForm.RibbonEditPressed()
    End Sub

    Private Sub RuleCopyRuleMenuItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles RulesCopyRuleMenuItem.ItemClick
        If mControlRulesForm Is Nothing Then Exit Sub
        mControlRulesForm.RibbonCopyPressed()
    End Sub

    Private Sub RulesDeleteRuleMenuItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles RulesDeleteRuleMenuItem.ItemClick
        If mControlRulesForm Is Nothing Then Exit Sub
        mControlRulesForm.RibbonDeletePressed()
    End Sub

    Private Sub RulesActivateRuleMenuItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles RulesActivateRuleMenuItem.ItemClick
        If mControlRulesForm Is Nothing Then Exit Sub
        mControlRulesForm.RibbonEnablePressed()
    End Sub

    Private Sub RulesDeactivateRulesMenuItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles RulesDeactivateRulesMenuItem.ItemClick
        If mControlRulesForm Is Nothing Then Exit Sub
        mControlRulesForm.RibbonDisablePressed()
    End Sub

    Private Sub RoutingMainViewMenuItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles RoutingMainViewMenuItem.ItemClick
        If Not RoutingRibbonPage.Visible Then Exit Sub
        ShowRouting()
    End Sub

    ''' <summary>
    ''' Opens the connection-state dialog modally with this form as owner, blocking the main window
    ''' until it closes; guarded by the routing page's visibility like the main routing view.
    ''' </summary>
    Private Sub RoutingShowConnectionStateMenuItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles RoutingShowConnectionStateMenuItem.ItemClick
        If Not RoutingRibbonPage.Visible Then Exit Sub

        Dim form = New MasterConnectionForm
        form.ShowDialog(Me)

    End Sub

    Private Sub DeviceSetupMenuItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles DeviceSetupMenuItem.ItemClick
        ShowConfigWizzard()
    End Sub

    Private Sub SettingsMenuItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles SettingsMenuItem.ItemClick
        ShowSettingsDialog(False)
    End Sub

    Private Sub SoftwareUpdateMenuItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles SoftwareUpdateMenuItem.ItemClick
        DoSoftwareUpdate()
    End Sub

    Private Sub ManualMenuItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles ManualMenuItem.ItemClick
        ManualHelper.OpenManual(Me)
    End Sub

    Private Sub ContactMenuItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles ContactMenuItem.ItemClick
        DoOpenContact()
    End Sub

    Private Sub InfoMenuItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles InfoMenuItem.ItemClick
        ShowInfoDialog()
    End Sub

    ''' <summary>
    ''' Suppresses the ribbon's built-in right-click customization menu, so users cannot rearrange
    ''' the ribbon.
    ''' </summary>
    Private Sub MainFormRibbonControl_ShowCustomizationMenu(sender As Object, e As DevExpress.XtraBars.Ribbon.RibbonCustomizationMenuEventArgs) Handles MainFormRibbonControl.ShowCustomizationMenu
        e.ShowCustomizationMenu = False
    End Sub

    ''' <summary>
    ''' Only a left-button release brings the application forward; other buttons are ignored here.
    ''' </summary>
    Private Sub MainFormNotifyIconContextMenu_MouseUp(sender As Object, e As MouseEventArgs) Handles MainFormNotifyIconContextMenu.MouseUp
        If e.Button <> MouseButtons.Left Then Exit Sub
        ActivateApp()
    End Sub

    Private Sub OpenContextMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles OpenContextMenuItem.Click
        ActivateApp()
    End Sub

    Private Sub ExitContextMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExitContextMenuItem.Click
        ExitApp()
    End Sub

#End Region

    ''' <summary>
    ''' Runs on the worker's thread, so the configured UI language is applied to this thread first;
    ''' translated text created here then matches the configuration.
    ''' </summary>
    Private Sub UpdateCheckBackgroundWorker_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles UpdateCheckBackgroundWorker.DoWork
        Translation.SetThreadLanguage(Configuration.Language)

        Dim oWebClient = New WebClient
        Dim sReleaseInfo As String
        Dim oDocument = New Xml.XmlDocument

        Dim oResult = New UpdateInfo

        Try
            oResult.bNewer = False
            ' A download or parse failure throws and lands in the Catch, leaving bNewer False.
            sReleaseInfo = oWebClient.DownloadString(UPDATE_XMLINFO_FILE)
            ' Clearing the resolver stops LoadXml from fetching external DTDs or entities
            ' referenced by the downloaded text.
            oDocument.XmlResolver = Nothing
            oDocument.LoadXml(sReleaseInfo)

            ' Exit Sub inside Try still runs the Finally block, so an unexpected root element
            ' yields a result with bNewer False rather than no result.
            If oDocument.DocumentElement.Name <> _C("releaseinfo") Then Exit Sub

            ' Only the first app node whose name attribute equals UPDATE_XMLINFO_APPNAME is used;
            ' a node without a name attribute throws and ends the scan via the Catch.
            For Each oNode As Xml.XmlNode In oDocument.DocumentElement.ChildNodes
                If oNode.Name = _C("app") AndAlso _
                    (oNode.Attributes(_C("name")).Value = UPDATE_XMLINFO_APPNAME) Then

                    ' Version compares component by component, e.g. 2.10.0 is newer than 2.9.5
                    ' even though it sorts lower as text; a malformed version string throws into
                    ' the Catch.
                    Dim oLatestVersion = New Version(oNode.Attributes(_C("version")).Value)
                    Dim oCurrentVersion = New Version(System.Windows.Forms.Application.ProductVersion)

                    If oLatestVersion > oCurrentVersion Then
                        oResult.bNewer = True
                    End If

                    ' The versions are filled in only when a matching node is found, so they
                    ' remain Nothing whenever bNewer is False.
                    oResult.oNewestVersion = oLatestVersion
                    oResult.oRunningVersion = oCurrentVersion

                    Exit For
                End If
            Next

        Catch ex As Exception

        Finally
            ' Setting e.Result in Finally means the completion handler receives an UpdateInfo on
            ' every path through the Try, including failures.
            oWebClient.Dispose()
            e.Result = oResult
        End Try

    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork. Module forms are unloaded and the app is brought to the
    ''' front before asking, so the question is visible; %1 is replaced by the running version and
    ''' %2 by the newest one.
    ''' </summary>
    Private Sub UpdateCheckBackgroundWorker_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles UpdateCheckBackgroundWorker.RunWorkerCompleted
        If TypeOf e.Result Is UpdateInfo Then
            Dim oUpdateInfo As UpdateInfo = DirectCast(e.Result, UpdateInfo)
            If oUpdateInfo.bNewer Then
                UnloadModuleForms()
                ActivateApp()
                If GlobalFunctions.MsgBox(
                            _T("Auf der Produkt Webseite ist ein Update für GARNELIA-WIN verfügbar." & vbCrLf & vbCrLf & "Installierte Version: %1" & vbCrLf & "Verfügbare Version: %2" & vbCrLf & vbCrLf & "Möchten Sie nun die GARNELIA-WIN Webseite in ihrem Browser öffnen?" & vbCrLf & vbCrLf & "Hinweis: Sie können in den Einstellungen die automatische Suche nach Produkt-Updates deaktivieren.", oUpdateInfo.oRunningVersion.ToString, oUpdateInfo.oNewestVersion.ToString), vbQuestion Or vbYesNo, gsAppTitle) = vbYes Then
                    DoSoftwareUpdate()
                End If
            End If
        End If
        ' The status text is cleared whatever the outcome of the check.
        SetStatus("")
    End Sub

    ''' <summary>
    ''' Carries the check result from DoWork to the completion handler; the two versions are only
    ''' meaningful when bNewer is True.
    ''' </summary>
    Private Structure UpdateInfo
        Public bNewer As Boolean
        Public oRunningVersion As Version
        Public oNewestVersion As Version
    End Structure

#End Region

    ''' <summary>
    ''' The first two signatures match the parameterless RefreshMasterPollingState and the
    ''' single-string SetStatus.
    ''' </summary>
    Private Delegate Sub RefreshMasterPollingStateDelegate()
    Private Delegate Sub SetStatusDelegate(ByVal sStatus As String)
    Private Delegate Sub UpdateCounterInfoDelegate(nSlaveId As Integer)


    ''' <summary>
    ''' Applies the current language to page and group captions and, through TranslateBarItem, to
    ''' bar item captions and hints; a newly added ribbon item needs its own line here or it stays
    ''' untranslated.
    ''' </summary>
    Private Sub TranslateControls()
        TranslateProperty(MainFormApplicationMenuExitMenuItem.Caption)
        TranslateProperty(ControlCenterRibbonPage.Text)
        TranslateProperty(ProductivenessRibbonPage.Text)
        TranslateProperty(SlaveRuntimeRibbonPage.Text)
        TranslateProperty(RoutingRibbonPage.Text)
        TranslateProperty(OrdersRibbonPage.Text)
        TranslateBarItem(DeviceSetupMenuItem)
        TranslateBarItem(SettingsMenuItem)
        TranslateBarItem(SoftwareUpdateMenuItem)
        TranslateBarItem(ManualMenuItem)
        TranslateBarItem(ContactMenuItem)
        TranslateBarItem(InfoMenuItem)
        TranslateProperty(MainFormStatusBarCommStatusItem.Caption)
        TranslateProperty(OpenContextMenuItem.Text)
        TranslateProperty(ExitContextMenuItem.Text)
        TranslateProperty(StatusBarFullScreenText.Caption)

        TranslateProperty(ControlCenterViewsRibbonGroup.Text)
        TranslateProperty(ControlCenterMiscellaneousRibbonGroup.Text)
        TranslateBarItem(ControlCenterMainViewMenuItem)
        TranslateBarItem(ControlCenterShowMoreViewsSubMenuItem)
        TranslateBarItem(ControlCenterAddSlaveMenuItem)
        TranslateBarItem(ControlCenterSelectBackgroundMenuItem)
        TranslateBarItem(ControlCenterFullscreenMenuItem)
        TranslateBarItem(ControlCenterReportingMenuItem)

        TranslateProperty(ProductivenessViewsRibbonGroup.Text)
        TranslateProperty(ProductivenessMiscellaneousRibbonGroup.Text)
        TranslateBarItem(ProductivenessMainViewMenuItem)
        TranslateBarItem(ProductivenessShowMoreViewsSubMenuItem)
        TranslateBarItem(ProductivenessAddSlaveMenuItem)
        TranslateBarItem(ProductivenessSelectBackgroundMenuItem)
        TranslateBarItem(ProductivenessFullscreenMenuItem)
        TranslateBarItem(ProductivenessReportingMenuItem)
        TranslateBarItem(ProductivenessShowTotalProductivityMenuItem)

        TranslateProperty(SlaveRuntimeViewsRibbonGroup.Text)
        TranslateProperty(SlaveRuntimeMiscellaneousRibbonGroup.Text)
        TranslateBarItem(SlaveRuntimeMainViewMenuItem)
        TranslateBarItem(SlaveRuntimeShowMoreViewsSubMenuItem)
        TranslateBarItem(SlaveRuntimeViewRuntimeStateMenuItem)
        TranslateBarItem(SlaveRuntimeViewRuntimeCounterMenuItem)
        TranslateBarItem(SlaveRuntimeViewRuntimeCombinedMenuItem)
        TranslateBarItem(SlaveRuntimeOpenNewWindowsMenuItem)

        TranslateProperty(OrdersRibbonGroup.Text)
        TranslateProperty(OrdersMiscellaneousRibbonGroup.Text)
        TranslateBarItem(OrdersMainViewMenuItem)
        TranslateBarItem(OrdersAddOrderMenuItem)
        TranslateBarItem(OrdersStartOrderMenuItem)
        TranslateBarItem(OrdersStopOrderMenuItem)
        TranslateBarItem(OrdersEditOrderMenuItem)
        TranslateBarItem(OrdersDeleteOrderMenuItem)
        TranslateBarItem(OrdersFullscreenMenuItem)
        TranslateBarItem(OrdersReportingMenuItem)
        TranslateBarItem(OrdersImportOrderListMenuItem)
        TranslateBarItem(OrdersShowAutoOrdersMenuItem)
        TranslateBarItem(OrdersQuickStartOrderMenuItem)
        TranslateBarItem(OrdersStartWithFirstPieceMenuItem)
        TranslateBarItem(OrdersStartWithOrderInputSignalMenuItem)

        TranslateProperty(RoutingViewsRibbonGroup.Text)
        TranslateProperty(RoutingMiscellaneousRibbonGroup.Text)
        TranslateBarItem(RoutingMainViewMenuItem)
        TranslateBarItem(RoutingShowConnectionStateMenuItem)
    End Sub

    ''' <summary>
    ''' Bar items carry two user-visible texts, so both the caption and the tooltip hint are
    ''' translated.
    ''' </summary>
    Private Sub TranslateBarItem(ByVal item As DevExpress.XtraBars.BarItem)
        TranslateProperty(item.Caption)
        TranslateProperty(item.Hint)
    End Sub

#Region "Fullscreen Mode"

    ''' <summary>
    ''' Takes over the whole screen for the given MDI child: the ribbon is hidden and disabled, the
    ''' main window becomes borderless and maximized, and the child is maximized inside it.
    ''' </summary>
    Public Sub EnterFullscreenMode(ByVal form As Form) Implements IConnectorEventCallback.EnterFullscreenMode

        If form Is Nothing Then Throw New ArgumentNullException("form")
        ' Repeated calls are ignored, so the saved pre-fullscreen state is not overwritten with
        ' fullscreen values.
        If mFullscreen Then Exit Sub
        mFullscreen = True

        ' These four values are exactly what ExitFullscreenMode restores.
        mFullscreenOldMdiParentWindowState = Me.WindowState
        mFullscreenOldMidiParentWindowBorderStyle = Me.FormBorderStyle
        mFullscreenOldMdiChildWindowState = form.WindowState
        mFullscreenOldMidiParentWindowSize = Me.Size

        ' Called after mFullscreen is set, so the polling state is evaluated for fullscreen mode.
        RefreshMasterPollingState()

        Me.SuspendLayout()

        Ribbon.Hide()
        Ribbon.Enabled = False

        ' Dropping to Normal before removing the border and maximizing again makes the window
        ' recompute its maximized bounds for the borderless frame.
        Me.WindowState = FormWindowState.Normal
        Me.FormBorderStyle = FormBorderStyle.None
        Me.WindowState = FormWindowState.Maximized
        form.WindowState = FormWindowState.Maximized

        ' Shows the status bar hint that is visible only during fullscreen.
        StatusBarFullScreenText.Visibility = DevExpress.XtraBars.BarItemVisibility.Always

        Me.ResumeLayout()
    End Sub

    ''' <param name="form">Maximized Child Form</param>
    Public Sub ExitFullscreenMode(ByVal form As Form) Implements IConnectorEventCallback.ExitFullscreenMode

        ' Does nothing unless fullscreen is active, so the saved fields are only applied after
        ' EnterFullscreenMode has stored them.
        If form Is Nothing Then Throw New ArgumentNullException("form")
        If Not mFullscreen Then Exit Sub

        Me.SuspendLayout()

        StatusBarFullScreenText.Visibility = DevExpress.XtraBars.BarItemVisibility.Never

        Ribbon.Show()

        ' Border style is restored before window state and size, so the restored size applies to
        ' the original frame.
        Me.FormBorderStyle = mFullscreenOldMidiParentWindowBorderStyle
        Me.WindowState = mFullscreenOldMdiParentWindowState
        Me.Size = mFullscreenOldMidiParentWindowSize
        form.WindowState = mFullscreenOldMdiChildWindowState

        Me.ResumeLayout()

        ' The ribbon is re-enabled and the flag cleared only after layout resumes;
        ' RefreshMasterPollingState then sees mFullscreen as False.
        Ribbon.Enabled = True
        mFullscreen = False

        RefreshMasterPollingState()
    End Sub

#End Region

    ''' <summary>
    ''' Ctrl+Tab is swallowed (True means handled) while this form cannot take focus, such as while
    ''' it is disabled behind a modal dialog, so MDI children are not cycled; all other keys go
    ''' through normal processing.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef message As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        'Quelle: http://www.devx.com/dotnet/Article/33727
        If (keyData And Keys.Tab) = Keys.Tab AndAlso (keyData And Keys.Control) = Keys.Control Then
            If Not CanFocus Then
                Return True
            End If
        End If
        Return MyBase.ProcessCmdKey(message, keyData)
    End Function

    ''' <summary>
    ''' The release warning is anchored to the bottom edge, so the whole client area is repainted on
    ''' resize; otherwise stale text would remain at the old position.
    ''' </summary>
    Private Sub mMdiClient_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles mMdiClient.Resize
        mMdiClient.Invalidate()
    End Sub

    Private Sub mMdiClient_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles mMdiClient.Paint
        ' An empty warning leaves the MDI area with its normal painting.
        If mReleaseTypeWarning = "" Then Return

        e.Graphics.Clear(mMdiClient.BackColor)
        Using oFont = New Font(Me.Font.FontFamily, 20, FontStyle.Bold)
            Using oStringFormat = New StringFormat
                oStringFormat.Alignment = StringAlignment.Center
                ' Measuring with the client width as the limit lets the text wrap, and its height
                ' then places the block at the bottom; e.g. a 600 px high client with 64 px of
                ' text gives a rectangle starting at y = 536.
                Dim oSize = e.Graphics.MeasureString(mReleaseTypeWarning, oFont, mMdiClient.ClientSize.Width, oStringFormat)

                Dim rect = New RectangleF(0, mMdiClient.ClientSize.Height - oSize.Height, mMdiClient.ClientSize.Width, oSize.Height)
                e.Graphics.DrawString(mReleaseTypeWarning, oFont, Brushes.LightGray, rect, oStringFormat)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Custom-draws only check item links: the background is filled with the item's normal back
    ''' color, then text, glyph and check box are drawn on top, and Handled True suppresses the
    ''' default drawing; every other item keeps its default drawing.
    ''' </summary>
    Private Sub MainFormRibbonControl_CustomDrawItem(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.BarItemCustomDrawEventArgs) Handles MainFormRibbonControl.CustomDrawItem
        If e Is Nothing OrElse e.RibbonItemInfo Is Nothing OrElse e.RibbonItemInfo.Item Is Nothing Then Exit Sub

        Dim oLinkCheckBox As DevExpress.XtraBars.BarCheckItemLink = TryCast(e.RibbonItemInfo.Item, DevExpress.XtraBars.BarCheckItemLink)
        If oLinkCheckBox Is Nothing Then
            e.Handled = False
            Exit Sub
        End If

        Using oBrush = New SolidBrush(CType(oLinkCheckBox.Item, DevExpress.XtraBars.BarItem).ItemAppearance.Normal.BackColor)
            e.Graphics.FillRectangle(oBrush, e.Bounds)
        End Using
        e.DrawText()
        e.DrawGlyph()
        e.DrawCheckBox()
        e.Handled = True
    End Sub

#Region "Update Position on Screen"


    ''' <summary>
    ''' Sequential layout makes these structures match the Win32 WINDOWPLACEMENT, POINT and RECT
    ''' layouts field for field; Length is where the API expects the structure size.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Private Structure WINDOWPLACEMENT
        Public Length As Integer
        Public flags As Integer
        Public showCmd As Integer
        Public ptMinPosition As POINTAPI
        Public ptMaxPosition As POINTAPI
        Public rcNormalPosition As RECT
    End Structure

    <StructLayout(LayoutKind.Sequential)>
    Private Structure POINTAPI
        Public x As Integer
        Public y As Integer
    End Structure

    <StructLayout(LayoutKind.Sequential)>
    Private Structure RECT
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure

#End Region

End Class
