' Main form logic that opens, reuses and tracks the MDI child windows for views, and keeps the
' ribbon in step with whichever child is active. The constructor fills the update-info templates,
' subscribes to service events and builds one ViewButtonHelper per ribbon group before
' ReloadRibbonViews fills them, so the helpers must exist first. Clicking a view button opens that
' view in a control-center, productiveness or slave-runtime child. The control-center and
' productiveness forms are single instances that are reused, while several slave-runtime forms can
' coexist in mcfSlaveRuntime. ReloadRibbonState and SetSelectedView then derive menu enablement
' and button highlighting from ActiveMdiChild.
Imports GARNELIA.WIN.CLient
Imports GARNELIA.WIN.DTO
Imports System.IO
Imports System.Runtime.InteropServices
Imports GARNELIA.WIN.Client.Events
Imports GARNELIA.WIN.Connector
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports GARNELIA.WIN.Client.WebClient
Imports GARNELIA.WIN.ForcedUpdate
Imports GARNELIA.WIN.Helper
Imports GARNELIA.WIN.Modules
Imports GARNELIA.WIN.Modules.OrderManagement

Partial Public Class MainForm
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements IConnectorEventCallback

    ''' <summary>
    ''' Counts the slave-runtime forms registered in mcfSlaveRuntime by ShowSlaveRuntimeInternal.
    ''' </summary>
    Public ReadOnly Property SlaveRuntimeWindowCount As Integer
        Get
            Return mcfSlaveRuntime.Count
        End Get
    End Property

    ''' <summary>
    ''' Reports False whenever the fullscreen flag is set, whatever the base says. It is declared
    ''' Overloads, not Overrides, so code holding this form as a Control or Form still reads the
    ''' base property.
    ''' </summary>
    Public Overloads ReadOnly Property CanFocus As Boolean
        Get
            Return Not mFullscreen AndAlso MyBase.CanFocus
        End Get
    End Property

#Region "Constants"
    ''' <summary>
    ''' Template whose {COUNTRY}, {VERSION} and {LANG} placeholders are replaced in the constructor;
    ''' a ReadOnly auto-property may still be assigned there.
    ''' </summary>
    Public ReadOnly Property UPDATE_XMLINFO_FILE As String = Translate._C("http://updates.example/gfx/file/WIN_Update/releaseinfo.xml?localize={COUNTRY}&version={VERSION}&lang={LANG}")
    ''' <summary>
    ''' The {COUNTRYSUFFIX} placeholder is replaced in the constructor by an underscore plus the
    ''' suffix, or removed entirely when the suffix is empty.
    ''' </summary>
    Private UPDATE_XMLINFO_APPNAME As String = Translate._C("WIN-4{COUNTRYSUFFIX}")

    ''' <summary>
    ''' Translated status templates; each carries a %1 placeholder for a name or a count.
    ''' </summary>
    Private ReadOnly msMasterConnectedOne As String = Translate._T("Verbunden mit %master% %1")
    Private ReadOnly msMasterConnectedMany As String = Translate._T("Verbunden mit %1 %masters%")
    Private ReadOnly msMasterFWUpdateRequired As String = Translate._T("Firmware-Update notwendig für '%1'")
#End Region

#Region "Mdi Children Management"
    Private WithEvents mRoutingForm As frmRouting

    Private WithEvents mOrdersForm As OrdersForm

    Private WithEvents mControlRulesForm As ControlRulesForm

    ''' <summary>
    ''' Located in the constructor by searching Controls for an MdiClient;
    ''' InvalidateSlaveRuntimeChildren enumerates its children.
    ''' </summary>
    Private WithEvents mMdiClient As MdiClient = Nothing

#Region "Slave Runtime"
    ''' <summary>
    ''' Holds every slave-runtime child this form created. GetCurrentSlaveRuntimeForm falls back to
    ''' its last entry when the active child is not a slave-runtime form.
    ''' </summary>
    Private ReadOnly mcfSlaveRuntime As New List(Of frmSlaveRuntime)()
#End Region


#End Region

#Region "Member Variables"

    Private mbFirstTickProcessed As Boolean = False
    Private ReadOnly mcControlCenterScroll As New Dictionary(Of Integer, Point)
    Private ReadOnly mcProductivenessScroll As New Dictionary(Of Integer, Point)

    Private mnContextViewNr As Integer = 0

    ''' <summary>
    ''' Message id returned by RegisterWindowMessage in the constructor; it stays 0 until then.
    ''' </summary>
    Private mnWMGarneliaWinActivate As Integer = 0

    Private mFullscreenOldMdiParentWindowState As FormWindowState = FormWindowState.Normal
    Private mFullscreenOldMdiChildWindowState As FormWindowState = FormWindowState.Normal
    Private mFullscreenOldMidiParentWindowBorderStyle As FormBorderStyle = FormBorderStyle.Sizable
