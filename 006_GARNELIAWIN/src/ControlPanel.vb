' Renders one slave's signal tower as a Windows Forms user control, drawing tier texts, lamp
' images, an error message and an optional shift info box in one of several display modes. The
' requested DisplayMode is remapped by SetInternalDisplayMode into mnInternalDisplayMode, which
' then drives sizing, the Tower child's placement, the switch picture boxes, the window region and
' the paint routines. State setters forward tier states to Tower and re-run the layout and switch
' logic, while the Paint handlers read the shared fields to draw. Mouse input on the caption,
' tower, counter panel and the control itself is funneled into gripper events for dragging. Switch
' clicks open a popup whose choice is raised as SwitchSlaveControlTier.
Option Explicit On
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports Softwork.Drawing

Public Class ControlPanel

#Region "Members"

    Private msSlaveName As String
    Private mnSlaveId As Integer
    ''' <summary>
    ''' Base pixel offsets for the tier text column, the switch column and the shift info box, used
    ''' unscaled by mDrawLine, SetSlaveControlSwitchState and SetShiftInfoDisplayTextBoxLayout.
    ''' </summary>
    Private mNormalViewLeftOffset As Integer = 45
    Private mBigViewLeftOffset As Integer = 70
    Private mSwitchPictureBoxTopOffset As Integer = 1
    Private mSwitchTextLeftOffset As Integer = 1
    Private mNormalViewShiftInfoTextTopOffset As Integer = 107
    Private mBigViewShiftInfoTextTopOffset As Integer = 209
    Private mShiftInfoTextPadding As Integer = 2
    ''' <summary>
    ''' Mode requested by the owner through DisplayMode; SetInternalDisplayMode may draw a different
    ''' mode, stored in mnInternalDisplayMode, and that one is what most layout and painting reads.
    ''' </summary>
    Private mnDisplayMode As SlaveDisplayMode = SlaveDisplayMode.StandardSmallSizeTwoLevels
    Private mnDeviceType As DeviceTypeEnum = DeviceTypeEnum.Unknown
    ''' <summary>
    ''' Cleared by the DeviceType setter so the next SetInternalDisplayMode run re-applies layout
    ''' even when the remapped mode equals the current one; set to True at the end of every full
    ''' layout pass.
    ''' </summary>
    Private mbDisplayModeInitialized As Boolean = False
    Private mnInternalDisplayMode As SlaveDisplayMode = SlaveDisplayMode.StandardSmallSizeTwoLevels
    ''' <summary>
    ''' Mode for which SetFormRegion last applied a transparent region; SetFormRegion compares
    ''' against it to skip rebuilding the region while the mode is unchanged, unless forced.
    ''' </summary>
    Private mnLastAppliedRegion As SlaveDisplayMode = CType(255, SlaveDisplayMode)
    ''' <summary>
    ''' The panel starts in the error state with the default message, matching Tower.ErrorState =
    ''' True in the constructor, until the owner sets SlaveStateErr to False.
    ''' </summary>
    Private mbSlaveStateErr As Boolean = True
    Private msSlaveStateErr As String = Translate._T("Keine Daten empfangen")
    ''' <summary>
    ''' Font sizes for tier lines and the shift info box (small versus big two-level mode) and for
    ''' the red error message.
    ''' </summary>
    Private Const STATE_FONT_SIZE_SMALL As Integer = 9
    Private Const STATE_FONT_SIZE_LARGE As Integer = 18
    Private Const ERR_FONT_SIZE_NORMAL As Integer = 12
    Private Const ERR_FONT_SIZE_SMALL As Integer = 10
    ''' <summary>
    ''' Width reserved for the switch picture column in GetTextLeft; used only in the two two-level
    ''' modes.
    ''' </summary>
    Private Const SWITCH_PICTURE_COLUMN_WIDTH_NORMAL As Integer = 26
    Private Const SWITCH_PICTURE_COLUMN_WIDTH_BIG As Integer = 46

    Private mbShowNotifyIcon As Boolean = True
    Private mbAllowDragMoving As Boolean = True
    Private mbNotifyChange As Boolean = False
    Private mbNotifyMail As Boolean = False
    ''' <summary>
    ''' Tier texts. An empty normal text marks the tier as absent, because SetSlaveStateText and
    ''' SetSlaveStateProps set Tower.HasStateN to whether the text is non-empty. The Blink variants
    ''' are drawn instead while the tier is both on and blinking.
    ''' </summary>
    Private msState1 As String = ""
    Private msState1Blink As String = ""
    Private msState2 As String = ""
    Private msState2Blink As String = ""
    Private msState3 As String = ""
    Private msState3Blink As String = ""
    Private msState4 As String = ""
    Private msState4Blink As String = ""
    ''' <summary>
    ''' Target tier states requested by a switch command; Unknown means no command is pending. While
    ''' a target differs from the tier's actual state, SwitchFlickerTierN is true and the switch
    ''' image flickers.
    ''' </summary>
    Private mTargetSwitchStateTier1 As SlaveControlTierState = SlaveControlTierState.Unknown
    Private mTargetSwitchStateTier2 As SlaveControlTierState = SlaveControlTierState.Unknown
    Private mTargetSwitchStateTier3 As SlaveControlTierState = SlaveControlTierState.Unknown
    Private mTargetSwitchStateTier4 As SlaveControlTierState = SlaveControlTierState.Unknown
    ''' <summary>
    ''' True when the tier is switched by a rule; the matching switch picture is disabled and shows
    ''' the rule image variant.
    ''' </summary>
    Private mTierRuleSwitched1 As Boolean = False
    Private mTierRuleSwitched2 As Boolean = False
    Private mTierRuleSwitched3 As Boolean = False
    Private mTierRuleSwitched4 As Boolean = False
    ''' <summary>
    ''' Set on a left-button press that starts a drag and cleared on mouse up; while set, mouse
    ''' moves are forwarded as GripperMouseMove and the right-button context menu is suppressed.
    ''' </summary>
    Private mbMovingControl As Boolean = False
    Private mbPositionCalculated As Boolean
    ''' <summary>
    ''' Current blink phase; when True, blinking tiers are drawn as off, as gray text or as the off
    ''' lamp image.
    ''' </summary>
    Private mbBlinkHidden As Boolean
    ''' <summary>
    ''' Tracks hover so SetInternalDisplayMode can swap ErrorSymbolSmallSize for its mouse-over
    ''' variant.
    ''' </summary>
    Private mbMouseOnControl As Boolean = False

    ''' <summary>
    ''' The owner handles these to move the panel, show menus and act on clicks; raising them
    ''' changes no panel state here.
    ''' </summary>
    Public Event GripperMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event GripperMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event GripperMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event ShowContextMenu(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event EditClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event NotifyMailClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event NotifyPopupClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event SwitchSlaveControlTier(ByVal sender As Object, ByVal e As SwitchSlaveControlTierEventArgs)
    Public Event InvalidateBackground(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event JumpToOrder(ByVal sender As Object, ByVal slaveId As Integer)
    Public Event CreateOrder(ByVal sender As Object, ByVal slaveId As Integer)
    Public Event ResetCounter(ByVal sender As Object, ByVal slaveId As Integer)

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Sets up double-buffered user painting, puts the tiers into the off and error state, then
    ''' chooses cursors by the current user's permissions so switch and notify icons show a No
    ''' cursor where the click handler will refuse the action.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.UserPaint, True)

        ' Each setter only acts when the value differs from Tower's, so these calls turn any lit
        ' tier off and do nothing for tiers already off.
        SlaveState1 = False
        SlaveState2 = False
        SlaveState3 = False
        SlaveState4 = False
        ' Keeps the tower consistent with mbSlaveStateErr, which starts as True.
        Me.Tower.ErrorState = True
        ' mnInternalDisplayMode still holds its initial small two-level value here, so the small
        ' switch images are picked.
        picSwitch1.Image = GetSwitchImage(1)
        picSwitch2.Image = GetSwitchImage(2)
        picSwitch3.Image = GetSwitchImage(3)
        picSwitch4.Image = GetSwitchImage(4)

        Dim switchCursor As Cursor
        ' ShowSwitchPopup checks the same permission, so the cursor only signals what the click
        ' handler enforces.
        If Not Configuration.UserPermission.CanSwitchSlaveControlManually Then switchCursor = Cursors.No Else switchCursor = Cursors.Hand
        picSwitch1.Cursor = switchCursor
        picSwitch2.Cursor = switchCursor
        picSwitch3.Cursor = switchCursor
        picSwitch4.Cursor = switchCursor

        If Not Configuration.UserPermission.CanEditSlaveMailNotifyConfig Then
            picNotifyMail.Cursor = Cursors.No
        Else
            picNotifyMail.Cursor = Cursors.Hand
        End If

        If Not Configuration.UserPermission.CanEditSlavePopupNotifyConfig Then
            picNotifyPopup.Cursor = Cursors.No
        Else
            picNotifyPopup.Cursor = Cursors.Hand
        End If
    End Sub

    ''' <summary>
    ''' Stretches the caption image for the monitor DPI and routes mouse events of the child
    ''' controls into the shared gripper handlers, so dragging works wherever the user grabs.
    ''' </summary>
    Private Sub ControlPanel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Image dimensions can be touchy, as accuracy is hard to pick up on screen in dev, if DPI is set > 100%
        UtilOld.DpiImageStretch(Me, picCaption, 6, 14)

        ttNotify.ToolTipIcon = ToolTipIcon.Info

        ' Register picCaption Events since picCaption overview everything
        AddHandler picCaption.MouseDown, AddressOf HandleMouseDown
        AddHandler picCaption.MouseMove, AddressOf HandleMouseMove
        AddHandler picCaption.MouseUp, AddressOf HandleMouseUp
        AddHandler Tower.MouseDown, AddressOf HandleMouseDown
        AddHandler Tower.MouseMove, AddressOf HandleMouseMove
        AddHandler Tower.MouseUp, AddressOf HandleMouseUp
        AddHandler Me.MouseDown, AddressOf HandleMouseDown
        AddHandler Me.MouseMove, AddressOf HandleMouseMove
        AddHandler Me.MouseUp, AddressOf HandleMouseUp

        ' Counter Panel
        AddHandler CounterInfoPanel.MouseDown, AddressOf HandleMouseDown
        AddHandler CounterInfoPanel.MouseMove, AddressOf HandleMouseMove
        AddHandler CounterInfoPanel.MouseUp, AddressOf HandleMouseUp
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Setting a mode triggers a synchronous remap and relayout; the mode actually drawn can differ
    ''' from the value stored here.
    ''' </summary>
    Public Property DisplayMode As SlaveDisplayMode
        Get
            Return mnDisplayMode
        End Get
        Set(ByVal value As SlaveDisplayMode)
            mnDisplayMode = value
            SetInternalDisplayMode(False)
        End Set
    End Property

    ''' <summary>
    ''' Changing the device type can toggle the switch column without changing the mode, so the
    ''' initialized flag is cleared to force SetInternalDisplayMode to redo the layout instead of
    ''' exiting early.
    ''' </summary>
    Public Property DeviceType As DeviceTypeEnum
        Get
            Return mnDeviceType
        End Get
        Set(ByVal value As DeviceTypeEnum)
            mnDeviceType = value
            mbDisplayModeInitialized = False
            SetInternalDisplayMode(False)
        End Set
    End Property

    ''' <summary>
    ''' Remaps the requested mode into a drawable one, then resizes and lays out child controls,
    ''' updates switches and the window region, and asks the owner to redraw the background. With
    ''' bAllowAsyncCallback True, a remap caused by several active tiers is deferred to
    ''' tmrSetDisplayMode, whose tick calls back with False; the SlaveStateN setters use that path,
    ''' while the property setters and hover handlers use the synchronous one.
    ''' </summary>
    Private Sub SetInternalDisplayMode(ByVal bAllowAsyncCallback As Boolean)
        ' remap mDisplayMode to one of the display modes we can display
        Dim intialInternalDisplayMode As SlaveDisplayMode
        intialInternalDisplayMode = mnDisplayMode

        ' 3 display modes will not stack more than 1 lamp row
        If (intialInternalDisplayMode = SlaveDisplayMode.StandardBigSizeSingleLamp _
         Or intialInternalDisplayMode = SlaveDisplayMode.StandardSmallSizeSingleLamp _
         Or intialInternalDisplayMode = SlaveDisplayMode.ErrorSymbolSmallSize) _
         Then
            ' make sure more than one state is active
            Dim nActiveStates As Integer
            ' Counts tiers that are both configured and on. Example: tiers 1 and 3 configured and
            ' on, tier 2 on but not configured, gives 2.
            nActiveStates = IIf(Tower.SlaveState1 And Tower.HasState1, 1, 0) _
                          + IIf(Tower.SlaveState2 And Tower.HasState2, 1, 0) _
                          + IIf(Tower.SlaveState3 And Tower.HasState3, 1, 0) _
                          + IIf(Tower.SlaveState4 And Tower.HasState4, 1, 0)

            ' A single-lamp view can show only one tier, so with two or more active tiers it is
            ' replaced: StandardBigSizeSingleLamp becomes StandardSmallSizeFourLevels, the two
            ' small modes become StandardWithAdditionalTitleSmallSizeTwoLevels. Example:
            ' StandardSmallSizeSingleLamp with tiers 1 and 2 on yields the titled two-level mode.
            If nActiveStates > 1 Then
                ' Only enables the timer and returns without touching the layout; the current
                ' internal mode stays until the tick re-runs this method synchronously.
                If bAllowAsyncCallback Then
                    tmrSetDisplayMode.Enabled = True
                    Exit Sub
                Else
                    ' Only the big single lamp maps to the four-level view; both small single-lamp
                    ' requests end in the titled two-level view.
                    If intialInternalDisplayMode = SlaveDisplayMode.StandardBigSizeSingleLamp Then
                        intialInternalDisplayMode = SlaveDisplayMode.StandardSmallSizeFourLevels
                    Else
                        intialInternalDisplayMode = SlaveDisplayMode.StandardWithAdditionalTitleSmallSizeTwoLevels
                    End If
                End If
            End If
        End If


        ' Hovering over the error symbol view swaps in the mouse-over variant, and the hover
        ' handlers call this method on enter and leave so the swap is undone. This check follows
        ' the multi-tier remap, so an ErrorSymbolSmallSize request with two active tiers becomes
        ' the titled two-level mode and gets no hover swap.
        If (intialInternalDisplayMode = SlaveDisplayMode.ErrorSymbolSmallSize) _
          And mbMouseOnControl Then
            intialInternalDisplayMode = SlaveDisplayMode.StandardSmallSizeSingleLamp_MouseOver
        End If

        ' Skips all layout work when nothing changed; the DeviceType setter clears
        ' mbDisplayModeInitialized to bypass this exit.
        If (mbDisplayModeInitialized And intialInternalDisplayMode = mnInternalDisplayMode) Then Exit Sub
        mnInternalDisplayMode = intialInternalDisplayMode

        ' Size comes from ViewHandler per mode and is set before the region and the paint code
        ' read the control's dimensions.
        Me.Size = ViewHandler.GetSlavePanelSize(mnInternalDisplayMode)

        ' Reassigning the current value re-runs the setter, which recomputes visibility of the
        ' notify, edit and mail icons for the new mode.
        ShowNotifyIcon = mbShowNotifyIcon  ' refresh notify icon to show properly when display mode changes slightly
        Tower.DisplayMode = mnInternalDisplayMode

        ' Only the caption modes show picCaption; the titled and four-level modes draw their title
        ' in DrawTitleToGraphics and place the tower below ViewHandler.GetAdditionalTitleHeight.
        ' Offsets are base pixels scaled through UtilOld.DpiX and DpiY.
        If mnInternalDisplayMode = SlaveDisplayMode.StandardSmallSizeTwoLevels _
        Or mnInternalDisplayMode = SlaveDisplayMode.CounterSmallSize Then
            SetCaptionImage()
            picCaption.Visible = True
            Tower.Left = UtilOld.DpiX(Me, 8, 6)
            Tower.Top = UtilOld.DpiY(Me, 20, 14)
            Tower.Visible = True

        ElseIf mnInternalDisplayMode = SlaveDisplayMode.StandardBigSizeTwoLevels Then
            SetCaptionImage()
            picCaption.Visible = True

            Tower.Left = UtilOld.DpiX(Me, 8, 6)
            Tower.Top = UtilOld.DpiY(Me, 40, 14)
            Tower.Visible = True

        ElseIf mnInternalDisplayMode = SlaveDisplayMode.StandardWithAdditionalTitleSmallSizeTwoLevels Then
            picCaption.Visible = False
            Tower.Left = UtilOld.DpiX(Me, 43, 6)
            Tower.Top = ViewHandler.GetAdditionalTitleHeight(mnInternalDisplayMode)
            Tower.Visible = True

        ElseIf mnInternalDisplayMode = SlaveDisplayMode.StandardSmallSizeFourLevels Then
            picCaption.Visible = False
            Tower.Left = UtilOld.DpiX(Me, 31, 6)
            Tower.Top = ViewHandler.GetAdditionalTitleHeight(mnInternalDisplayMode)
            Tower.Visible = True

        Else
            ' the other modes do not show a lamp row, so do not show the tower
            Tower.Visible = False
            picCaption.Visible = False
        End If


        ' The counter panel appears only in CounterSmallSize, which also keeps the caption and
        ' tower laid out above it.
        If mnInternalDisplayMode = SlaveDisplayMode.CounterSmallSize Then
            CounterInfoPanel.Visible = True
        Else
            CounterInfoPanel.Visible = False
        End If

        ' Runs after mnInternalDisplayMode and Tower.Top are set, because switch visibility and
        ' positions are computed from both.
        SetSlaveControlSwitchState()
        ' Not forced, so the region is rebuilt only when the internal mode differs from the one
        ' last applied.
        SetFormRegion(False)
        mbDisplayModeInitialized = True

        ' Size and region may have changed, so the owner is asked to repaint what lies behind the
        ' control before the control repaints itself.
        RaiseEvent InvalidateBackground(Me, EventArgs.Empty)
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Shows, enables, images and positions the four switch picture boxes and starts or stops the
    ''' flicker timer. Switches appear only in the two two-level modes, for SlaveWinControl devices
    ''' without an error, and only for configured tiers.
    ''' </summary>
    Private Sub SetSlaveControlSwitchState()
        Dim bShowSwitches As Boolean
        Dim nTextLeft As Integer

        bShowSwitches = False
        nTextLeft = 0

        Dim lineHeight = ViewHandler.GetLineHeight(mnInternalDisplayMode)

        ' Reads SlaveStateErr and the internal mode, so any change to either must be followed by a
        ' call to this method, as the SlaveStateErr setter and SetInternalDisplayMode do.
        If (mnInternalDisplayMode = SlaveDisplayMode.StandardSmallSizeTwoLevels Or mnInternalDisplayMode = SlaveDisplayMode.StandardBigSizeTwoLevels) _
        And DeviceType = DeviceTypeEnum.SlaveWinControl And Not SlaveStateErr Then
            bShowSwitches = True
        End If


        ' Left edge of the switch column: the normal offset when the small two-level mode is
        ' requested, the big offset for any other request. Both tests read the requested
        ' DisplayMode, not the internal one.
        If DisplayMode = SlaveDisplayMode.StandardSmallSizeTwoLevels Then
            nTextLeft = mNormalViewLeftOffset
        End If

        If DisplayMode <> SlaveDisplayMode.StandardSmallSizeTwoLevels Then
            nTextLeft = mBigViewLeftOffset
        End If

        picSwitch1.Visible = bShowSwitches And Tower.HasState1
        picSwitch2.Visible = bShowSwitches And Tower.HasState2
        picSwitch3.Visible = bShowSwitches And Tower.HasState3
        picSwitch4.Visible = bShowSwitches And Tower.HasState4

        ' Enabled is updated even while the switches are hidden, so a rule-switched tier stays
        ' unclickable when they reappear.
        picSwitch1.Enabled = Not TierRuleSwitched1
        picSwitch2.Enabled = Not TierRuleSwitched2
        picSwitch3.Enabled = Not TierRuleSwitched3
        picSwitch4.Enabled = Not TierRuleSwitched4
        ' The flicker timer runs only while some tier has a pending target different from its
        ' actual state. When it stops, the images set below fall back to the steady ON or RULE
        ' image because no tier is flickering any more.
        tmrPendingSwitchCommand.Enabled = SwitchFlickerAny


        If bShowSwitches Then
            picSwitch1.Image = GetSwitchImage(1)
            picSwitch2.Image = GetSwitchImage(2)
            picSwitch3.Image = GetSwitchImage(3)
            picSwitch4.Image = GetSwitchImage(4)

            ' Tier 1 is the bottom row and tier 4 the top, so picSwitch1 sits three line heights
            ' below Tower.Top and picSwitch4 on the first row, each centered in its row. Example:
            ' Tower.Top 20, lineHeight 20, box height 16 gives picSwitch1 Y = 20 + 2 + 60 + 1 = 83
            ' and picSwitch4 Y = 23.
            picSwitch1.Location = New Point(nTextLeft, CInt(Tower.Top + (lineHeight - picSwitch1.Height) / 2 + 3 * lineHeight + mSwitchPictureBoxTopOffset))
            picSwitch2.Location = New Point(nTextLeft, CInt(Tower.Top + (lineHeight - picSwitch2.Height) / 2 + 2 * lineHeight + mSwitchPictureBoxTopOffset))
            picSwitch3.Location = New Point(nTextLeft, CInt(Tower.Top + (lineHeight - picSwitch3.Height) / 2 + 1 * lineHeight + mSwitchPictureBoxTopOffset))
            picSwitch4.Location = New Point(nTextLeft, CInt(Tower.Top + (lineHeight - picSwitch4.Height) / 2 + 0 * lineHeight + mSwitchPictureBoxTopOffset))
        End If

    End Sub

    ''' <summary>
    ''' Picks one of four cached images from two flags, whether the tier is rule-switched and
    ''' whether it is in the lit flicker phase, in big or small size by internal mode. Positions
    ''' outside 1 to 4 throw ArgumentException.
    ''' </summary>
    Private Function GetSwitchImage(ByVal pos As Integer) As Image
        Dim bTierRuleSwitched As Boolean
        Dim bSwitchFlicker As Boolean
        Select Case pos
            Case 1
                bTierRuleSwitched = TierRuleSwitched1
                ' The blink image shows only while the tier has a pending target and the timer
                ' phase mbSwitchFlickerStateOn is True, so successive ticks alternate between
                ' blink and steady images.
                bSwitchFlicker = mbSwitchFlickerStateOn And SwitchFlickerTier1
            Case 2
                bTierRuleSwitched = TierRuleSwitched2
                bSwitchFlicker = mbSwitchFlickerStateOn And SwitchFlickerTier2
            Case 3
                bTierRuleSwitched = TierRuleSwitched3
                bSwitchFlicker = mbSwitchFlickerStateOn And SwitchFlickerTier3
            Case 4
                bTierRuleSwitched = TierRuleSwitched4
                bSwitchFlicker = mbSwitchFlickerStateOn And SwitchFlickerTier4
            Case Else
                Throw New ArgumentException
        End Select


        ' The big variants are used only in StandardBigSizeTwoLevels; every other internal mode
        ' gets the small images.
        If mnInternalDisplayMode = SlaveDisplayMode.StandardBigSizeTwoLevels Then ' Switch image when in big size
            If bTierRuleSwitched And Not bSwitchFlicker Then
                Return UIImageCache.Instance.SWITCH_BUTTON_RULE_BIG
            ElseIf bTierRuleSwitched And bSwitchFlicker Then
                Return UIImageCache.Instance.SWITCH_BUTTON_RULEBLINK_BIG
            ElseIf Not bTierRuleSwitched And Not bSwitchFlicker Then
                Return UIImageCache.Instance.SWITCH_BUTTON_ON_BIG
            Else
                Return UIImageCache.Instance.SWITCH_BUTTON_BLINK_BIG
            End If
        Else ' Normal small state
            If bTierRuleSwitched And Not bSwitchFlicker Then
                Return UIImageCache.Instance.SWITCH_BUTTON_RULE
            ElseIf bTierRuleSwitched And bSwitchFlicker Then
                Return UIImageCache.Instance.SWITCH_BUTTON_RULEBLINK
            ElseIf Not bTierRuleSwitched And Not bSwitchFlicker Then
                Return UIImageCache.Instance.SWITCH_BUTTON_ON
            Else
                Return UIImageCache.Instance.SWITCH_BUTTON_BLINK
            End If
        End If
    End Function

    ''' <summary>
    ''' True when switches can show for this tier and a requested target does not yet match the
    ''' tier's actual state. Target and TierState1 belong to different enums and are compared by
    ''' integer value. Example: a pending On target while the tower shows the tier off makes this
    ''' True until the tower reports it on.
    ''' </summary>
    Private ReadOnly Property SwitchFlickerTier1() As Boolean
        Get
            Return ((mnInternalDisplayMode = SlaveDisplayMode.StandardSmallSizeTwoLevels Or mnInternalDisplayMode = SlaveDisplayMode.StandardBigSizeTwoLevels) _
                    And (DeviceType = DeviceTypeEnum.SlaveWinControl And Not SlaveStateErr And Tower.HasState1 _
                         And TargetSwitchStateTier1 <> SlaveControlTierState.Unknown And CInt(TargetSwitchStateTier1) <> CInt(TierState1)))
        End Get
    End Property

    Private ReadOnly Property SwitchFlickerTier2() As Boolean
        Get
            Return ((mnInternalDisplayMode = SlaveDisplayMode.StandardSmallSizeTwoLevels Or mnInternalDisplayMode = SlaveDisplayMode.StandardBigSizeTwoLevels) _
                    And (DeviceType = DeviceTypeEnum.SlaveWinControl And Not SlaveStateErr And Tower.HasState2 _
                         And TargetSwitchStateTier2 <> SlaveControlTierState.Unknown And CInt(TargetSwitchStateTier2) <> CInt(TierState2)))
        End Get
    End Property

    Private ReadOnly Property SwitchFlickerTier3() As Boolean
        Get
            Return ((mnInternalDisplayMode = SlaveDisplayMode.StandardSmallSizeTwoLevels Or mnInternalDisplayMode = SlaveDisplayMode.StandardBigSizeTwoLevels) _
                    And (DeviceType = DeviceTypeEnum.SlaveWinControl And Not SlaveStateErr And Tower.HasState3 _
                         And TargetSwitchStateTier3 <> SlaveControlTierState.Unknown And CInt(TargetSwitchStateTier3) <> CInt(TierState3)))
        End Get
    End Property

    Private ReadOnly Property SwitchFlickerTier4() As Boolean
        Get
            Return ((mnInternalDisplayMode = SlaveDisplayMode.StandardSmallSizeTwoLevels Or mnInternalDisplayMode = SlaveDisplayMode.StandardBigSizeTwoLevels) _
                    And (DeviceType = DeviceTypeEnum.SlaveWinControl And Not SlaveStateErr And Tower.HasState4 _
                         And TargetSwitchStateTier4 <> SlaveControlTierState.Unknown And CInt(TargetSwitchStateTier4) <> CInt(TierState4)))
        End Get
    End Property

    ''' <summary>
    ''' Drives tmrPendingSwitchCommand in SetSlaveControlSwitchState; any single flickering tier
    ''' keeps the timer running.
    ''' </summary>
    Private ReadOnly Property SwitchFlickerAny() As Boolean
        Get
            Return SwitchFlickerTier1 Or SwitchFlickerTier2 Or SwitchFlickerTier3 Or SwitchFlickerTier4
        End Get
    End Property

    ' Property TierStateX from Signaltower does not allow slavecontroltier access, since it has more flickering states - The same for the Property in ControlPanel
    Private ReadOnly Property TierState1() As SlaveTierState
        Get
            ' Error state wins over everything, then blink over steady on, so a blinking tier
            ' reports Blink whatever its steady flag. The same order holds for TierState2 to
            ' TierState4; these values feed the flicker comparison and the popup's initial state.
            If Tower.ErrorState Then
                Return SlaveTierState.No24V
            ElseIf Tower.SlaveState1Blink Then
                Return SlaveTierState.Blink
            ElseIf Tower.SlaveState1 Then
                Return SlaveTierState.On
            Else
                Return SlaveTierState.Off
            End If
        End Get
    End Property

    Private ReadOnly Property TierState2() As SlaveTierState
        Get
            If Tower.ErrorState Then
                Return SlaveTierState.No24V
            ElseIf Tower.SlaveState2Blink Then
                Return SlaveTierState.Blink
            ElseIf Tower.SlaveState2 Then
                Return SlaveTierState.On
            Else
                Return SlaveTierState.Off
            End If
        End Get
    End Property

    Private ReadOnly Property TierState3() As SlaveTierState
        Get
            If Tower.ErrorState Then
                Return SlaveTierState.No24V
            ElseIf Tower.SlaveState3Blink Then
                Return SlaveTierState.Blink
            ElseIf Tower.SlaveState3 Then
                Return SlaveTierState.On
            Else
                Return SlaveTierState.Off
            End If
        End Get
    End Property

    Private ReadOnly Property TierState4() As SlaveTierState
        Get
            If Tower.ErrorState Then
                Return SlaveTierState.No24V
            ElseIf Tower.SlaveState4Blink Then
                Return SlaveTierState.Blink
            ElseIf Tower.SlaveState4 Then
                Return SlaveTierState.On
            Else
                Return SlaveTierState.Off
            End If
        End Get
    End Property

    ''' <summary>
    ''' Chooses the caption image by internal mode and Tower.HotState, then rescales it for DPI and
    ''' repaints. In modes without a caption the image is left as it was but is still rescaled.
    ''' </summary>
    Private Sub SetCaptionImage()
        If mnInternalDisplayMode = SlaveDisplayMode.StandardSmallSizeTwoLevels _
        Or mnInternalDisplayMode = SlaveDisplayMode.CounterSmallSize Then
            If Tower.HotState Then
                picCaption.Image = UIImageCache.Instance.CONTROL_CAPTION_HOT
            Else
                picCaption.Image = UIImageCache.Instance.CONTROL_CAPTION
            End If

        ElseIf mnInternalDisplayMode = SlaveDisplayMode.StandardBigSizeTwoLevels Then
            If Tower.HotState Then
                picCaption.Image = UIImageCache.Instance.CONTROL_CAPTION_HOT_430
            Else
                picCaption.Image = UIImageCache.Instance.Caption_430x32
            End If
        End If

        UtilOld.DpiImageStretch(Me, picCaption, 6, 14)


        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Builds a transparent region shaped for the internal mode and the number of lamp rows,
    ''' applies it and remembers the mode. Without bForce it does nothing while the mode equals the
    ''' last applied one, so callers that change the set of configured tiers pass True.
    ''' </summary>
    Public Sub SetFormRegion(ByVal bForce As Boolean)
        Dim oTH As TransparentFormHandler
        Dim nLampStates As Integer


        If Not mnLastAppliedRegion = mnInternalDisplayMode Or bForce Then
            ' The row count is the highest configured tier, not the number of configured tiers:
            ' with tiers 1 and 3 configured and 2 absent, nLampStates is 3.
            If Tower.HasState4 Then
                nLampStates = 4
            ElseIf Tower.HasState3 Then
                nLampStates = 3
            ElseIf Tower.HasState2 Then
                nLampStates = 2
            ElseIf Tower.HasState1 Then
                nLampStates = 1
            Else
                nLampStates = 0
            End If

            oTH = UtilOld.GetTransparentHandler(mnInternalDisplayMode, nLampStates)
            oTH.ApplyTo(Me)
            Me.Invalidate()
            mnLastAppliedRegion = mnInternalDisplayMode
        End If
    End Sub

    Public Property AllowDragMoving() As Boolean
        Get
            Return mbAllowDragMoving
        End Get

        Set(ByVal value As Boolean)
            mbAllowDragMoving = value
        End Set
    End Property

    Public Property PositionCalculated() As Boolean
        Get
            Return mbPositionCalculated
        End Get

        Set(ByVal value As Boolean)
            mbPositionCalculated = value
        End Set
    End Property


    ''' <summary>
    ''' Stores the wish and applies it only in the caption modes (small and big two-level, counter);
    ''' other requested modes hide the icons regardless. The edit icon also needs the
    ''' CanEditSlaveConfig permission. It tests mnDisplayMode, the requested mode.
    ''' </summary>
    Public Property ShowNotifyIcon() As Boolean
        Get
            Return mbShowNotifyIcon
        End Get
        Set(ByVal value As Boolean)
            mbShowNotifyIcon = value

            Dim showNotification As Boolean
            If mnDisplayMode = SlaveDisplayMode.StandardSmallSizeTwoLevels Or mnDisplayMode = SlaveDisplayMode.CounterSmallSize _
            Or mnDisplayMode = SlaveDisplayMode.StandardBigSizeTwoLevels Then
                showNotification = mbShowNotifyIcon
            Else
                showNotification = False
            End If

            picNotifyPopup.Visible = showNotification
            picEdit.Visible = showNotification And Configuration.UserPermission.CanEditSlaveConfig
            picNotifyMail.Visible = showNotification
        End Set
    End Property

    Public Property ShowOrderButton() As Boolean
        Get
            Return CounterInfoPanel.ShowOrderButton
        End Get
        Set(ByVal value As Boolean)
            CounterInfoPanel.ShowOrderButton = value
        End Set
    End Property

    ''' <summary>
    ''' Swaps the bell image on every assignment, also when the value is unchanged.
    ''' </summary>
    Public Property NotifyChange() As Boolean
        Get
            Return mbNotifyChange
        End Get
        Set(ByVal value As Boolean)
            If value = False Then
                picNotifyPopup.Image = UIImageCache.Instance.BELL_DISABLED
                mbNotifyChange = False
            Else
                picNotifyPopup.Image = UIImageCache.Instance.BELL_ENABLED
                mbNotifyChange = True
            End If
        End Set
    End Property

    Public Property NotifyMail() As Boolean
        Get
            Return mbNotifyMail
        End Get
        Set(ByVal value As Boolean)
            ' Only updates the image when the value changes; assigning the current value does
            ' nothing.
            If Not mbNotifyMail = value Then
                mbNotifyMail = value
                If mbNotifyMail Then
                    picNotifyMail.Image = UIImageCache.Instance.NOTIFY_MAIL_ENABLED
                Else
                    picNotifyMail.Image = UIImageCache.Instance.NOTIFY_MAIL_DISABLED
                End If
            End If
        End Set
    End Property

    Public Property SlaveName() As String
        Get
            Return msSlaveName
        End Get
        Set(ByVal value As String)
            msSlaveName = value
            picCaption.Invalidate()
        End Set
    End Property

    Public Property SlaveId() As Integer
        Get
            Return mnSlaveId
        End Get
        Set(ByVal value As Integer)
            mnSlaveId = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' On an actual change, entering error turns all four tiers off first, then sets the tower's
    ''' error flag and refreshes the switches, which hide while in error. The counter panel receives
    ''' the value on every assignment, changed or not.
    ''' </summary>
    Public Property SlaveStateErr() As Boolean
        Get
            Return mbSlaveStateErr
        End Get
        Set(ByVal value As Boolean)
            If Not mbSlaveStateErr = value Then
                mbSlaveStateErr = value
                Me.Invalidate()

                ' These setters each run SetInternalDisplayMode(True) and the switch refresh; with
                ' all tiers off, the multi-tier remap no longer applies.
                If mbSlaveStateErr Then
                    ' Set all slave states to off in error state
                    SlaveState1 = False
                    SlaveState2 = False
                    SlaveState3 = False
                    SlaveState4 = False
                End If

                Tower.ErrorState = value


                SetSlaveControlSwitchState()
            End If

            ' Passed on even when unchanged, so the counter panel follows every assignment.
            CounterInfoPanel.SlaveStateErr = value
        End Set
    End Property

    ''' <summary>
    ''' Writes through to the tower, which holds the value. The async display-mode call is used
    ''' because a newly active tier can make a single-lamp view unsuitable; the timer then performs
    ''' the remap.
    ''' </summary>
    Public Property SlaveState1() As Boolean
        Get
            Return Tower.SlaveState1
        End Get
        Set(ByVal value As Boolean)
            If Not Tower.SlaveState1 = value Then
                Tower.SlaveState1 = value
                SetInternalDisplayMode(True)

                SetSlaveControlSwitchState()
                Me.Invalidate()
            End If
        End Set
    End Property

    Public Property SlaveState2() As Boolean
        Get
            Return Tower.SlaveState2
        End Get
        Set(ByVal value As Boolean)
            If Not Tower.SlaveState2 = value Then
                Tower.SlaveState2 = value
                SetInternalDisplayMode(True)

                SetSlaveControlSwitchState()
                Me.Invalidate()
            End If
        End Set
    End Property

    Public Property SlaveState3() As Boolean
        Get
            Return Tower.SlaveState3
        End Get
        Set(ByVal value As Boolean)
            If Not Tower.SlaveState3 = value Then
                Tower.SlaveState3 = value
                SetInternalDisplayMode(True)

                SetSlaveControlSwitchState()
                Me.Invalidate()
            End If
        End Set
    End Property

    Public Property SlaveState4() As Boolean
        Get
            Return Tower.SlaveState4
        End Get
        Set(ByVal value As Boolean)
            If Not Tower.SlaveState4 = value Then
                Tower.SlaveState4 = value
                SetInternalDisplayMode(True)

                SetSlaveControlSwitchState()
                Me.Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Blink does not influence the display mode, so only switches and painting are refreshed.
    ''' </summary>
    Public Property SlaveState1Blink() As Boolean
        Get
            Return Tower.SlaveState1Blink
        End Get
        Set(ByVal value As Boolean)
            If Not Tower.SlaveState1Blink = value Then
                Tower.SlaveState1Blink = value
                SetSlaveControlSwitchState()
                Me.Invalidate()
            End If
        End Set
    End Property

    Public Property SlaveState2Blink() As Boolean
        Get
            Return Tower.SlaveState2Blink
        End Get
        Set(ByVal value As Boolean)
            If Not Tower.SlaveState2Blink = value Then
                Tower.SlaveState2Blink = value
                SetSlaveControlSwitchState()
                Me.Invalidate()
            End If
        End Set
    End Property

    Public Property SlaveState3Blink() As Boolean
        Get
            Return Tower.SlaveState3Blink
        End Get
        Set(ByVal value As Boolean)
            If Not Tower.SlaveState3Blink = value Then
                Tower.SlaveState3Blink = value
                SetSlaveControlSwitchState()
                Me.Invalidate()
            End If
        End Set
    End Property

    Public Property SlaveState4Blink() As Boolean
        Get
            Return Tower.SlaveState4Blink
        End Get
        Set(ByVal value As Boolean)
            If Not Tower.SlaveState4Blink = value Then
                Tower.SlaveState4Blink = value
                SetSlaveControlSwitchState()
                Me.Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Setting a target different from the current one recomputes flicker; setting it back to
    ''' Unknown stops flicker for this tier.
    ''' </summary>
    Public Property TargetSwitchStateTier1() As SlaveControlTierState
        Get
            Return mTargetSwitchStateTier1
        End Get
        Set(value As SlaveControlTierState)
            If Not mTargetSwitchStateTier1 = value Then
                mTargetSwitchStateTier1 = value
                SetSlaveControlSwitchState()
            End If
        End Set
    End Property

    Public Property TargetSwitchStateTier2() As SlaveControlTierState
        Get
            Return mTargetSwitchStateTier2
        End Get
        Set(value As SlaveControlTierState)
            If Not mTargetSwitchStateTier2 = value Then
                mTargetSwitchStateTier2 = value
                SetSlaveControlSwitchState()
            End If
        End Set
    End Property

    Public Property TargetSwitchStateTier3() As SlaveControlTierState
        Get
            Return mTargetSwitchStateTier3
        End Get
        Set(value As SlaveControlTierState)
            If Not mTargetSwitchStateTier3 = value Then
                mTargetSwitchStateTier3 = value
                SetSlaveControlSwitchState()
            End If
        End Set
    End Property

    Public Property TargetSwitchStateTier4() As SlaveControlTierState
        Get
            Return mTargetSwitchStateTier4
        End Get
        Set(value As SlaveControlTierState)
            If Not mTargetSwitchStateTier4 = value Then
                mTargetSwitchStateTier4 = value
                SetSlaveControlSwitchState()
            End If
        End Set
    End Property

    ''' <summary>
    ''' A change re-enables or disables the tier's switch and swaps its image through
    ''' SetSlaveControlSwitchState.
    ''' </summary>
    Public Property TierRuleSwitched1() As Boolean
        Get
            Return mTierRuleSwitched1
        End Get
        Set(ByVal value As Boolean)
            If Not mTierRuleSwitched1 = value Then
                mTierRuleSwitched1 = value
                SetSlaveControlSwitchState()
            End If
        End Set
    End Property

    Public Property TierRuleSwitched2() As Boolean
        Get
            Return mTierRuleSwitched2
        End Get
        Set(ByVal value As Boolean)
            If Not mTierRuleSwitched2 = value Then
                mTierRuleSwitched2 = value
                SetSlaveControlSwitchState()
            End If
        End Set
    End Property

    Public Property TierRuleSwitched3() As Boolean
        Get
            Return mTierRuleSwitched3
        End Get
        Set(ByVal value As Boolean)
            If Not mTierRuleSwitched3 = value Then
                mTierRuleSwitched3 = value
                SetSlaveControlSwitchState()
            End If
        End Set
    End Property

    Public Property TierRuleSwitched4() As Boolean
        Get
            Return mTierRuleSwitched4
        End Get
        Set(ByVal value As Boolean)
            If Not mTierRuleSwitched4 = value Then
                mTierRuleSwitched4 = value
                SetSlaveControlSwitchState()
            End If
        End Set
    End Property

#Region "Text Drawing"

    ''' <summary>
    ''' Zero outside the two two-level modes, which makes GetTextLeft ignore the switch column
    ''' there.
    ''' </summary>
    Private Function GetSwitchPictureColumnWidth() As Integer
        If mnInternalDisplayMode = SlaveDisplayMode.StandardBigSizeTwoLevels Then
            Return SWITCH_PICTURE_COLUMN_WIDTH_BIG
        ElseIf mnInternalDisplayMode = SlaveDisplayMode.StandardSmallSizeTwoLevels Then
            Return SWITCH_PICTURE_COLUMN_WIDTH_NORMAL
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Computes where text right of the tower starts; the error rectangle in ControlPanel_Paint
    ''' uses it. The switch strip is added only for SlaveWinControl devices without error, and 0 is
    ''' returned when the tower is hidden. Example in error: Tower.Width 30, Tower.Left 8 gives 30 +
    ''' 16 = 46.
    ''' </summary>
    Private Function GetTextLeft() As Integer
        Dim nStripWidth As Integer

        If DeviceType = DeviceTypeEnum.SlaveWinControl And Not SlaveStateErr Then
            nStripWidth = GetSwitchPictureColumnWidth() - Tower.Left
        End If

        If Tower.Visible Then
            Return Tower.Width + 2 * Tower.Left + nStripWidth
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Draws the title for modes without picCaption: a caption image at a mode-specific base
    ''' rectangle scaled for DPI, with the slave name centered and trimmed with an ellipsis over it.
    ''' Red text marks the hot state, dark gray the normal state.
    ''' </summary>
    Private Sub DrawTitleToGraphics(ByVal g As Graphics)
        Dim drawFontTitle As Font
        Dim nFontSize As Single
        Dim formatTitle As StringFormat = New StringFormat()
        Dim rectTitle As RectangleF
        Dim nTitleHeight As Integer = ViewHandler.GetAdditionalTitleHeight(mnInternalDisplayMode)
        Dim drawBrushTitle As Brush
        Dim imageCaptionData As Image = Nothing

        If (Tower.HotState = True) Then
            drawBrushTitle = New SolidBrush(Color.Red)
        Else
            drawBrushTitle = New SolidBrush(Color.FromArgb(255, 92, 92, 92))
        End If


        formatTitle.Alignment = StringAlignment.Center
        formatTitle.LineAlignment = StringAlignment.Center
        formatTitle.Trimming = StringTrimming.EllipsisCharacter
        formatTitle.FormatFlags = StringFormatFlags.LineLimit

        rectTitle = New RectangleF(0, 0, Me.Width, nTitleHeight)

        Select Case mnInternalDisplayMode
            Case SlaveDisplayMode.ErrorSymbolSmallSize, SlaveDisplayMode.StandardSmallSizeSingleLamp_MouseOver
                nFontSize = 8.25F
                imageCaptionData = UIImageCache.Instance.CONTROL_CAPTION_SINGLE_SMALL
                rectTitle = New RectangleF(35, 7, imageCaptionData.Width, imageCaptionData.Height)
            Case SlaveDisplayMode.StandardSmallSizeSingleLamp
                nFontSize = 8.25F
                imageCaptionData = UIImageCache.Instance.CONTROL_CAPTION_SINGLE_SMALL
                rectTitle = New RectangleF(9, 1, imageCaptionData.Width, imageCaptionData.Height)
            Case SlaveDisplayMode.StandardBigSizeSingleLamp
                nFontSize = 12.0F
                imageCaptionData = UIImageCache.Instance.CONTROL_CAPTION_SINGLE_BIG
                rectTitle = New RectangleF(17, 2, imageCaptionData.Width, imageCaptionData.Height)
            Case SlaveDisplayMode.StandardWithAdditionalTitleSmallSizeTwoLevels
                nFontSize = 8.25F
                imageCaptionData = UIImageCache.Instance.CONTROL_CAPTION_SINGLE_SMALL
                rectTitle = New RectangleF(0, 0, imageCaptionData.Width, imageCaptionData.Height)
            Case SlaveDisplayMode.StandardSmallSizeFourLevels
                nFontSize = 8.25F
                imageCaptionData = UIImageCache.Instance.CONTROL_CAPTION_SINGLE_SMALL
                rectTitle = New RectangleF(0, 0, imageCaptionData.Width, imageCaptionData.Height)

            ' The caption modes draw their name in picCaption_Paint, so nothing is drawn here for
            ' them.
            Case Else
                Return
            End Select


        ' Rectangle values are base pixels; scaling them keeps title and image aligned with the
        ' DPI-scaled tower.
        rectTitle.X = UtilOld.DpiX(Me, CInt(rectTitle.X), 6)
        rectTitle.Y = UtilOld.DpiY(Me, CInt(rectTitle.Y), 14)
        rectTitle.Width = UtilOld.DpiX(Me, CInt(rectTitle.Width), 6)
        rectTitle.Height = UtilOld.DpiY(Me, CInt(rectTitle.Height), 14)

        drawFontTitle = New Font(Me.Font.FontFamily, nFontSize, FontStyle.Bold)

        If Not imageCaptionData Is Nothing Then
            g.DrawImage(imageCaptionData, rectTitle.X, rectTitle.Y, rectTitle.Width, rectTitle.Height)
        End If

        g.SmoothingMode = SmoothingMode.AntiAlias
        ' Brush, font and format are created on each paint and disposed right after drawing.
        g.DrawString(msSlaveName, drawFontTitle, drawBrushTitle, rectTitle, formatTitle)
        drawBrushTitle.Dispose()
        drawFontTitle.Dispose()
        formatTitle.Dispose()
    End Sub

    ''' <summary>
    ''' Writes the slave name onto the caption picture box at a fixed offset, larger and lower in
    ''' the big two-level mode. SlaveName's setter invalidates picCaption so this runs after a
    ''' rename.
    ''' </summary>
    Private Sub picCaption_Paint(sender As Object, e As PaintEventArgs) Handles picCaption.Paint
        Dim drawFontTitle As Font
        Dim posY As Integer
        Dim drawBrushTitle As Brush
        Dim drawColor As New Color
        drawColor = Color.FromArgb(255, 92, 92, 92)
        drawBrushTitle = New SolidBrush(drawColor)
        If mnInternalDisplayMode = SlaveDisplayMode.StandardBigSizeTwoLevels Then
            drawFontTitle = New Font(Me.Font.FontFamily, 14.0F, FontStyle.Bold)
            posY = 5
        Else
            drawFontTitle = New Font(Me.Font.FontFamily, 8.25F, FontStyle.Bold)
            posY = 2
        End If

        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
        e.Graphics.DrawString(msSlaveName, drawFontTitle, drawBrushTitle, 3, posY)
        drawBrushTitle.Dispose()
        drawFontTitle.Dispose()
    End Sub

    ''' <summary>
    ''' Paints in order: the shift info box, then either the error view (lamp image, red message,
    ''' border) or the normal view (tier rows and border, counter border or single lamp), and the
    ''' title last so it stays on top.
    ''' </summary>
    Private Sub ControlPanel_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Dim g As Graphics = e.Graphics

        Dim nTitleHeight As Integer = ViewHandler.GetAdditionalTitleHeight(mnInternalDisplayMode)

        SetShiftInfoDisplayTextBoxLayout(g)

        ' The title height from ViewHandler is scaled by 14/13, for example 26 becomes 28; the
        ' result offsets the lamp image and the error rectangle.
        nTitleHeight = CInt(nTitleHeight / 13 * 14)


        g.SmoothingMode = SmoothingMode.AntiAlias
        If mbSlaveStateErr Then
            Dim drawFontErr As Font
            Dim rectErr As RectangleF = New RectangleF(GetTextLeft(), nTitleHeight, Me.Width - GetTextLeft(), Me.Height - nTitleHeight)
            Dim formatErr As StringFormat = New StringFormat()

            ' The small single-lamp mode places the message inside a margin over the lamp image
            ' instead of beside the tower, with the smaller error font.
            If mnInternalDisplayMode = SlaveDisplayMode.StandardSmallSizeSingleLamp Then
                drawFontErr = New Font(Me.Font.FontFamily, ERR_FONT_SIZE_SMALL, FontStyle.Bold)
                rectErr = New RectangleF(
                        UtilOld.DpiX(Me, 15, 6),
                        nTitleHeight + UtilOld.DpiY(Me, 15, 14),
                        Me.Width - UtilOld.DpiX(Me, 30, 6),
                        Me.Height - UtilOld.DpiY(Me, 30, 14) - nTitleHeight)
            Else
                drawFontErr = New Font(Me.Font.FontFamily, ERR_FONT_SIZE_NORMAL, FontStyle.Bold)
            End If

            formatErr.Alignment = StringAlignment.Center
            formatErr.LineAlignment = StringAlignment.Center

            ' Single-lamp modes show the error lamp from GetSingleLampImage, which checks
            ' mbSlaveStateErr first.
            If mnInternalDisplayMode = SlaveDisplayMode.ErrorSymbolSmallSize _
            Or mnInternalDisplayMode = SlaveDisplayMode.StandardSmallSizeSingleLamp_MouseOver _
            Or mnInternalDisplayMode = SlaveDisplayMode.StandardSmallSizeSingleLamp _
            Or mnInternalDisplayMode = SlaveDisplayMode.StandardBigSizeSingleLamp Then
                Dim imgLamp As Image = GetSingleLampImage()
                If Not imgLamp Is Nothing Then
                    g.DrawImage(imgLamp, 0, nTitleHeight)
                End If
            End If
            ' The counter, error-symbol and mouse-over modes get no message text; in the latter
            ' two the error lamp alone marks the error.
            If Not mnInternalDisplayMode = SlaveDisplayMode.CounterSmallSize _
            And Not mnInternalDisplayMode = SlaveDisplayMode.ErrorSymbolSmallSize _
            And Not mnInternalDisplayMode = SlaveDisplayMode.StandardSmallSizeSingleLamp_MouseOver Then
                g.DrawString(msSlaveStateErr, drawFontErr, Brushes.Red, rectErr, formatErr)
            End If

            ' Only the caption modes get a border in error; the single-lamp modes keep just their
            ' lamp image.
            If mnInternalDisplayMode = SlaveDisplayMode.StandardSmallSizeTwoLevels Or mnInternalDisplayMode = SlaveDisplayMode.CounterSmallSize Or mnInternalDisplayMode = SlaveDisplayMode.StandardBigSizeTwoLevels Then
                g.DrawRectangle(Pens.DarkGray, 0, 0, Me.Width - 1, Me.Height - 1)
            End If
        Else
            ' Lines
            If mnInternalDisplayMode = SlaveDisplayMode.StandardSmallSizeTwoLevels Or mnInternalDisplayMode = SlaveDisplayMode.StandardBigSizeTwoLevels Then
                ' Each call draws one row, numbered top to bottom; the row routine itself exits in
                ' error, which this branch never is.
                mDrawLine(e, 1)
                mDrawLine(e, 2)
                mDrawLine(e, 3)
                mDrawLine(e, 4)

                ' Border
                g.DrawRectangle(Pens.DarkGray, 0, 0, Me.Width - 1, Me.Height - 1)
            ElseIf mnInternalDisplayMode = SlaveDisplayMode.CounterSmallSize Then
                g.DrawRectangle(Pens.DarkGray, 0, 0, Me.Width - 1, Me.Height - 1)
            ElseIf mnInternalDisplayMode = SlaveDisplayMode.ErrorSymbolSmallSize _
                Or mnInternalDisplayMode = SlaveDisplayMode.StandardSmallSizeSingleLamp_MouseOver _
                Or mnInternalDisplayMode = SlaveDisplayMode.StandardSmallSizeSingleLamp _
                Or mnInternalDisplayMode = SlaveDisplayMode.StandardBigSizeSingleLamp Then
                ' Without error the single-lamp modes show the tier chosen by GetSingleLampImage.
                Dim imgLamp As Image = GetSingleLampImage()
                If imgLamp IsNot Nothing Then
                    g.DrawImage(imgLamp, 0, nTitleHeight)
                End If
            End If
        End If

        DrawTitleToGraphics(g)
    End Sub

    ''' <summary>
    ''' Returns the lamp image for single-lamp modes. In error it returns the mode's error image;
    ''' otherwise it picks one tier, the only active one or with several active the one
    ''' Tower.LastChangedState names, and asks UtilOld.GetLampImage for its color and on flag. In
    ''' the hidden blink phase the mode's off image is returned instead.
    ''' </summary>
    Private Function GetSingleLampImage() As Image
        Dim nColor As Integer = 0
        Dim bOn As Boolean = True
        Dim bBlink As Boolean = False


        If mbSlaveStateErr Then
            If mnInternalDisplayMode = SlaveDisplayMode.ErrorSymbolSmallSize _
            Or mnInternalDisplayMode = SlaveDisplayMode.StandardSmallSizeSingleLamp_MouseOver Then
                Return UIImageCache.Instance.LAMP_ERROR_ON_150x30
            ElseIf mnInternalDisplayMode = SlaveDisplayMode.StandardSmallSizeSingleLamp Then
                Return UIImageCache.Instance.LAMP_ERROR_125x125
            ElseIf mnInternalDisplayMode = SlaveDisplayMode.StandardBigSizeSingleLamp Then
                Return UIImageCache.Instance.LAMP_ERROR_249x249
            Else
                Return Nothing
            End If
        Else
            ' With exactly one active tier, the first matching branch is that tier and bOn stays
            ' True.
            If IIf(Tower.SlaveState1 And Tower.HasState1, 1, 0) _
             + IIf(Tower.SlaveState2 And Tower.HasState2, 1, 0) _
             + IIf(Tower.SlaveState3 And Tower.HasState3, 1, 0) _
             + IIf(Tower.SlaveState4 And Tower.HasState4, 1, 0) = 1 Then
                If Tower.SlaveState1 And Tower.HasState1 Then
                    nColor = Tower.StateColor1
                    bBlink = Tower.SlaveState1Blink
                ElseIf Tower.SlaveState2 And Tower.HasState2 Then
                    nColor = Tower.StateColor2
                    bBlink = Tower.SlaveState2Blink
                ElseIf Tower.SlaveState3 And Tower.HasState3 Then
                    nColor = Tower.StateColor3
                    bBlink = Tower.SlaveState3Blink
                ElseIf Tower.SlaveState4 And Tower.HasState4 Then
                    nColor = Tower.StateColor4
                    bBlink = Tower.SlaveState4Blink
                End If
            Else
                ' MORE THAN ONE STATE ACTIVE when a single lamp type is selected --> we display the last changed state
                If Not (Tower.SlaveState1 And Tower.HasState1) _
                 And Not (Tower.SlaveState2 And Tower.HasState2) _
                 And Not (Tower.SlaveState3 And Tower.HasState3) _
                 And Not (Tower.SlaveState4 And Tower.HasState4) Then
                    ' No tier active: the lamp is drawn off with color 0.
                    bOn = False
                Else
                    ' Several tiers active, e.g. tiers 2 and 4 on with LastChangedState 4: tier
                    ' 4's color and blink flag are used. If the last changed tier has since gone
                    ' off, bOn follows its current state and the lamp shows off.
                    Select Case Tower.LastChangedState
                        Case 1
                            nColor = Tower.StateColor1
                            bOn = Tower.SlaveState1
                            bBlink = Tower.SlaveState1Blink
                        Case 2
                            nColor = Tower.StateColor2
                            bOn = Tower.SlaveState2
                            bBlink = Tower.SlaveState2Blink
                        Case 3
                            nColor = Tower.StateColor3
                            bOn = Tower.SlaveState3
                            bBlink = Tower.SlaveState3Blink
                        Case 4
                            nColor = Tower.StateColor4
                            bOn = Tower.SlaveState4
                            bBlink = Tower.SlaveState4Blink
                        Case Else
                            ' make symbol show off state
                            bOn = False
                    End Select
                End If


            End If

            ' In the hidden blink phase the mode's off image replaces the colored lamp; modes not
            ' listed fall through to GetLampImage.
            If bBlink And mbBlinkHidden Then
                If mnInternalDisplayMode = SlaveDisplayMode.ErrorSymbolSmallSize _
                Or mnInternalDisplayMode = SlaveDisplayMode.StandardSmallSizeSingleLamp_MouseOver Then
                    Return UIImageCache.Instance.LAMP_OFF_150x30
                ElseIf mnInternalDisplayMode = SlaveDisplayMode.StandardSmallSizeSingleLamp Then
                    Return UIImageCache.Instance.LAMP_OFF_125x125
                ElseIf mnInternalDisplayMode = SlaveDisplayMode.StandardBigSizeSingleLamp Then
                    Return UIImageCache.Instance.LAMP_OFF_249x249
                End If
            End If

            ' Also reached with bOn False, so GetLampImage receives the color together with the
            ' off flag.
            Return UtilOld.GetLampImage(nColor, bOn, mnInternalDisplayMode)
        End If
    End Function

    ''' <summary>
    ''' Draws one tier text row. Row 1 is the top and shows tier 4, row 4 the bottom and shows tier
    ''' 1, matching the switch order. On tiers are bold black, off ones regular gray; a blinking on
    ''' tier uses its blink text and turns gray during the hidden phase.
    ''' </summary>
    Private Sub mDrawLine(e As PaintEventArgs, nLineNo As Integer)
        Dim nTop As Integer = CInt(Tower.Top)
        Dim nLeft As Integer = GetTextLeft()
        Dim bOn As Boolean
        Dim bBlink As Boolean
        Dim sText As String = ""
        Dim g As Graphics = e.Graphics
        Dim drawFont As Font
        Dim drawBrush As Brush
        Dim layoutRectangle As RectangleF
        Dim strFormat As StringFormat = New StringFormat()

        ' Error view shows the red message instead of tier rows.
        If mbSlaveStateErr Then Exit Sub

        Select Case nLineNo
            Case 1
                bOn = Tower.SlaveState4
                bBlink = Tower.SlaveState4Blink
                ' The blink text needs both flags; a tier flagged blinking but off shows its
                ' normal text in gray.
                If bBlink And bOn Then
                    sText = msState4Blink
                    If mbBlinkHidden Then bOn = False
                Else
                    sText = msState4
                End If
            Case 2
                bOn = Tower.SlaveState3
                bBlink = Tower.SlaveState3Blink
                If bBlink And bOn Then
                    sText = msState3Blink
                    If mbBlinkHidden Then bOn = False
                Else
                    sText = msState3
                End If
            Case 3
                bOn = Tower.SlaveState2
                bBlink = Tower.SlaveState2Blink
                If bBlink And bOn Then
                    sText = msState2Blink
                    If mbBlinkHidden Then bOn = False
                Else
                    sText = msState2
                End If
            Case 4
                bOn = Tower.SlaveState1
                bBlink = Tower.SlaveState1Blink
                If bBlink And bOn Then
                    sText = msState1Blink
                    If mbBlinkHidden Then bOn = False
                Else
                    sText = msState1
                End If
        End Select

        ' Rows stack from Tower.Top by line height: with Tower.Top 20 and line height 20, row 3
        ' starts at 60.
        nTop = nTop + (nLineNo - 1) * ViewHandler.GetLineHeight(mnInternalDisplayMode) ' Lines above each other
        If nLineNo >= 1 And nLineNo <= 4 Then
            ' IIf returns Object, hence CInt; the big two-level mode gets 18 points, every other
            ' mode 9.
            Dim nFontSize As Integer = CInt(IIf(mnInternalDisplayMode = SlaveDisplayMode.StandardBigSizeTwoLevels, STATE_FONT_SIZE_LARGE, STATE_FONT_SIZE_SMALL))

            If bOn Then
                drawFont = New Font(Me.Font.FontFamily, nFontSize, FontStyle.Bold)
                drawBrush = Brushes.Black
            Else
                drawFont = New Font(Me.Font.FontFamily, nFontSize, FontStyle.Regular)
                drawBrush = SystemBrushes.GrayText
            End If

            ' Text starts at the view offset, shifted past the switch column plus a 1-pixel gap
            ' for SlaveWinControl devices; the choice reads the requested DisplayMode.
            If DisplayMode = SlaveDisplayMode.StandardSmallSizeTwoLevels Then
                If DeviceType = DeviceTypeEnum.SlaveWinControl Then
                    layoutRectangle = New RectangleF(
                        mNormalViewLeftOffset + picSwitch1.Width + mSwitchTextLeftOffset,
                        nTop, Me.ClientRectangle.Width - 1 - mNormalViewLeftOffset - picSwitch1.Width - mSwitchTextLeftOffset,
                        ViewHandler.GetLineHeight(mnInternalDisplayMode))
                Else
                    layoutRectangle = New RectangleF(
                        mNormalViewLeftOffset,
                        nTop,
                        CInt(Me.ClientRectangle.Width - 1 - mNormalViewLeftOffset),
                        ViewHandler.GetLineHeight(mnInternalDisplayMode))
                End If
            Else
                If (DeviceType = DeviceTypeEnum.SlaveWinControl) Then
                    layoutRectangle = New RectangleF(
                        mBigViewLeftOffset + picSwitch1.Width + mSwitchTextLeftOffset,
                        nTop,
                        CInt(Me.ClientRectangle.Width - 1 - mBigViewLeftOffset - picSwitch1.Width - mSwitchTextLeftOffset),
                        ViewHandler.GetLineHeight(mnInternalDisplayMode))
                Else
                    layoutRectangle = New RectangleF(
                        mBigViewLeftOffset,
                        nTop,
                        CInt(Me.ClientRectangle.Width - 1 - mBigViewLeftOffset),
                        ViewHandler.GetLineHeight(mnInternalDisplayMode))
                End If
            End If

            strFormat.LineAlignment = StringAlignment.Center
            strFormat.Alignment = StringAlignment.Near
            strFormat.Trimming = StringTrimming.EllipsisCharacter
            g.DrawString(sText, drawFont, drawBrush, layoutRectangle, strFormat)
        End If
    End Sub

    ''' <summary>
    ''' Sets the blink phase shared with the tower, so lamps and text rows blink together.
    ''' </summary>
    Public Property BlinkHidden() As Boolean
        Get
            Return mbBlinkHidden
        End Get
        Set(ByVal value As Boolean)
            ' Ignored while no tier blinks, so the phase stays as last set until a tier blinks
            ' again.
            If Tower.SlaveState1Blink Or Tower.SlaveState2Blink Or Tower.SlaveState3Blink Or Tower.SlaveState4Blink Then
                mbBlinkHidden = value
                Tower.BlinkHidden = value
                Me.Invalidate()
            End If
        End Set
    End Property


    ''' <summary>
    ''' Expose the normal tier texts, not the blink texts.
    ''' </summary>
    Public ReadOnly Property SlaveState1Name() As String
        Get
            Return msState1
        End Get
    End Property

    Public ReadOnly Property SlaveState2Name() As String
        Get
            Return msState2
        End Get
    End Property

    Public ReadOnly Property SlaveState3Name() As String
        Get
            Return msState3
        End Get
    End Property

    Public ReadOnly Property SlaveState4Name() As String
        Get
            Return msState4
        End Get
    End Property

    ''' <summary>
    ''' Colors as stored in the tower, after whatever conversion SetSlaveStateColor or
    ''' SetSlaveStateProps applied.
    ''' </summary>
    Public ReadOnly Property SlaveState1Color() As Integer
        Get
            Return Tower.StateColor1
        End Get
    End Property

    Public ReadOnly Property SlaveState2Color() As Integer
        Get
            Return Tower.StateColor2
        End Get
    End Property

    Public ReadOnly Property SlaveState3Color() As Integer
        Get
            Return Tower.StateColor3
        End Get
    End Property

    Public ReadOnly Property SlaveState4Color() As Integer
        Get
            Return Tower.StateColor4
        End Get
    End Property

#End Region

#End Region

    ''' <summary>
    ''' Sets all four normal texts and derives which tiers exist from them. Because the number of
    ''' lamp rows can change while the mode stays the same, the region is rebuilt with force before
    ''' the switches are refreshed.
    ''' </summary>
    Public Sub SetSlaveStateText(ByVal sState1 As String, ByVal sState2 As String, ByVal sState3 As String, ByVal sState4 As String)
        msState1 = sState1
        msState2 = sState2
        msState3 = sState3
        msState4 = sState4
        ' A tier exists only when its text is non-empty; this flag gates switches, active-tier
        ' counting and row count.
        Tower.HasState1 = msState1 <> ""
        Tower.HasState2 = msState2 <> ""
        Tower.HasState3 = msState3 <> ""
        Tower.HasState4 = msState4 <> ""

        SetFormRegion(True)
        SetSlaveControlSwitchState()
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Blink texts only take effect in mDrawLine while the tier is on and blinking; they do not
    ''' change which tiers exist, so no region or switch update is needed.
    ''' </summary>
    Public Sub SetSlaveStateBlink(ByVal sState1 As String, ByVal sState2 As String, ByVal sState3 As String, ByVal sState4 As String)
        msState1Blink = sState1
        msState2Blink = sState2
        msState3Blink = sState3
        msState4Blink = sState4


        Me.Invalidate()
    End Sub

    Public Sub SetSlaveStateColor(ByVal nStateColor1 As Integer, ByVal nStateColor2 As Integer, ByVal nStateColor3 As Integer, ByVal nStateColor4 As Integer)

        ' Each color goes through a text round trip: formatted with the X6 format via
        ' Translate._C, prefixed by &HFF to form a hex literal, then parsed by Val and converted
        ' with CInt before reaching the tower.
        Tower.StateColor1 = CInt(Val(Translate._C("&HFF" & nStateColor1.ToString(Translate._C("X6")))))
        Tower.StateColor2 = CInt(Val(Translate._C("&HFF" & nStateColor2.ToString(Translate._C("X6")))))
        Tower.StateColor3 = CInt(Val(Translate._C("&HFF" & nStateColor3.ToString(Translate._C("X6")))))
        Tower.StateColor4 = CInt(Val(Translate._C("&HFF" & nStateColor4.ToString(Translate._C("X6")))))


        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Updates one tier's texts, existence and color in a single call; the color is stored as
    ''' passed, without the conversion SetSlaveStateColor applies. Positions outside 1 to 4 change
    ''' nothing but still refresh switches and repaint. The region is not rebuilt here.
    ''' </summary>
    Public Sub SetSlaveStateProps(ByVal nPos As Integer, ByVal sState As String, ByVal sStateBlink As String, ByVal nColor As Integer)
        If nPos = 1 Then
            msState1 = sState
            msState1Blink = sStateBlink
            Tower.HasState1 = msState1 <> ""
            Tower.StateColor1 = nColor
        ElseIf nPos = 2 Then
            msState2 = sState
            msState2Blink = sStateBlink
            Tower.HasState2 = msState2 <> ""
            Tower.StateColor2 = nColor
        ElseIf nPos = 3 Then
            msState3 = sState
            msState3Blink = sStateBlink
            Tower.HasState3 = msState3 <> ""
            Tower.StateColor3 = nColor
        ElseIf nPos = 4 Then
            msState4 = sState
            msState4Blink = sStateBlink
            Tower.HasState4 = msState4 <> ""
            Tower.StateColor4 = nColor
        End If

        SetSlaveControlSwitchState()
        Me.Invalidate()
    End Sub

#Region "Icons"
    ''' <summary>
    ''' The tooltip is hidden before anything else so it does not remain over the click; without the
    ''' popup permission the click ends there.
    ''' </summary>
    Private Sub picNotify_Click(sender As Object, e As EventArgs) Handles picNotifyPopup.Click
        ttNotify.Hide(picNotifyPopup)
        If Not Configuration.UserPermission.CanEditSlavePopupNotifyConfig Then Return

        RaiseEvent NotifyPopupClick(Me, EventArgs.Empty)
    End Sub

    Private Sub picNotify_MouseLeave(sender As Object, e As EventArgs) Handles picNotifyPopup.MouseLeave
        ttNotify.Hide(picNotifyPopup)
    End Sub

    ''' <summary>
    ''' Builds the tooltip text from the current notification flag and whether the user may change
    ''' it, then shows it at the icon's lower right corner.
    ''' </summary>
    Private Sub picNotify_MouseEnter(sender As Object, e As EventArgs) Handles picNotifyPopup.MouseEnter
        Dim balloonTip As String = ""
        Dim _Location As Point
        If mbNotifyChange Then
            If Configuration.UserPermission.CanEditSlavePopupNotifyConfig Then
                balloonTip = Translate._T("Die Änderungsbenachrichtigung ist für diesen %slave% aktiviert." & vbCrLf & "Klicken Sie auf das Symbol, um die Änderungsbenachrichtigung für diesen %slave% zu deaktivieren.")
            Else
                balloonTip = Translate._T("Die Änderungsbenachrichtigung ist für diesen %slave% aktiviert.")
            End If

            ttNotify.ToolTipTitle = Translate._T("Änderungsbenachrichtigung aktiviert")
        Else
            If Configuration.UserPermission.CanEditSlavePopupNotifyConfig Then
                balloonTip = Translate._T("Klicken Sie auf das Symbol, um die Änderungsbenachrichtigung für diesen %slave% zu aktivieren.")
            Else
                balloonTip = Translate._T("Die Änderungsbenachrichtigung ist für diesen %slave% nicht aktiviert.")
            End If
            ttNotify.ToolTipTitle = Translate._T("Änderungsbenachrichtigung nicht aktiviert")

        End If

        _Location = New Point(picNotifyPopup.Width, picNotifyPopup.Height)
        UtilOld.ShowTooltipAtPosition(picNotifyPopup, ttNotify, _Location, balloonTip, True)
    End Sub

    ''' <summary>
    ''' Editing is also reached by double-clicking the panel or the tower, all raising EditClick;
    ''' picEdit itself is hidden by ShowNotifyIcon without CanEditSlaveConfig.
    ''' </summary>
    Private Sub picEdit_Click(sender As Object, e As EventArgs) Handles picEdit.Click
        ttNotify.Hide(picEdit)

        RaiseEvent EditClick(Me, New EventArgs())
    End Sub

    Private Sub ControlPanel_DoubleClick(sender As [Object], e As EventArgs) Handles Me.DoubleClick

        RaiseEvent EditClick(Me, New EventArgs())
    End Sub

    Private Sub Tower_DoubleClick(sender As [Object], e As EventArgs) Handles Tower.DoubleClick
        RaiseEvent EditClick(Me, New EventArgs())
    End Sub

    Private Sub picEdit_MouseEnter(sender As Object, e As EventArgs) Handles picEdit.MouseEnter
        Dim _Location = New Point(picEdit.Width, picEdit.Height)

        Dim balloonTip As String = Translate._T("Klicken Sie auf das Symbol, um die Konfiguration der Signalsäule zu bearbeiten.")
        ttNotify.ToolTipTitle = Translate._T("%slave% bearbeiten")

        UtilOld.ShowTooltipAtPosition(picEdit, ttNotify, _Location, balloonTip, True)
    End Sub

    Private Sub picEdit_MouseLeave(sender As Object, e As EventArgs) Handles picEdit.MouseLeave
        ttNotify.Hide(picEdit)
    End Sub

    Private Sub picSwitch1_MouseEnter(sender As Object, e As EventArgs) Handles picSwitch1.MouseEnter
        ShowTooltip(picSwitch1)
    End Sub

    Private Sub picSwitch2_MouseEnter(sender As Object, e As EventArgs) Handles picSwitch2.MouseEnter
        ShowTooltip(picSwitch2)
    End Sub

    Private Sub picSwitch3_MouseEnter(sender As Object, e As EventArgs) Handles picSwitch3.MouseEnter
        ShowTooltip(picSwitch3)
    End Sub

    Private Sub picSwitch4_MouseEnter(sender As Object, e As EventArgs) Handles picSwitch4.MouseEnter
        ShowTooltip(picSwitch4)
    End Sub

    ''' <summary>
    ''' Explains only why switching is unavailable; with the permission no tooltip appears.
    ''' </summary>
    Private Sub ShowTooltip(ByVal picSwitch As PictureBox)
        If Not Configuration.UserPermission.CanSwitchSlaveControlManually Then
            Dim _Location = New Point(picSwitch.Width, picSwitch.Height)
            Dim balloonTip As String = Translate._T("Die Funktion 'manuelles Schalten' wurde in den Einstellungen deaktiviert.")
            ttNotify.ToolTipTitle = Translate._T("Manuelles Schalten")
            UtilOld.ShowTooltipAtPosition(picSwitch, ttNotify, _Location, balloonTip, True)
        End If
    End Sub

    Private Sub picSwitch1_MouseLeave(sender As Object, e As EventArgs) Handles picSwitch1.MouseLeave
        ttNotify.Hide(picSwitch1)
    End Sub

    Private Sub picSwitch2_MouseLeave(sender As Object, e As EventArgs) Handles picSwitch2.MouseLeave
        ttNotify.Hide(picSwitch2)
    End Sub

    Private Sub picSwitch3_MouseLeave(sender As Object, e As EventArgs) Handles picSwitch3.MouseLeave
        ttNotify.Hide(picSwitch3)
    End Sub

    Private Sub picSwitch4_MouseLeave(sender As Object, e As EventArgs) Handles picSwitch4.MouseLeave
        ttNotify.Hide(picSwitch4)
    End Sub

    ''' <summary>
    ''' Same guard pattern as picNotify_Click, raising NotifyMailClick only with the mail
    ''' permission.
    ''' </summary>
    Private Sub picNotifyMail_Click(sender As Object, e As EventArgs) Handles picNotifyMail.Click
        If Not Configuration.UserPermission.CanEditSlaveMailNotifyConfig Then Return

        RaiseEvent NotifyMailClick(Me, EventArgs.Empty)
    End Sub

    Private Sub picNotifyMail_MouseEnter(sender As Object, e As EventArgs) Handles picNotifyMail.MouseEnter
        Dim _Location = New Point(picNotifyMail.Width, picNotifyMail.Height)
        Dim balloonTip As String

        If mbNotifyMail Then
            If Configuration.UserPermission.CanEditSlaveMailNotifyConfig Then
                balloonTip = Translate._T("Es wird für mindestens eine Stufe der Zustand übermittelt." & vbCrLf & "Klicken Sie auf das Symbol, um die Zustandsübermittlung zu bearbeiten.")
            Else
                balloonTip = Translate._T("Es wird für mindestens eine Stufe der Zustand übermittelt.")
            End If
            ttNotify.ToolTipTitle = Translate._T("Zustandsübermittlung aktiviert")
        Else
            If Configuration.UserPermission.CanEditSlaveMailNotifyConfig Then
                balloonTip = Translate._T("Für diesen %slave% wird kein Zustand übermittelt." & vbCrLf & "Klicken Sie auf das Symbol, um die Zustandsübermittlung zu bearbeiten.")
            Else
                balloonTip = Translate._T("Für diesen %slave% wird kein Zustand übermittelt.")
            End If
            ttNotify.ToolTipTitle = Translate._T("Zustandsübermittlung nicht aktiviert")
        End If
        UtilOld.ShowTooltipAtPosition(picNotifyMail, ttNotify, _Location, balloonTip, True)
    End Sub

    Private Sub picNotifyMail_MouseLeave(sender As Object, e As EventArgs) Handles picNotifyMail.MouseLeave
        ttNotify.Hide(picNotifyMail)
    End Sub

