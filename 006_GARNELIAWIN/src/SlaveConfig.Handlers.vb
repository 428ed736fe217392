' Runs the slave configuration control: it translates captions, scales combo item heights for DPI,
' and keeps each channel's state, colour, productive and blink combos consistent with each other.
' Picking a state pushes that state's default colour and productive choice into the sibling
' combos, and colour changes and most state changes end in SetTowerState, which copies the four
' levels onto the TowerOn preview. Every productive combo's SelectedIndexChanged re-checks whether
' chkShowProductive may be used. Toggling that box shows or hides all productive controls, resizes
' the control and raises ShowProductiveChanged so the host can follow. SelectState,
' SelectProductive and SelectColor are the shared lookups, and each falls back to a fixed index
' when nothing matches.
Imports GARNELIA.WIN.DTO

Partial Public Class SlaveConfig
	Inherits System.Windows.Forms.UserControl

#Region "Private constants"
	Private mViewId As Integer = 0
	''' <summary>
	''' The name templates are translated once per instance, when the field initialisers run, and
	''' each keeps a %1 placeholder in its text.
	''' </summary>
	Private ReadOnly mSlaveDefaultName As String = Translate._T("%slave% %1")
	Private ReadOnly mPerformanceSlaveDefaultName As String = Translate._T("%performanceslave% %1")
	Private ReadOnly mSlaveControlDefaultName As String = Translate._T("%slavecontrol% %1")
#End Region

#Region "Private variables"
	Private mSetupMode As Boolean = False
	Private mProductivenessModule As Boolean = False
	Private mCounterSlave As Boolean = False
	''' <summary>
	''' Nullable, so an id that has not been set (Nothing) stays distinct from any real id,
	''' including 0.
	''' </summary>
	Private mSlaveId? As Integer = Nothing
#End Region

#Region "New"
	Public Sub New()

		InitializeComponent()

		' Captions are translated right after InitializeComponent, because the designer-created
		' controls must exist before their Text can be read.
		TranslateControls()

		' Add any initialization after the InitializeComponent() call.
		ShowDesignTab = False
		SetDisplayModeComboState(SlaveDisplayMode.StandardSmallSizeTwoLevels)
	End Sub

	Private Sub TranslateControls()
		' Client settings are only fetched when gService exists. Otherwise cs stays Nothing, and
		' the two state labels below show translated fallback text instead of configured text.
		Dim cs As ClientSetting = Nothing
		If gService IsNot Nothing Then
			cs = gService.GetClientSetting(True)
		End If

		With lblChannel1_1
			Translate.TranslateProperty(.Text)
		End With
		With lblChannel2_1
			Translate.TranslateProperty(.Text)
		End With
		With lblChannel3_1
			Translate.TranslateProperty(.Text)
		End With
		With lblChannel4_1
			Translate.TranslateProperty(.Text)
		End With
		With lblChannel1_2
			Translate.TranslateProperty(.Text)
		End With
		With lblChannel2_2
			Translate.TranslateProperty(.Text)
		End With
		With lblChannel3_2
			Translate.TranslateProperty(.Text)
		End With
		With lblChannel4_2
			Translate.TranslateProperty(.Text)
		End With
		With lblProductive
			Translate.TranslateProperty(.Text)
		End With
		With lblProductiveBlink
			Translate.TranslateProperty(.Text)
		End With
		With chkShowProductive
			Translate.TranslateProperty(.Text)
		End With
		With lblDisplaySize
			Translate.TranslateProperty(.Text)
		End With
		With lblSlavesOff
			Translate.TranslateProperty(.Text)
			' This assignment replaces whatever TranslateProperty produced. The client setting's
			' configured off text wins, and the translated fallback is used only when there are no
			' settings.
			lblSlavesOff.Text = If(cs IsNot Nothing, cs.SlaveStateOffText, Translate.TranslateString("Aus"))
		End With
		With lblConnectionError
			Translate.TranslateProperty(.Text)
			' Same precedence as the off label: the configured connection-error text wins over the
			' translated fallback.
			lblConnectionError.Text = If(cs IsNot Nothing, cs.SlaveStateConnectionErrorText, Translate.TranslateString("Verbindungsfehler"))
		End With
		With lblName
			Translate.TranslateProperty(.Text)
		End With
		With lblMacIdLabel
			Translate.TranslateProperty(.Text)
		End With
		With lblChannelDesc1
			Translate.TranslateProperty(.Text)
		End With
		With lblChannelDesc2
			Translate.TranslateProperty(.Text)
		End With
		With lblChannelBlink
			Translate.TranslateProperty(.Text)
		End With
		With lblChannelColor
			Translate.TranslateProperty(.Text)
		End With

		With tabSolid
			Translate.TranslateProperty(.Text)
		End With
		With tabBlink
			Translate.TranslateProperty(.Text)
		End With
		With tabDesign
			Translate.TranslateProperty(.Text)
		End With
		With lblDesignTitle
			Translate.TranslateProperty(.Text)
		End With
	End Sub