#End Region

#Region "Release Type Warning"
    ''' <summary>
    ''' Filled in the constructor from Util.GetReleaseTypeWarning(True).
    ''' </summary>
    Private mReleaseTypeWarning As String = ""
#End Region

    ''' <summary>
    ''' InitializeComponent must run first, because the ribbon groups handed to the view button
    ''' helpers, and the controls searched for the MdiClient, are created there.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        TranslateControls()

        Dim sAppVersion As String = Util.GetAppVersion()
        Dim sCountrySuffix As String = Util.GetHyperlinkCountrySuffix()
        ' With country suffix "AT" the placeholder becomes "_AT"; with an empty suffix it is
        ' dropped, so no stray underscore remains.
        UPDATE_XMLINFO_APPNAME = UPDATE_XMLINFO_APPNAME.Replace(Translate._C("{COUNTRYSUFFIX}"), If(sCountrySuffix <> "", Translate._C("_") & sCountrySuffix, ""))
        UPDATE_XMLINFO_FILE = UPDATE_XMLINFO_FILE.Replace(Translate._C("{VERSION}"), sAppVersion)
        UPDATE_XMLINFO_FILE = UPDATE_XMLINFO_FILE.Replace(Translate._C("{LANG}"), Util.GetHyperlinkLanguage())
        ' Unlike the application name, the country parameter receives the bare suffix with no
        ' underscore, and an empty suffix leaves the parameter empty.
        UPDATE_XMLINFO_FILE = UPDATE_XMLINFO_FILE.Replace(Translate._C("{COUNTRY}"), sCountrySuffix)

        ' The same name yields the same id in every process that registers it, which allows
        ' separate instances to share this message.
        mnWMGarneliaWinActivate = RegisterWindowMessage(Translate._C("WM_WERMAWIN_ACTIVATE"))

        ' Subscriptions are made once per form instance, so new slaves, slave state changes and
        ' view changes reach this form from the event service.
        MainModule.gEventService.Subscribe(New Client.Events.NewSlaveEvent(AddressOf NewSlaveEvent))
        MainModule.gEventService.Subscribe(New SlaveStateChangedEvent(AddressOf NotifyPopupHandler.SetCurrentSlaveState))
        MainModule.gEventService.Subscribe(New Client.Events.ViewChangedEvent(AddressOf ViewChangedEvent))

        mControlCenterViewButtonHelper = New ViewButtonHelper(MainFormRibbonControl, ControlCenterViewsRibbonGroup, False)
        AddHandler mControlCenterViewButtonHelper.Click, AddressOf ControlCenterViewButton_Click
        mProductivenessViewButtonHelper = New ViewButtonHelper(MainFormRibbonControl, ProductivenessViewsRibbonGroup, False)
        AddHandler mProductivenessViewButtonHelper.Click, AddressOf ProductivenessViewButton_Click
        mSlaveRuntimeViewButtonHelper = New ViewButtonHelper(MainFormRibbonControl, SlaveRuntimeViewsRibbonGroup, False)
        AddHandler mSlaveRuntimeViewButtonHelper.Click, AddressOf SlaveRuntimeViewButton_Click
        ' The routing helper gets True as its third argument and, unlike the other three, has no
        ' Click handler attached here.
        mRoutingViewButtonHelper = New ViewButtonHelper(MainFormRibbonControl, RoutingViewsRibbonGroup, True)

        ' Safe to call only now, since ReloadRibbonViews dereferences all four helpers created
        ' above.
        ReloadRibbonViews()
        ReloadMenuConfig()

        mReleaseTypeWarning = Util.GetReleaseTypeWarning(True)

        ' Matches the exact MdiClient type; FirstOrDefault yields Nothing when no such control
        ' exists.
        mMdiClient = DirectCast(Me.Controls.Cast(Of Object)().Where(Function(qItem As Object) qItem.GetType() Is GetType(MdiClient)).FirstOrDefault(), MdiClient)
    End Sub

    ''' <summary>
    ''' Views with Id 0 are filtered out before buttons are built, because view 0 is marked through
    ''' the separate main-view menu items in SetSelectedView. Every helper receives the same
    ''' filtered list.
    ''' </summary>
    Private Sub ReloadRibbonViews()
        Dim cViews As List(Of ViewInfo) = MainModule.gService.GetAllViews()
        Dim cFilteredViews As List(Of ViewInfo) = cViews.Where(Function(qItem As ViewInfo) qItem.Id <> 0).ToList()
        mControlCenterViewButtonHelper.LoadViewButtons(cFilteredViews)
        mProductivenessViewButtonHelper.LoadViewButtons(cFilteredViews)
        mSlaveRuntimeViewButtonHelper.LoadViewButtons(cFilteredViews)
        mRoutingViewButtonHelper.LoadViewButtons(cFilteredViews)
    End Sub

    ''' <summary>
    ''' Each group's button click opens the clicked view in the child type of that group.
    ''' </summary>
    Private Sub ControlCenterViewButton_Click(sender As Object, e As ViewButtonClickEventArgs)
        ShowControlCenterView(e.View.Id)
    End Sub

    Private Sub ProductivenessViewButton_Click(sender As Object, e As ViewButtonClickEventArgs)
        ShowProductivenessView(e.View.Id)
    End Sub

    Private Sub SlaveRuntimeViewButton_Click(sender As Object, e As ViewButtonClickEventArgs)
        ShowSlaveRuntimeView(e.View.Id)
    End Sub

    ''' <summary>
    ''' Shows the form, reads its window placement and calls ShowWindow when showCmd is 2, then
    ''' forces the form to the foreground and to the top of the z-order.
    ''' </summary>
    Private Sub ActivateApp()
        Dim placement As WINDOWPLACEMENT = Nothing
        Me.Show()
        GetWindowPlacement(CInt(Me.Handle), placement)
        If placement.showCmd = 2 Then ShowWindow(Me.Handle, 9)
        Softwork.Forms.Util.SetForegroundWindow(Me)
        Me.BringToFront()
    End Sub

    ''' <summary>
    ''' Calling it again is harmless, because the field is cleared after Close.
    ''' </summary>
    Public Sub CloseConnectorEventListener()
        If mConnectorEventListener IsNot Nothing Then
            mConnectorEventListener.Close()
            mConnectorEventListener = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Callable from any thread. Off the UI thread it re-enters itself through Invoke, and an
    ''' ObjectDisposedException from a form already disposed is swallowed, so the update is simply
    ''' dropped. On the UI thread, Nothing, empty or whitespace text shows the default ready
    ''' caption.
    ''' </summary>
    Public Sub SetStatus(sStatus As String)
        If Me.InvokeRequired Then
            Dim setStatusCallback As New SetStatusDelegate(AddressOf SetStatus)
            Try
                Me.Invoke(setStatusCallback, New Object() {sStatus})
            Catch ex As ObjectDisposedException
            End Try
        Else
            If String.IsNullOrWhiteSpace(sStatus) Then
                MainFormStatusBarAppStatusItem.Caption = Translate._T("Bereit.")
            Else
                MainFormStatusBarAppStatusItem.Caption = sStatus
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every child added through here reports moves and resizes to the MdiChildren handlers, so
    ''' children must be added this way and not by setting MdiParent directly.
    ''' </summary>
    Private Sub AddFormToMdiContainer(newChild As Form)
        newChild.MdiParent = Me
        AddHandler newChild.LocationChanged, AddressOf MdiChildren_LocationChanged
        AddHandler newChild.Resize, AddressOf MdiChildren_Resize
    End Sub

    ''' <summary>
    ''' Single-instance child. The first call creates and registers the form, loads the view before
    ''' the first Show, and then shows it. Later calls reload the view into the existing form and
    ''' restore it if minimized. BringToFront and Refresh run in both cases.
    ''' </summary>
    Private Sub ShowControlCenterView(nView As Integer)
        If mControlCenterForm Is Nothing Then
            mControlCenterForm = New frmControlCenter()
            AddFormToMdiContainer(mControlCenterForm)
            mControlCenterForm.LoadView(nView, False)
            mControlCenterForm.Show()
        Else
            mControlCenterForm.LoadView(nView, False)
            If mControlCenterForm.WindowState = FormWindowState.Minimized Then mControlCenterForm.WindowState = FormWindowState.Normal
        End If
        mControlCenterForm.BringToFront()
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' CStr(-1) gives "-1", and Val("-1") is -1, which the full overload treats as no time
    ''' selection; Nothing for both dates skips the custom range.
    ''' </summary>
    Public Sub ShowProductivenessView(nView As Integer)
        ShowProductivenessView(nView, CStr(-1), Nothing, Nothing, False)
    End Sub

    ''' <summary>
    ''' A custom range needs both dates and wins over sTimeSelection. A selection is applied only
    ''' when Val gives something other than -1, so "-1", and any text that Val reads as -1, selects
    ''' nothing. The suppress flag only affects the first creation; a reused form always loads with
    ''' False.
    ''' </summary>
    Public Sub ShowProductivenessView(nView As Integer, sTimeSelection As String, dBegin As DateTime?, dEnd As DateTime?, suppressBackgroundImageLoadFailureMessage As Boolean)
        If mProductivenessForm Is Nothing Then
            mProductivenessForm = New frmProductiveness()
            AddFormToMdiContainer(mProductivenessForm)
            mProductivenessForm.LoadView(nView, False, suppressBackgroundImageLoadFailureMessage, True)
            If dBegin.HasValue AndAlso dEnd.HasValue Then
                mProductivenessForm.SetCustomTimeRange(dBegin.Value, dEnd.Value)
            ElseIf Val(sTimeSelection) <> -1 Then
                mProductivenessForm.SelectTimeInterval(sTimeSelection)
            End If
            mProductivenessForm.Show()
        Else
            mProductivenessForm.LoadView(nView, False, False, True)
            If dBegin.HasValue AndAlso dEnd.HasValue Then
                mProductivenessForm.SetCustomTimeRange(dBegin.Value, dEnd.Value)
            ElseIf Val(sTimeSelection) <> -1 Then
                mProductivenessForm.SelectTimeInterval(sTimeSelection)
            End If
            If mProductivenessForm.WindowState = FormWindowState.Minimized Then mProductivenessForm.WindowState = FormWindowState.Normal
        End If
        mProductivenessForm.BringToFront()
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Builds a semicolon-separated id list from the view's slaves, e.g. slaves 3 and 7 give "3;7".
    ''' The result of GetViewById is dereferenced without a check.
    ''' </summary>
    Private Sub ShowSlaveRuntimeView(viewId As Integer)
        Dim view As ViewInfo = MainModule.gService.GetViewById(viewId)
        Dim sSlaveIds As String = String.Join(";", view.ViewSlaves.Select(Function(qItem As ViewSlaveInfo) qItem.SlaveId))
        ShowSlaveRuntime(sSlaveIds, False, False, viewId)
    End Sub

    ''' <summary>
    ''' Private overload: passes a view id and no dates; the public overload passes dates and no
    ''' view id.
    ''' </summary>
    Private Sub ShowSlaveRuntime(sSlaveId As String, bNewWindow As Boolean, bFullScreen As Boolean, viewId As Integer?)
        ShowSlaveRuntimeInternal(sSlaveId, bNewWindow, bFullScreen, Nothing, False, CStr(-1), Nothing, Nothing, viewId)
    End Sub

    Public Sub ShowSlaveRuntime(sSlaveId As String, bNewWindow As Boolean, bFullScreen As Boolean, dStart As DateTime?, dEnd As DateTime?)
        ShowSlaveRuntimeInternal(sSlaveId, bNewWindow, bFullScreen, Nothing, False, CStr(-1), dStart, dEnd, Nothing)
    End Sub

    ''' <summary>
    ''' Reuses the current slave-runtime form unless a new window is requested or none exists. A new
    ''' form is added to the MDI container, tracked in mcfSlaveRuntime and given closed, activated
    ''' and focus-loss handlers, and it is positioned only when bExplicitPos is True. Content
    ''' priority: both dates give a custom range, then a time selection other than -1, otherwise
    ''' plain slave-id selection with the view id.
    ''' </summary>
    Private Sub ShowSlaveRuntimeInternal(sSlaveIds As String, bNewWindow As Boolean, bFullScreen As Boolean, rNewWindowPos As Rectangle, bExplicitPos As Boolean, sTimeSelection As String, dStart As DateTime?, dEnd As DateTime?, viewId As Integer?)
        Dim slaveRuntimeForm As frmSlaveRuntime = GetCurrentSlaveRuntimeForm()
        If bNewWindow Or slaveRuntimeForm Is Nothing Then
            slaveRuntimeForm = New frmSlaveRuntime(bFullScreen)
            AddFormToMdiContainer(slaveRuntimeForm)
            mcfSlaveRuntime.Add(slaveRuntimeForm)
            AddHandler slaveRuntimeForm.FormClosed, AddressOf CurrentSlaveRuntimeForm_FormClosed
            AddHandler slaveRuntimeForm.Activated, AddressOf CurrentSlaveRuntimeForm_Activated
            AddHandler slaveRuntimeForm.LostFocus, AddressOf CurrentSlaveRuntimeForm_LostFocus
            If bExplicitPos Then
                slaveRuntimeForm.WindowState = FormWindowState.Normal
                slaveRuntimeForm.StartPosition = FormStartPosition.Manual
                slaveRuntimeForm.Left = rNewWindowPos.Left
                slaveRuntimeForm.Top = rNewWindowPos.Top
                slaveRuntimeForm.Width = rNewWindowPos.Width
                slaveRuntimeForm.Height = rNewWindowPos.Height
            End If
        End If
        If dStart.HasValue And dEnd.HasValue Then
            slaveRuntimeForm.SetCustomTimeRange(sSlaveIds, dStart.Value, dEnd.Value)
        ElseIf Val(sTimeSelection) <> -1 Then
            slaveRuntimeForm.SelectTimeInterval(sSlaveIds, sTimeSelection, True, True)
        Else
            slaveRuntimeForm.SelectSlaveIds(sSlaveIds, True, viewId, True)
        End If
        slaveRuntimeForm.Show()
        ' Show does not restore a minimized child, so a reused form is reset to Normal here before
        ' being brought forward.
        If slaveRuntimeForm.WindowState = FormWindowState.Minimized Then slaveRuntimeForm.WindowState = FormWindowState.Normal
        slaveRuntimeForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Prefers the active child when it is exactly frmSlaveRuntime (a subclass does not match).
    ''' Otherwise it falls back to the most recently added tracked form, or Nothing when none is
    ''' tracked.
    ''' </summary>
    Private Function GetCurrentSlaveRuntimeForm() As frmSlaveRuntime
        If Me.ActiveMdiChild IsNot Nothing AndAlso Me.ActiveMdiChild.GetType() Is GetType(frmSlaveRuntime) Then
            Return DirectCast(Me.ActiveMdiChild, frmSlaveRuntime)
        End If
        If mcfSlaveRuntime.Count > 0 Then
            Return mcfSlaveRuntime.Last()
        Else
            Return Nothing
        End If
    End Function

    Public Sub ExitApp()
        Me.Close()
    End Sub

    ''' <summary>
    ''' All rule items are disabled unless the active child is a ControlRulesForm and
    ''' mControlRulesForm is set; otherwise each item asks the active rules form. The ribbon is
    ''' invalidated so the new states repaint.
    ''' </summary>
    Public Sub ReloadRulesButtonState()
        Dim rulesForm As ControlRulesForm = TryCast(Me.ActiveMdiChild, ControlRulesForm)
        If rulesForm Is Nothing Or mControlRulesForm Is Nothing Then
            RulesAddRuleWizardMenuItem.Enabled = False
            RulesAddRuleExportMenuItem.Enabled = False
            RulesActivateRuleMenuItem.Enabled = False
            RulesDeactivateRulesMenuItem.Enabled = False
            RulesEditRuleMenuItem.Enabled = False
            RulesDeleteRuleMenuItem.Enabled = False
            RulesCopyRuleMenuItem.Enabled = False
        Else
            RulesAddRuleWizardMenuItem.Enabled = rulesForm.CanItemNewWizard()
            RulesAddRuleExportMenuItem.Enabled = rulesForm.CanItemAdd()
            RulesActivateRuleMenuItem.Enabled = rulesForm.CanItemEnable()
            RulesDeactivateRulesMenuItem.Enabled = rulesForm.CanItemDisable()
            RulesEditRuleMenuItem.Enabled = rulesForm.CanItemEdit()
            RulesDeleteRuleMenuItem.Enabled = rulesForm.CanItemDelete()
            RulesCopyRuleMenuItem.Enabled = rulesForm.CanItemCopy()
        End If
        MainFormRibbonControl.Invalidate()
    End Sub

    ''' <summary>
    ''' The caption toggles between show and hide according to the active form's
    ''' ShowTotalProductivity. Without an active productiveness form the item is disabled and keeps
    ''' the show caption.
    ''' </summary>
    Private Sub ReloadProductivenessButtonState()
        Dim productivenessForm As frmProductiveness = TryCast(Me.ActiveMdiChild, frmProductiveness)
        If productivenessForm Is Nothing Or mProductivenessForm Is Nothing Then
            ProductivenessShowTotalProductivityMenuItem.Caption = Translate._T("Gesamtproduktivität anzeigen")
            ProductivenessShowTotalProductivityMenuItem.Enabled = False
        Else
            ProductivenessShowTotalProductivityMenuItem.Enabled = True
            If productivenessForm.ShowTotalProductivity Then
                ProductivenessShowTotalProductivityMenuItem.Caption = Translate._T("Gesamtproduktivität ausblenden")
            Else
                ProductivenessShowTotalProductivityMenuItem.Caption = Translate._T("Gesamtproduktivität anzeigen")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every context item is first disabled and then selectively re-enabled for the active child;
    ''' this order means an item left out of a branch stays off. At most one branch below applies,
    ''' because they form a single ElseIf chain on ActiveMdiChild.
    ''' </summary>
    Public Sub ReloadRibbonState()
        ControlCenterAddSlaveMenuItem.Enabled = False
        ProductivenessAddSlaveMenuItem.Enabled = False
        RoutingShowConnectionStateMenuItem.Enabled = False
        ControlCenterSelectBackgroundMenuItem.Enabled = False
        ControlCenterFullscreenMenuItem.Enabled = False
        ControlCenterReportingMenuItem.Enabled = False
        ProductivenessSelectBackgroundMenuItem.Enabled = False
        ProductivenessFullscreenMenuItem.Enabled = False
        ProductivenessReportingMenuItem.Enabled = False
        SlaveRuntimeShowHideOptionsMenuItem.Enabled = False
        SlaveRuntimeReportingMenuItem.Enabled = False
        OrdersReportingMenuItem.Enabled = False
        SlaveRuntimeLayoutOption.Enabled = False

        ReloadSlaveRuntimeDisplayMode()
        ReloadOrderButtonState()
        ReloadRulesButtonState()
        ReloadProductivenessButtonState()

        If Me.ActiveMdiChild IsNot Nothing Then
            If Me.ActiveMdiChild Is mControlCenterForm Then
                ' Adding slaves is refused for view 0 as well as without edit permission.
                ControlCenterAddSlaveMenuItem.Enabled = mControlCenterForm.ViewId <> 0 AndAlso Configuration.UserPermission.CanEditSlaveViewConfig
                ControlCenterSelectBackgroundMenuItem.Enabled = Configuration.UserPermission.CanConfigBackground
                ControlCenterFullscreenMenuItem.Enabled = True
                ControlCenterReportingMenuItem.Enabled = True
            ElseIf Me.ActiveMdiChild Is mProductivenessForm Then
                ProductivenessAddSlaveMenuItem.Enabled = mProductivenessForm.ViewId <> 0 AndAlso Configuration.UserPermission.CanEditSlaveViewConfig
                ProductivenessSelectBackgroundMenuItem.Enabled = Configuration.UserPermission.CanConfigBackground
                ProductivenessFullscreenMenuItem.Enabled = True
                ProductivenessReportingMenuItem.Enabled = True
            ElseIf TypeOf Me.ActiveMdiChild Is frmSlaveRuntime AndAlso mcfSlaveRuntime.Contains(DirectCast(Me.ActiveMdiChild, frmSlaveRuntime)) Then
                ReloadSlaveRuntimeRibbonState()
            ElseIf Me.ActiveMdiChild Is mOrdersForm Then
                OrdersReportingMenuItem.Enabled = True
                OrdersAddOrderMenuItem.Enabled = Configuration.UserPermission.CanAddOrder
                OrdersEditOrderMenuItem.Enabled = Configuration.UserPermission.CanEditOrder
            ElseIf Me.ActiveMdiChild Is mRoutingForm Then
                RoutingShowConnectionStateMenuItem.Enabled = True
            End If
        End If

        ' Highlighting is recomputed after enablement, and the ribbon is refreshed last so both
        ' changes show together.
        SetSelectedView()
        MainFormRibbonControl.Refresh()
    End Sub

    ''' <summary>
    ''' Precondition: the active child is a frmSlaveRuntime, or the DirectCast throws;
    ''' ReloadRibbonState calls this only after checking that. Each option item mirrors the form's
    ''' current value and whether the form allows it, and reporting follows ControlsEnabled.
    ''' </summary>
    Private Sub ReloadSlaveRuntimeRibbonState()
        Dim slaveRuntimeForm As frmSlaveRuntime = DirectCast(Me.ActiveMdiChild, frmSlaveRuntime)
        SlaveRuntimeLayoutOption.Enabled = True
        SlaveRuntimeShowHideOptionsMenuItem.Enabled = True
        SlaveRuntimeShowOrderTargetAmountCheckMenuItem.Checked = slaveRuntimeForm.ShowOrderTargetAmount
        SlaveRuntimeShowOrderTargetAmountCheckMenuItem.Enabled = slaveRuntimeForm.EnableOrderTargetAmount
        SlaveRuntimeShowNonWorkingTimeMarksCheckMenuItem.Checked = slaveRuntimeForm.ShowNonWorkingTimeMarks
        SlaveRuntimeShowNonWorkingTimeMarksCheckMenuItem.Enabled = slaveRuntimeForm.EnableNonWorkingTimeMarks
        SlaveRuntimeShowOrderAutoEndTimeCheckMenuItem.Checked = slaveRuntimeForm.ShowOrderAutoEndTime
        SlaveRuntimeShowOrderAutoEndTimeCheckMenuItem.Enabled = slaveRuntimeForm.EnableOrderAutoEndTime
        SlaveRuntimeShowOrderTargetProgressLineCheckMenuItem.Checked = slaveRuntimeForm.ShowOrderTargetProgressLine
        SlaveRuntimeShowOrderTargetProgressLineCheckMenuItem.Enabled = slaveRuntimeForm.EnableOrderTargetProgressLine
        SlaveRuntimeShowShiftNamesCheckMenuItem.Checked = slaveRuntimeForm.ShowShiftNames
        SlaveRuntimeShowShiftNamesCheckMenuItem.Enabled = slaveRuntimeForm.EnableShiftNames
        SlaveRuntimeShowShiftTargetProgressLineCheckMenuItem.Checked = slaveRuntimeForm.ShowShiftTargetProgressLine
        SlaveRuntimeShowShiftTargetProgressLineCheckMenuItem.Enabled = slaveRuntimeForm.EnableShiftTargetProgressLine
        SetSlaveRuntimeShowHideOptionsMenuItemText(slaveRuntimeForm.FilterAreaVisible)
        If slaveRuntimeForm.ControlsEnabled Then
            SlaveRuntimeReportingMenuItem.Enabled = True
        Else
            SlaveRuntimeReportingMenuItem.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Minimized children are skipped; the others are invalidated together with their child
    ''' controls.
    ''' </summary>
    Private Sub InvalidateSlaveRuntimeChildren()
        For Each slaveRuntimeForm As frmSlaveRuntime In mMdiClient.MdiChildren.OfType(Of frmSlaveRuntime)()
            If slaveRuntimeForm.WindowState <> FormWindowState.Minimized Then
                slaveRuntimeForm.Invalidate(True)
            End If
        Next
    End Sub

    ''' <summary>
    ''' -1 means no view of that group is selected; a child whose CurrentView is Nothing also gives
    ''' -1. Only the group of the active child gets a real id, so the other groups are cleared. Id 0
    ''' lights the group's main-view item with the configured colour, and Color.Empty clears it.
    ''' </summary>
    Private Sub SetSelectedView()
        Dim nControlCenterViewId As Integer = -1
        Dim nProductivenessViewId As Integer = -1
        Dim nSlaveRuntimeViewId As Integer = -1

        If Me.ActiveMdiChild IsNot Nothing Then
            If Me.ActiveMdiChild Is mControlCenterForm Then
                nControlCenterViewId = DirectCast(Me.ActiveMdiChild, frmControlCenter).ViewId
            ElseIf Me.ActiveMdiChild Is mProductivenessForm Then
                nProductivenessViewId = DirectCast(Me.ActiveMdiChild, frmProductiveness).ViewId
            ElseIf TypeOf Me.ActiveMdiChild Is frmSlaveRuntime AndAlso mcfSlaveRuntime.Contains(DirectCast(Me.ActiveMdiChild, frmSlaveRuntime)) Then
                nSlaveRuntimeViewId = If(DirectCast(Me.ActiveMdiChild, frmSlaveRuntime).CurrentView?.Id, -1)
            End If
        End If

        mControlCenterViewButtonHelper.SetSelectedView(nControlCenterViewId)
        mProductivenessViewButtonHelper.SetSelectedView(nProductivenessViewId)
        mSlaveRuntimeViewButtonHelper.SetSelectedView(nSlaveRuntimeViewId)

        ControlCenterMainViewMenuItem.ItemAppearance.Normal.BackColor = If(nControlCenterViewId = 0, Configuration.Colors.RibbonButtonSelectedColor, Color.Empty)
        ProductivenessMainViewMenuItem.ItemAppearance.Normal.BackColor = If(nProductivenessViewId = 0, Configuration.Colors.RibbonButtonSelectedColor, Color.Empty)
        SlaveRuntimeMainViewMenuItem.ItemAppearance.Normal.BackColor = If(nSlaveRuntimeViewId = 0, Configuration.Colors.RibbonButtonSelectedColor, Color.Empty)
    End Sub
End Class