#End Region

#Region "Gripper Handling"

    ''' <summary>
    ''' Raises the panel above its siblings on every press. A drag starts only with the left button
    ''' and dragging allowed, and in caption modes only from picCaption; in modes without picCaption
    ''' any registered surface starts it.
    ''' </summary>
    Private Sub HandleMouseDown(sender As Object, e As MouseEventArgs)
        Me.BringToFront()

        If Not mbAllowDragMoving Then

        Else
            If e.Button = Windows.Forms.MouseButtons.Left Then
                ' The caption modes (small and big two-level, counter) are absent from the list,
                ' so for them only the sender check can start a drag.
                If mnInternalDisplayMode = SlaveDisplayMode.StandardSmallSizeFourLevels Or mnInternalDisplayMode = SlaveDisplayMode.StandardWithAdditionalTitleSmallSizeTwoLevels Or mnInternalDisplayMode = SlaveDisplayMode.StandardBigSizeSingleLamp Or mnInternalDisplayMode = SlaveDisplayMode.StandardSmallSizeSingleLamp Or mnInternalDisplayMode = SlaveDisplayMode.ErrorSymbolSmallSize Or mnInternalDisplayMode = SlaveDisplayMode.StandardSmallSizeSingleLamp_MouseOver Or sender Is picCaption Then
                    mbMovingControl = True
                    RaiseEvent GripperMouseDown(Me, e)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Forwarded only during a drag; the owner moves the control in response.
    ''' </summary>
    Private Sub HandleMouseMove(sender As Object, e As MouseEventArgs)
        If mbMovingControl Then
            RaiseEvent GripperMouseMove(Me, e)
        End If
    End Sub

    ''' <summary>
    ''' Ending a drag consumes the mouse up. Without a drag, a right-button release asks the owner
    ''' for the context menu.
    ''' </summary>
    Private Sub HandleMouseUp(sender As Object, e As MouseEventArgs)
        If mbMovingControl Then
            RaiseEvent GripperMouseUp(Me, e)
            mbMovingControl = False
        Else
            If e.Button = Windows.Forms.MouseButtons.Right Then
                RaiseEvent ShowContextMenu(Me, EventArgs.Empty)
            Else
                ' do nothing if not moving
            End If
        End If
    End Sub