#End Region

	''' <summary>
	''' Shows the blink-detection help tooltip next to the cursor. The title is set before the call
	''' so that it appears with the text.
	''' </summary>
	Private Sub picBlinkInfo_MouseEnter(sender As Object, e As EventArgs) Handles picBlinkInfo.MouseEnter
		Dim sText As String = Translate._T("Steuert Ihre Maschine die Signalsäule mit einem Blinksignal an, so können Sie hier die automatische Blinkerkennung aktivieren." & vbNewLine &
								"Weitere Informationen finden Sie im Handbuch.")
		' The cursor is mapped into tabBlink's client coordinates and then shifted by the
		' picture's Left and Top. Example: with the cursor at (120, 50) in the tab and the picture
		' at (100, 40), the tooltip point is (20, 10) relative to picBlinkInfo.
		Dim p As Point = tabBlink.PointToClient(Cursor.Position)
		p.X -= picBlinkInfo.Left
		p.Y -= picBlinkInfo.Top
		ttBlinkInfo.ToolTipIcon = ToolTipIcon.Info
		ttBlinkInfo.ToolTipTitle = Translate._T("Blinkerkennung aktivieren")
		UtilOld.ShowTooltipAtPosition(picBlinkInfo, ttBlinkInfo, p, sText, True)
	End Sub

	Private Sub picBlinkInfo_MouseLeave(sender As Object, e As EventArgs) Handles picBlinkInfo.MouseLeave
		ttBlinkInfo.Hide(picBlinkInfo)
	End Sub

	''' <summary>
	''' Checking the box only re-enables the channel's two blink combos. Unchecking resets both
	''' through the lookup helpers before disabling them, so a channel without blink keeps no
	''' leftover blink choice.
	''' </summary>
	Private Sub chkChannelBlink1_CheckedChanged(sender As Object, e As EventArgs) Handles chkChannelBlink1.CheckedChanged
		If chkChannelBlink1.Checked Then
			cboSlaveBlink1.Enabled = True
			cboStateProductiveBlink1.Enabled = True
			Return
		End If
		' The order matters: changing cboSlaveBlink1 raises its TextChanged handler, which can
		' re-enable cboStateProductiveBlink1. The Enabled = False lines must therefore come after
		' both resets.
		SelectState(cboSlaveBlink1, "", True)
		SelectProductive(cboStateProductiveBlink1, "", True)
		cboSlaveBlink1.Enabled = False
		cboStateProductiveBlink1.Enabled = False
	End Sub

	Private Sub chkChannelBlink2_CheckedChanged(sender As Object, e As EventArgs) Handles chkChannelBlink2.CheckedChanged
		If chkChannelBlink2.Checked Then
			cboSlaveBlink2.Enabled = True
			cboStateProductiveBlink2.Enabled = True
			Return
		End If
		SelectState(cboSlaveBlink2, "", True)
		SelectProductive(cboStateProductiveBlink2, "", True)
		cboSlaveBlink2.Enabled = False
		cboStateProductiveBlink2.Enabled = False
	End Sub

	Private Sub chkChannelBlink3_CheckedChanged(sender As Object, e As EventArgs) Handles chkChannelBlink3.CheckedChanged
		If chkChannelBlink3.Checked Then
			cboSlaveBlink3.Enabled = True
			cboStateProductiveBlink3.Enabled = True
			Return
		End If
		SelectState(cboSlaveBlink3, "", True)
		' Here the state combo is disabled between the two resets. The productive combo is still
		' disabled last, so a re-enable from the TextChanged handler is still overridden.
		cboSlaveBlink3.Enabled = False
		SelectProductive(cboStateProductiveBlink3, "", True)
		cboStateProductiveBlink3.Enabled = False
	End Sub

	Private Sub chkChannelBlink4_CheckedChanged(sender As Object, e As EventArgs) Handles chkChannelBlink4.CheckedChanged
		If chkChannelBlink4.Checked Then
			cboSlaveBlink4.Enabled = True
			cboStateProductiveBlink4.Enabled = True
			Return
		End If
		SelectState(cboSlaveBlink4, "", True)
		SelectProductive(cboStateProductiveBlink4, "", True)
		cboSlaveBlink4.Enabled = False
		cboStateProductiveBlink4.Enabled = False
	End Sub

	''' <summary>
	''' Designer item heights are rescaled through UtilOld.DpiY once the control loads, so that
	''' owner-drawn combo rows keep their proportions on high-DPI screens.
	''' </summary>
	Private Sub SlaveConfig_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		cboSlaveColor1.ItemHeight = UtilOld.DpiY(Me, cboSlaveColor1.ItemHeight)
		cboSlaveColor2.ItemHeight = UtilOld.DpiY(Me, cboSlaveColor2.ItemHeight)
		cboSlaveColor3.ItemHeight = UtilOld.DpiY(Me, cboSlaveColor3.ItemHeight)
		cboSlaveColor4.ItemHeight = UtilOld.DpiY(Me, cboSlaveColor4.ItemHeight)

		cboSlaveBlink1.ItemHeight = UtilOld.DpiY(Me, cboSlaveBlink1.ItemHeight)
		cboSlaveBlink2.ItemHeight = UtilOld.DpiY(Me, cboSlaveBlink2.ItemHeight)
		cboSlaveBlink3.ItemHeight = UtilOld.DpiY(Me, cboSlaveBlink3.ItemHeight)
		cboSlaveBlink4.ItemHeight = UtilOld.DpiY(Me, cboSlaveBlink4.ItemHeight)

		cboStateProductive1.ItemHeight = UtilOld.DpiY(Me, cboStateProductive1.ItemHeight)
		cboStateProductive2.ItemHeight = UtilOld.DpiY(Me, cboStateProductive2.ItemHeight)
		cboStateProductive3.ItemHeight = UtilOld.DpiY(Me, cboStateProductive3.ItemHeight)
		cboStateProductive4.ItemHeight = UtilOld.DpiY(Me, cboStateProductive4.ItemHeight)

		cboStateProductiveBlink1.ItemHeight = UtilOld.DpiY(Me, cboStateProductiveBlink1.ItemHeight)
		cboStateProductiveBlink2.ItemHeight = UtilOld.DpiY(Me, cboStateProductiveBlink2.ItemHeight)
		cboStateProductiveBlink3.ItemHeight = UtilOld.DpiY(Me, cboStateProductiveBlink3.ItemHeight)
		cboStateProductiveBlink4.ItemHeight = UtilOld.DpiY(Me, cboStateProductiveBlink4.ItemHeight)

		cboSlaveState1.ItemHeight = UtilOld.DpiY(Me,cboSlaveState1.ItemHeight)
		cboSlaveState2.ItemHeight = UtilOld.DpiY(Me,cboSlaveState2.ItemHeight)
		cboSlaveState3.ItemHeight = UtilOld.DpiY(Me,cboSlaveState3.ItemHeight)
		cboSlaveState4.ItemHeight = UtilOld.DpiY(Me,cboSlaveState4.ItemHeight)
		cboSlavesOffStateProductive.ItemHeight = UtilOld.DpiY(Me,cboSlavesOffStateProductive.ItemHeight)
		cboSlavesConnectionErrorProductive.ItemHeight = UtilOld.DpiY(Me,cboSlavesConnectionErrorProductive.ItemHeight)


		' The tower preview is scaled in both directions and then aligned with the top of the
		' fourth colour combo.
		TowerOn.Width = UtilOld.DpiX(Me, TowerOn.Width)
		TowerOn.Height = UtilOld.DpiY(Me, TowerOn.Height)
		TowerOn.Top = cboSlaveColor4.Top
	End Sub

	''' <summary>
	''' Stretches the tab control over the whole client width and down to the bottom edge, keeping
	''' its current Top. This also runs after SetProductiveVisibility assigns Size.
	''' </summary>
	Private Sub SlaveConfig_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
		'Set tab height
		tabSlaveConfig.Height = ClientRectangle.Height - tabSlaveConfig.Top

		'Set tab width
		tabSlaveConfig.Width = ClientRectangle.Width
	End Sub

	''' <summary>
	''' Only real StateComboEntry selections are acted on, so text that does not come from an entry
	''' leaves the productive combo untouched.
	''' </summary>
	Private Sub cboSlaveBlink1_TextChanged(sender As Object, e As EventArgs) Handles cboSlaveBlink1.TextChanged
		If TypeOf cboSlaveBlink1.SelectedItem Is StateComboEntry Then
			Dim oState As StateComboEntry = CType(cboSlaveBlink1.SelectedItem, StateComboEntry)

			' For InternalState 3 or 4 the productive combo is only disabled, and its current
			' selection is kept. Any other state selects its DefProductive and enables the combo.
			' Blink combos 2 to 4 below follow the same rule for their own channel.
			If oState.InternalState = 3 Or oState.InternalState = 4 Then
				cboStateProductiveBlink1.Enabled = False
			Else
				SelectProductive(cboStateProductiveBlink1, oState.DefProductive, True)
				cboStateProductiveBlink1.Enabled = True
			End If
		End If
	End Sub

	Private Sub cboSlaveBlink2_TextChanged(sender As Object, e As EventArgs) Handles cboSlaveBlink2.TextChanged
		If TypeOf cboSlaveBlink2.SelectedItem Is StateComboEntry Then
			Dim oState As StateComboEntry = CType(cboSlaveBlink2.SelectedItem, StateComboEntry)

			If oState.InternalState = 3 Or oState.InternalState = 4 Then
				cboStateProductiveBlink2.Enabled = False
			Else
				SelectProductive(cboStateProductiveBlink2, oState.DefProductive, True)
				cboStateProductiveBlink2.Enabled = True
			End If
		End If
	End Sub

	Private Sub cboSlaveBlink3_TextChanged(sender As Object, e As EventArgs) Handles cboSlaveBlink3.TextChanged
		If TypeOf cboSlaveBlink3.SelectedItem Is StateComboEntry Then
			Dim oState As StateComboEntry = CType(cboSlaveBlink3.SelectedItem, StateComboEntry)

			If oState.InternalState = 3 Or oState.InternalState = 4 Then
				cboStateProductiveBlink3.Enabled = False
			Else
				SelectProductive(cboStateProductiveBlink3, oState.DefProductive, True)
				cboStateProductiveBlink3.Enabled = True
			End If
		End If
	End Sub

	Private Sub cboSlaveBlink4_TextChanged(sender As Object, e As EventArgs) Handles cboSlaveBlink4.TextChanged
		If TypeOf cboSlaveBlink4.SelectedItem Is StateComboEntry Then
			Dim oState As StateComboEntry = CType(cboSlaveBlink4.SelectedItem, StateComboEntry)

			If oState.InternalState = 3 Or oState.InternalState = 4 Then
				cboStateProductiveBlink4.Enabled = False
			Else
				SelectProductive(cboStateProductiveBlink4, oState.DefProductive, True)
				cboStateProductiveBlink4.Enabled = True
			End If
		End If
	End Sub

	''' <summary>
	''' The checkbox state is passed straight through, so one method handles all showing, hiding and
	''' resizing.
	''' </summary>
	Private Sub chkShowProductive_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowProductive.CheckedChanged
		SetProductiveVisibility(chkShowProductive.Checked)
	End Sub

	''' <summary>
	''' Shows or hides every productive combo and the labels that belong to them, then resizes the
	''' control to match the wider or narrower layout.
	''' </summary>
	Private Sub SetProductiveVisibility(bVisible As Boolean)
		cboStateProductive1.Visible = bVisible
		cboStateProductive2.Visible = bVisible
		cboStateProductive3.Visible = bVisible
		cboStateProductive4.Visible = bVisible

		cboStateProductiveBlink1.Visible = bVisible
		cboStateProductiveBlink2.Visible = bVisible
		cboStateProductiveBlink3.Visible = bVisible
		cboStateProductiveBlink4.Visible = bVisible

		cboSlavesOffStateProductive.Visible = bVisible
		cboSlavesConnectionErrorProductive.Visible = bVisible

		lblProductive.Visible = bVisible
		lblProductiveBlink.Visible = bVisible

		lblSlavesOff.Visible = bVisible
		lblConnectionError.Visible = bVisible

		' Every child of both tabs is pinned to the top and left first. The Size assignment below
		' triggers Resize and changes the tab size, and right- or bottom-anchored controls would
		' otherwise shift.
		For Each oControl As Control In tabSolid.Controls
			oControl.Anchor = AnchorStyles.Top Or AnchorStyles.Left
		Next

		For Each oControl As Control In tabBlink.Controls
			oControl.Anchor = AnchorStyles.Top Or AnchorStyles.Left
		Next

		Dim pwidth As Integer
		Dim PHeight As Integer

		' Width is measured from the rightmost visible column plus a 16-pixel margin. Example: if
		' cboStateProductiveBlink1.Right is 400, the width becomes 416. Height runs to the lowest
		' visible combo, plus 32 when the productive controls are shown or 16 when they are
		' hidden.
		If bVisible Then
			pwidth = cboStateProductiveBlink1.Right + 16
			PHeight = tabSlaveConfig.Top + cboSlavesConnectionErrorProductive.Bottom + 32
		Else
			pwidth = cboSlaveBlink1.Right + 16
			PHeight = tabSlaveConfig.Top + cboSlavesOffStateProductive.Bottom + 16
		End If
		Size = New Size(pwidth, PHeight)

		' Passes the new right and bottom edges in the parent's coordinates, so the host can move
		' or resize around the control.
		RaiseEvent ShowProductiveChanged(Right, Bottom)
	End Sub

	''' <summary>
	''' Returns True only while no productive combo holds a value other than its first entry (index
	''' 0) or no selection (-1). The connection-error combo also accepts index 3. Example:
	''' cboStateProductive2 at index 2 returns False, which disables the checkbox so the productive
	''' controls cannot be hidden while they hold a non-default value.
	''' </summary>
	Private Function IsShowProductiveEnabled() As Boolean

		' The connection-error combo is the only one where index 3 also counts as acceptable.
		If Not cboSlavesConnectionErrorProductive.SelectedIndex = -1 AndAlso
				Not cboSlavesConnectionErrorProductive.SelectedIndex = 0 AndAlso
				Not cboSlavesConnectionErrorProductive.SelectedIndex = 3 Then
			Return False
		End If
		If Not cboSlavesOffStateProductive.SelectedIndex = -1 AndAlso Not cboSlavesOffStateProductive.SelectedIndex = 0 Then
			Return False
		End If
		If Not cboStateProductive1.SelectedIndex = -1 AndAlso Not cboStateProductive1.SelectedIndex = 0 Then
			Return False
		End If
		If Not cboStateProductive2.SelectedIndex = -1 AndAlso Not cboStateProductive2.SelectedIndex = 0 Then
			Return False
		End If

		If Not cboStateProductive3.SelectedIndex = -1 AndAlso Not cboStateProductive3.SelectedIndex = 0 Then
			Return False
		End If

		If Not cboStateProductive4.SelectedIndex = -1 AndAlso Not cboStateProductive4.SelectedIndex = 0 Then
			Return False
		End If

		If Not cboStateProductiveBlink1.SelectedIndex = -1 AndAlso Not cboStateProductiveBlink1.SelectedIndex = 0 Then
			Return False
		End If
		If Not cboStateProductiveBlink2.SelectedIndex = -1 AndAlso Not cboStateProductiveBlink2.SelectedIndex = 0 Then
			Return False
		End If
		If Not cboStateProductiveBlink3.SelectedIndex = -1 AndAlso Not cboStateProductiveBlink3.SelectedIndex = 0 Then
			Return False
		End If
		If Not cboStateProductiveBlink4.SelectedIndex = -1 AndAlso Not cboStateProductiveBlink4.SelectedIndex = 0 Then
			Return False
		End If
		Return True
	End Function

	''' <summary>
	''' Called from the SelectedIndexChanged handler of each productive combo, so the checkbox's
	''' Enabled state follows every selection change.
	''' </summary>
	Private Sub SetShowProductiveEnable()
		chkShowProductive.Enabled = IsShowProductiveEnabled()
	End Sub

	Private Sub cboSlavesConnectionErrorProductive_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSlavesConnectionErrorProductive.SelectedIndexChanged
		SetShowProductiveEnable()
	End Sub

	Private Sub cboSlavesOffStateProductive_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSlavesOffStateProductive.SelectedIndexChanged
		SetShowProductiveEnable()
	End Sub

	Private Sub cboStateProductive1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboStateProductive1.SelectedIndexChanged
		SetShowProductiveEnable()
	End Sub

	Private Sub cboStateProductive2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboStateProductive2.SelectedIndexChanged
		SetShowProductiveEnable()
	End Sub

	Private Sub cboStateProductive3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboStateProductive3.SelectedIndexChanged
		SetShowProductiveEnable()
	End Sub

	Private Sub cboStateProductive4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboStateProductive4.SelectedIndexChanged
		SetShowProductiveEnable()
	End Sub

	Private Sub cboStateProductiveBlink1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboStateProductiveBlink1.SelectedIndexChanged
		SetShowProductiveEnable()
	End Sub

	Private Sub cboStateProductiveBlink2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboStateProductiveBlink2.SelectedIndexChanged
		SetShowProductiveEnable()
	End Sub

	Private Sub cboStateProductiveBlink3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboStateProductiveBlink3.SelectedIndexChanged
		SetShowProductiveEnable()
	End Sub

	Private Sub cboStateProductiveBlink4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboStateProductiveBlink4.SelectedIndexChanged
		SetShowProductiveEnable()
	End Sub

	''' <summary>
	''' The productive checkbox does not apply to the design and shift-assignment tabs, so it is
	''' hidden while either of them is selected.
	''' </summary>
	Private Sub tabSlaveConfig_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabSlaveConfig.SelectedIndexChanged
		Dim oTabControl As TabControl = DirectCast(sender, TabControl)
		chkShowProductive.Visible = oTabControl.SelectedTab IsNot tabDesign AndAlso
									oTabControl.SelectedTab IsNot tabShiftAssignment
	End Sub

	''' <summary>
	''' Each design option button maps to one display mode. The same call in the constructor sets
	''' the initial mode.
	''' </summary>
	Private Sub optDesignStandard_CheckedChanged(sender As Object, e As EventArgs) Handles optDesignStandard.CheckedChanged
		Me.SetDisplayModeComboState(SlaveDisplayMode.StandardSmallSizeTwoLevels)
	End Sub

	Private Sub optDesignTower_CheckedChanged(sender As Object, e As EventArgs) Handles optDesignTower.CheckedChanged
		Me.SetDisplayModeComboState(SlaveDisplayMode.StandardSmallSizeFourLevels)
	End Sub

	Private Sub optDesignSingleLamp_CheckedChanged(sender As Object, e As EventArgs) Handles optDesignSingleLamp.CheckedChanged
		Me.SetDisplayModeComboState(SlaveDisplayMode.StandardSmallSizeSingleLamp)
	End Sub

	Private Sub optDesignCounter_CheckedChanged(sender As Object, e As EventArgs) Handles optDesignCounter.CheckedChanged
		Me.SetDisplayModeComboState(SlaveDisplayMode.CounterSmallSize)
	End Sub

	''' <summary>
	''' IsCounterTier is checked first. A counter tier locks the productive combo and selects the
	''' entry whose Id equals "4" (the integer 4 is passed as text), or index 0 if there is none.
	''' </summary>
	Private Sub cboSlaveColor2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSlaveColor2.SelectedIndexChanged
		Dim bCounterTier As Boolean = IsCounterTier(2)
		' Colour index 1 and state index 1 go together: picking colour index 1 forces state index
		' 1, and cboSlaveState2_TextChanged does the reverse.
		If cboSlaveColor2.SelectedIndex = 1 Then cboSlaveState2.SelectedIndex = 1
		cboStateProductive2.Enabled = Not bCounterTier
		If bCounterTier Then SelectProductive(cboStateProductive2, 4, False)
		SetTowerState()
	End Sub

	Private Sub cboSlaveColor1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSlaveColor1.SelectedIndexChanged
		Dim bCounterTier As Boolean = IsCounterTier(1)
		If cboSlaveColor1.SelectedIndex = 1 Then cboSlaveState1.SelectedIndex = 1
		cboStateProductive1.Enabled = Not bCounterTier
		If bCounterTier Then SelectProductive(cboStateProductive1, 4, False)
		SetTowerState()
	End Sub

	''' <summary>
	''' State index 1 forces colour index 1 and the first productive entry. Any other
	''' StateComboEntry applies its default colour and productive choice, and the tower preview is
	''' refreshed. The handlers for states 2 to 4 below repeat this for their own level.
	''' </summary>
	Private Sub cboSlaveState1_TextChanged(sender As Object, e As EventArgs) Handles cboSlaveState1.TextChanged
		If cboSlaveState1.SelectedIndex = 1 Then
			cboSlaveColor1.SelectedIndex = 1
			cboStateProductive1.SelectedIndex = 0
		Else
			' Text that does not match an entry skips the default lookups, but the tower preview
			' is still refreshed.
			If TypeOf (cboSlaveState1.SelectedItem) Is StateComboEntry Then
				Dim oState As StateComboEntry = CType(cboSlaveState1.SelectedItem, StateComboEntry)
				SelectColor(cboSlaveColor1, oState.DefColor)
				SelectProductive(cboStateProductive1, oState.DefProductive, False)
			End If
			SetTowerState()
		End If
	End Sub

	Private Sub cboSlaveState2_TextChanged(sender As Object, e As EventArgs) Handles cboSlaveState2.TextChanged
		If cboSlaveState2.SelectedIndex = 1 Then
			cboSlaveColor2.SelectedIndex = 1
			cboStateProductive2.SelectedIndex = 0
		Else
			If TypeOf (cboSlaveState2.SelectedItem) Is StateComboEntry Then
				Dim oState As StateComboEntry = CType(cboSlaveState2.SelectedItem, StateComboEntry)
				SelectColor(cboSlaveColor2, oState.DefColor)
				SelectProductive(cboStateProductive2, oState.DefProductive, False)
			End If
			SetTowerState()
		End If
	End Sub

	Private Sub cboSlaveState3_TextChanged(sender As Object, e As EventArgs) Handles cboSlaveState3.TextChanged
		If cboSlaveState3.SelectedIndex = 1 Then
			cboSlaveColor3.SelectedIndex = 1
			cboStateProductive3.SelectedIndex = 0
		Else
			If TypeOf (cboSlaveState3.SelectedItem) Is StateComboEntry Then
				Dim oState As StateComboEntry = CType(cboSlaveState3.SelectedItem, StateComboEntry)
				SelectColor(cboSlaveColor3, oState.DefColor)
				SelectProductive(cboStateProductive3, oState.DefProductive, False)
			End If
			SetTowerState()
		End If
	End Sub

	Private Sub cboSlaveState4_TextChanged(sender As Object, e As EventArgs) Handles cboSlaveState4.TextChanged
		If cboSlaveState4.SelectedIndex = 1 Then
			cboSlaveColor4.SelectedIndex = 1
			cboStateProductive4.SelectedIndex = 0
		Else
			If TypeOf (cboSlaveState4.SelectedItem) Is StateComboEntry Then
				Dim oState As StateComboEntry = CType(cboSlaveState4.SelectedItem, StateComboEntry)
				SelectColor(cboSlaveColor4, oState.DefColor)
				SelectProductive(cboStateProductive4, oState.DefProductive, False)
			End If
			SetTowerState()
		End If
	End Sub

	''' <summary>
	''' Finds the first StateComboEntry whose Name equals sState, ignoring case through ToUpper. If
	''' none matches, the fallback index depends on the combo kind: 0 for blink combos and 1 for
	''' solid state combos.
	''' </summary>
	Private Sub SelectState(cbo As ComboBox, sState As String, bBlink As Boolean)
		For I As Integer = 0 To cbo.Items.Count - 1
			If TypeOf (cbo.Items(I)) Is StateComboEntry Then
				Dim oState As StateComboEntry = CType(cbo.Items(I), StateComboEntry)
				If oState.Name.ToUpper = sState.ToUpper Then
					cbo.SelectedIndex = I
					Exit Sub
				End If
			End If
		Next

		If bBlink Then
			cbo.SelectedIndex = 0
		Else
			cbo.SelectedIndex = 1
		End If
	End Sub

	''' <summary>
	''' Matches on ProductiveComboEntry.Id and always falls back to index 0. Callers may pass an
	''' integer, which reaches this method as text.
	''' </summary>
	Private Sub SelectProductive(cbo As ComboBox, nStateProductive As String, bBlink As Boolean)
		For I As Integer = 0 To cbo.Items.Count - 1
			If TypeOf (cbo.Items(I)) Is ProductiveComboEntry Then
				Dim oState As ProductiveComboEntry = CType(cbo.Items(I), ProductiveComboEntry)
				If (oState.Id = nStateProductive) Then
					cbo.SelectedIndex = I
					Exit Sub
				End If
			End If
		Next

		cbo.SelectedIndex = 0
	End Sub

	''' <summary>
	''' Matches colour entries by RGB text, ignoring case. With no match it selects index 1, the
	''' same index that the state handlers pair with state index 1.
	''' </summary>
	Private Sub SelectColor(cbo As ComboBox, sColor As String)
		For I As Integer = 0 To cbo.Items.Count - 1
			If TypeOf (cbo.Items(I)) Is ColorComboEntry Then
				Dim oColor As ColorComboEntry = CType(cbo.Items(I), ColorComboEntry)
				If oColor.RGB.ToUpper = sColor.ToUpper Then
					cbo.SelectedIndex = I
					Exit Sub
				End If
			End If
		Next

		cbo.SelectedIndex = 1
	End Sub

	''' <summary>
	''' A tower level is lit only when its state index is above 1 and its colour index is above 1.
	''' Example: state 2 with colour 3 lights the level in that entry's colour, while state 1 or
	''' colour 0 turns it off. VB's Or evaluates all three tests each time.
	''' </summary>
	Private Sub SetTowerState()
		If cboSlaveState1.SelectedIndex = 0 Or cboSlaveState1.SelectedIndex = 1 Or cboSlaveColor1.SelectedIndex <= 1 Then
			TowerOn.HasState1 = False
		Else
			Dim oColor As ColorComboEntry = CType(cboSlaveColor1.Items(cboSlaveColor1.SelectedIndex), ColorComboEntry)
			TowerOn.HasState1 = True
			' Val parses the text that Translate._C returns followed by the entry's RGB text. If
			' that text is not numeric, Val returns 0 rather than throwing.
			TowerOn.StateColor1 = Val(Translate._C("&HFF") & oColor.RGB)
		End If

		If cboSlaveState2.SelectedIndex = 0 Or cboSlaveState2.SelectedIndex = 1 Or cboSlaveColor2.SelectedIndex <= 1 Then
			TowerOn.HasState2 = False
		Else
			Dim oColor As ColorComboEntry = CType(cboSlaveColor2.Items(cboSlaveColor2.SelectedIndex), ColorComboEntry)
			TowerOn.HasState2 = True
			TowerOn.StateColor2 = Val(Translate._C("&HFF") & oColor.RGB)
		End If

		If cboSlaveState3.SelectedIndex = 0 Or cboSlaveState3.SelectedIndex = 1 Or cboSlaveColor3.SelectedIndex <= 1 Then
			TowerOn.HasState3 = False
		Else
			Dim oColor As ColorComboEntry = CType(cboSlaveColor3.Items(cboSlaveColor3.SelectedIndex), ColorComboEntry)
			TowerOn.HasState3 = True
			TowerOn.StateColor3 = Val(Translate._C("&HFF") & oColor.RGB)
		End If

		If cboSlaveState4.SelectedIndex = 0 Or cboSlaveState4.SelectedIndex = 1 Or cboSlaveColor4.SelectedIndex <= 1 Then
			TowerOn.HasState4 = False
		Else
			Dim oColor As ColorComboEntry = CType(cboSlaveColor4.Items(cboSlaveColor4.SelectedIndex), ColorComboEntry)
			TowerOn.HasState4 = True
			TowerOn.StateColor4 = Val(Translate._C("&HFF") & oColor.RGB)
		End If
	End Sub

End Class