#End Region

#Region "Hot State"

    ''' <summary>
    ''' Hot state changes swap the caption image; the title color in DrawTitleToGraphics follows on
    ''' the repaint.
    ''' </summary>
    Private Sub Tower_HotStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Tower.HotStateChanged
        SetCaptionImage()
        Me.Invalidate()
    End Sub

    Public Property EnableHotState() As Boolean
        Get
            Return Tower.EnableHotState
        End Get
        Set(ByVal value As Boolean)
            Tower.EnableHotState = value
        End Set
    End Property

#End Region

#Region "Changed From Timer To Button Pressed"

    ''' <summary>
    ''' Runs the deferred remap requested by SetInternalDisplayMode(True). The timer is disabled
    ''' first so it fires once per request; the disposed check stops layout work on a control that
    ''' is gone.
    ''' </summary>
    Private Sub tmrSetDisplayMode_Tick(sender As Object, e As EventArgs) Handles tmrSetDisplayMode.Tick
        If IsDisposed Then Return
        tmrSetDisplayMode.Enabled = False

        SetInternalDisplayMode(False)
    End Sub

    Public Sub ClearHotState()
        Tower.ClearHotState()
    End Sub

#End Region

#Region "Counter Info Panel"

    Public Sub SetPerformanceInfo(ByVal counterInfo As DTO.CounterInfo, ByVal orderInfo As DTO.OrderProperties)
        CounterInfoPanel.SetPerformanceInfo(counterInfo, orderInfo)
    End Sub

    Public Property CounterShowJumpToButton() As Boolean
        Get
            Return CounterInfoPanel.ShowJumpToButton
        End Get
        Set(ByVal value As Boolean)
            CounterInfoPanel.ShowJumpToButton = value
        End Set
    End Property
    ''' <summary>
    ''' Counter panel events are re-raised with this panel as sender; CreateOrder adds this panel's
    ''' SlaveId, while the other two pass on the id supplied by the counter panel.
    ''' </summary>
    Private Sub CounterInfoPanel_CreateOrder() Handles CounterInfoPanel.CreateOrder
        RaiseEvent CreateOrder(Me, SlaveId)
    End Sub

    Private Sub CounterInfoPanel_JumpToOrder(ByVal slaveId As Integer) Handles CounterInfoPanel.JumpToOrder
        RaiseEvent JumpToOrder(Me, slaveId)
    End Sub

    Private Sub CounterInfoPanel_ResetCounter(ByVal slaveId As Integer) Handles CounterInfoPanel.ResetCounter
        RaiseEvent ResetCounter(Me, slaveId)
    End Sub

#End Region

#Region "Switch Tiers"

    Private Sub picSwitch1_Click(sender As Object, e As EventArgs) Handles picSwitch1.Click
        ShowSwitchPopup(1)
    End Sub

    Private Sub picSwitch2_Click(sender As Object, e As EventArgs) Handles picSwitch2.Click
        ShowSwitchPopup(2)
    End Sub

    Private Sub picSwitch3_Click(sender As Object, e As EventArgs) Handles picSwitch3.Click
        ShowSwitchPopup(3)
    End Sub

    Private Sub picSwitch4_Click(sender As Object, e As EventArgs) Handles picSwitch4.Click
        ShowSwitchPopup(4)
    End Sub

    ''' <summary>
    ''' Opens a state popup beside the clicked switch. Its starting state is the pending target if
    ''' one exists, else the tier's actual state; blink is offered only when the tier has a blink
    ''' text. The popup is non-modal and owned by this control.
    ''' </summary>
    Private Sub ShowSwitchPopup(ByVal tierPos As Integer)
        If Not Configuration.UserPermission.CanSwitchSlaveControlManually Then Return

        Dim tierState As SlaveTierState
        Dim tierBlink As Boolean
        Dim controlPopupForm As SlaveControlStatePopupForm
        Dim absLoc As Point
        Dim picSwitch As PictureBox

        If tierPos = 1 Then
            picSwitch = picSwitch1
            tierBlink = Not msState1Blink = ""
            ' The If picks a value of either enum, and CType converts the result by value into
            ' SlaveTierState for the popup.
            tierState = CType(If(Not TargetSwitchStateTier1 = SlaveControlTierState.Unknown, TargetSwitchStateTier1, TierState1), SlaveTierState)
        ElseIf tierPos = 2 Then
            picSwitch = picSwitch2
            tierBlink = Not msState2Blink = ""
            tierState = CType(If(Not TargetSwitchStateTier2 = SlaveControlTierState.Unknown, TargetSwitchStateTier2, TierState2), SlaveTierState)
        ElseIf tierPos = 3 Then
            picSwitch = picSwitch3
            tierBlink = Not msState3Blink = ""
            tierState = CType(If(Not TargetSwitchStateTier3 = SlaveControlTierState.Unknown, TargetSwitchStateTier3, TierState3), SlaveTierState)
        ElseIf tierPos = 4 Then
            picSwitch = picSwitch4
            tierBlink = Not msState4Blink = ""
            tierState = CType(If(Not TargetSwitchStateTier4 = SlaveControlTierState.Unknown, TargetSwitchStateTier4, TierState4), SlaveTierState)
        Else
            Throw New ArgumentException(Translate._NT("Invalid value for tierPos"))
        End If

        ' The popup's top left is the switch's top right corner, in screen coordinates.
        absLoc = Me.PointToScreen(New Point(picSwitch.Left + picSwitch.Width, picSwitch.Top))
        controlPopupForm = New SlaveControlStatePopupForm(tierState, tierBlink)

        ' limit control popup form to visible screen area 
        Dim MainWindowPos As Nullable(Of Rectangle) = UtilOld.GetMainWindowPos()

        ' When the popup would extend below the main window, it moves up so its bottom aligns with
        ' the switch's bottom. Example: popup height 120 and switch bottom 200 in control
        ' coordinates give a top of 80. Without a main window position it stays at the first
        ' location.
        If MainWindowPos.HasValue Then
            If absLoc.Y + controlPopupForm.Height > MainWindowPos.Value.Bottom Then
                absLoc = Me.PointToScreen(New Point(picSwitch.Left + picSwitch.Width, picSwitch.Bottom - controlPopupForm.Height))
            End If
        End If

        controlPopupForm.Location = absLoc
        ' Tag carries the tier number to SlaveControlStatePopupForm_SelectedStateChanged.
        controlPopupForm.Tag = tierPos
        controlPopupForm.StartPosition = FormStartPosition.Manual
        controlPopupForm.ShowInTaskbar = False
        ' A fresh popup and handler are created on each click.
        AddHandler controlPopupForm.SelectedStateChanged, AddressOf SlaveControlStatePopupForm_SelectedStateChanged

        controlPopupForm.Show(Me)
    End Sub

    ''' <summary>
    ''' Reads the tier back from the popup's Tag, closes the popup when configured to, and raises
    ''' SwitchSlaveControlTier with SlaveId, tier and chosen state. It does not set
    ''' TargetSwitchStateTierN itself.
    ''' </summary>
    Public Sub SlaveControlStatePopupForm_SelectedStateChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim tierPicSwitch As SlaveControlStatePopupForm = DirectCast(sender, SlaveControlStatePopupForm)
        Dim controlTier As Integer = CInt(tierPicSwitch.Tag)

        If Configuration.GetControlPopupAutoClose Then
            tierPicSwitch.Close()
        End If

        RaiseEvent SwitchSlaveControlTier(Me, New SwitchSlaveControlTierEventArgs(SlaveId, controlTier, tierPicSwitch.SelectedState))
    End Sub

    ''' <summary>
    ''' Flicker phase for switch images, flipped on each tick of the pending-command timer.
    ''' </summary>
    Private mbSwitchFlickerStateOn As Boolean = True
    ''' <summary>
    ''' Images are computed with the current phase, then the phase flips, so consecutive ticks
    ''' alternate blink and steady images for flickering tiers; other tiers get the same image on
    ''' every tick.
    ''' </summary>
    Private Sub tmrPendingSwitchCommand_Tick(sender As Object, e As EventArgs) Handles tmrPendingSwitchCommand.Tick
        ' Set new switch layout
        picSwitch1.Image = GetSwitchImage(1)
        picSwitch2.Image = GetSwitchImage(2)
        picSwitch3.Image = GetSwitchImage(3)
        picSwitch4.Image = GetSwitchImage(4)

        mbSwitchFlickerStateOn = Not mbSwitchFlickerStateOn
    End Sub

#End Region

#Region "Tower Hover"

    ''' <summary>
    ''' Hover remaps the error symbol view to its mouse-over variant; in that case the panel is
    ''' brought to the front so neighboring panels do not cover it.
    ''' </summary>
    Private Sub ControlPanel_MouseEnter(sender As Object, e As EventArgs) Handles MyClass.MouseEnter
        mbMouseOnControl = True
        SetInternalDisplayMode(False)

        If mnInternalDisplayMode = SlaveDisplayMode.StandardSmallSizeSingleLamp_MouseOver Then
            Me.BringToFront()
        End If

    End Sub

    ''' <summary>
    ''' Restores the non-hover mode through the same synchronous remap.
    ''' </summary>
    Private Sub ControlPanel_MouseLeave(sender As Object, e As EventArgs) Handles MyClass.MouseLeave
        mbMouseOnControl = False
        SetInternalDisplayMode(False)
    End Sub

#End Region

#Region "Text Drawing"

    Private mShiftInfoDisplayText As String = ""
    ''' <summary>
    ''' Setting the text repaints; blank or whitespace text suppresses the box.
    ''' </summary>
    Public Property ShiftInfoDisplayText() As String
        Get
            Return mShiftInfoDisplayText
        End Get
        Set(value As String)
            mShiftInfoDisplayText = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Draws the shift info text in a gray-bordered box below the tier rows. It returns early for
    ''' blank text and for requested modes without tier rows; the box comes from fixed offsets for
    ''' big or normal view, with its width ending before the edit icon.
    ''' </summary>
    Private Sub SetShiftInfoDisplayTextBoxLayout(gr As Graphics)
        If String.IsNullOrWhiteSpace(ShiftInfoDisplayText) Then Exit Sub
        If DisplayMode = SlaveDisplayMode.StandardSmallSizeFourLevels _
        Or DisplayMode = SlaveDisplayMode.StandardWithAdditionalTitleSmallSizeTwoLevels _
        Or DisplayMode = SlaveDisplayMode.StandardBigSizeSingleLamp _
        Or DisplayMode = SlaveDisplayMode.StandardSmallSizeSingleLamp _
        Or DisplayMode = SlaveDisplayMode.ErrorSymbolSmallSize Then
            Exit Sub
        End If
        If DisplayMode = SlaveDisplayMode.StandardSmallSizeSingleLamp_MouseOver Then Exit Sub

        Dim recShiftInfo As Rectangle
        Dim fontShiftInfo As Font
        Dim nDisplayTextFontSize As Integer = CInt(IIf(mnInternalDisplayMode = SlaveDisplayMode.StandardBigSizeTwoLevels, STATE_FONT_SIZE_LARGE, STATE_FONT_SIZE_SMALL))
        fontShiftInfo = New Font(Me.Font.FontFamily, nDisplayTextFontSize, FontStyle.Regular)
        ' Both rectangles are built from base offsets and picEdit's left edge; only the one
        ' matching the requested mode is used.
        Dim recShiftInfoBig As Rectangle = New Rectangle(mBigViewLeftOffset, mBigViewShiftInfoTextTopOffset + 4, picEdit.Left - mBigViewLeftOffset - 4 * mShiftInfoTextPadding, Me.ClientRectangle.Height - mBigViewShiftInfoTextTopOffset - mShiftInfoTextPadding - 8)
        Dim recShiftInfoNormal As Rectangle = New Rectangle(mNormalViewLeftOffset, mNormalViewShiftInfoTextTopOffset - 2, picEdit.Left - mNormalViewLeftOffset - 4 * mShiftInfoTextPadding, Me.ClientRectangle.Height - mNormalViewShiftInfoTextTopOffset - mShiftInfoTextPadding - 2)

        If DisplayMode = SlaveDisplayMode.StandardBigSizeTwoLevels Then
            recShiftInfo = recShiftInfoBig
        End If

        If DisplayMode = SlaveDisplayMode.CounterSmallSize Then
            recShiftInfo = recShiftInfoNormal
        End If

        If DisplayMode = SlaveDisplayMode.StandardSmallSizeTwoLevels Then
            recShiftInfo = recShiftInfoNormal
        End If

        ' Location stays in base pixels while the size is scaled through UtilOld.DpiXY with the
        ' main form's DPI.
        recShiftInfo = New Rectangle(New System.Drawing.Point(recShiftInfo.Location), UtilOld.DpiXY(MainModule.gfMain, recShiftInfo.Size))

        ' The helper fits the text to the box and returns the string and format flags to draw
        ' with.
        Dim s As GARNELIA.WIN.Helper.ShiftNameDisplayFormatResult = GARNELIA.WIN.Helper.GraphicsHelper.FormatShiftDisplayNameForRectangle(ShiftInfoDisplayText, gr, recShiftInfo, fontShiftInfo)
        TextRenderer.DrawText(gr, s.DisplayString, fontShiftInfo, recShiftInfo, SystemColors.GrayText, s.FormatFlags Or TextFormatFlags.Default)
        ' The border extends one pixel above and below the text box.
        gr.DrawRectangle(New System.Drawing.Pen(SystemColors.GrayText, 1), New System.Drawing.Rectangle((recShiftInfo.X), (recShiftInfo.Y - 1), (recShiftInfo.Width), (recShiftInfo.Height + 2)))

    End Sub
#End Region

End Class
