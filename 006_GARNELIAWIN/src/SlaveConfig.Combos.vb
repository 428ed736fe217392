' Validates the slave configuration edited in this user control, builds the per-tier save records,
' and fills and owner-draws its combo boxes. The Initialize*Combo methods set a fixed layout of
' placeholder rows followed by real entries. ValidateConfig and the CreateSlave*TierInfo builders
' read that layout back by SelectedIndex and by casting SelectedItem, so the layout and these
' checks must change together. State definitions are loaded once into mStateComboBoxEntries and
' reused for each state combo filled later. Colour selection handlers keep each tier's colour,
' state and productive combos consistent and then refresh the tower display.
Imports System.Data.Common
Imports GARNELIA.WIN.RcvMessages
Imports GARNELIA.WIN.Helper
Imports GARNELIA.WIN.Types
Imports GARNELIA.WIN.DTO
Partial Public Class SlaveConfig
	Inherits System.Windows.Forms.UserControl

	''' <summary>
	''' Runs the checks in a fixed order and stops at the first failure, showing its message and
	''' usually focusing the offending control, so the user sees one problem at a time. It returns
	''' True only when every check passes. Tiers are numbered 1 to 4, and each tier has a state,
	''' colour, productive and blink control.
	''' </summary>
	Private Function ValidateConfig() As Boolean
		Dim MSG_SELECT_STATE As String = Translate._T("Bitte wählen Sie eine Bezeichnung oder '<Nicht belegt>' für die %1. Stufe aus.")
		Dim MSG_SELECT_STATE2 As String = Translate._T("Bitte wählen Sie eine Bezeichnung für die %1. Stufe aus.")
		Dim MSG_ENTER_COLOR As String = Translate._T("Bitte wählen Sie eine Farbe für die %1. Stufe aus.")
		Dim MSG_BLINK_STATE As String = Translate._T("Damit Sie die Blinkfunktion der %1. Stufe nutzen können, müssen Sie der %1. Stufe auch mit Dauerlicht eine Bezeichnung geben.")
		Dim MSG_BLINK_COLOR As String = Translate._T("Bitte wählen Sie eine Bezeichnung für die Blinkfunktion der %1. Stufe aus.")

		If txtSlaveName.Text = "" Then
			MsgBox(Translate._T("Bitte geben Sie einen Namen für diesen %slave% ein."), MsgBoxStyle.Exclamation, gsAppTitle)
			txtSlaveName.Focus()
			Return False
		End If

		' Counts other devices with the same name but a different mMacId, so saving a device again
		' under its own name passes.
		If gDB.GetSqlResult(Translate._C("SELECT COUNT(*) FROM [slaveDevice] WHERE [name]=? AND [macId]<>?"), 0, txtSlaveName.Text, mMacId) > 0 Then
			MsgBox(Translate._T("Der eingegebene %slave% Name wird bereits für einen anderen %slave% verwendet."), MsgBoxStyle.Exclamation, gsAppTitle)
			txtSlaveName.Focus()
			Return False
		End If

		' Index 0 is the "<Bitte auswählen>" placeholder. Empty text is rejected too. Index 1
		' ("<Nicht belegt>") is accepted here and means the tier is unassigned.
		If cboSlaveState1.SelectedIndex = 0 Or cboSlaveState1.Text = "" Then
			MsgBox(Translate._P(MSG_SELECT_STATE, 1), MsgBoxStyle.Exclamation, gsAppTitle)
			cboSlaveState1.Focus()
			Return False
		End If

		If cboSlaveState2.SelectedIndex = 0 Or cboSlaveState2.Text = "" Then
			MsgBox(Translate._P(MSG_SELECT_STATE, 2), MsgBoxStyle.Exclamation, gsAppTitle)
			cboSlaveState2.Focus()
			Return False
		End If

		If cboSlaveState3.SelectedIndex = 0 Or cboSlaveState3.Text = "" Then
			MsgBox(Translate._P(MSG_SELECT_STATE, 3), MsgBoxStyle.Exclamation, gsAppTitle)
			cboSlaveState3.Focus()
			Return False
		End If

		If cboSlaveState4.SelectedIndex = 0 Or cboSlaveState4.Text = "" Then
			MsgBox(Translate._P(MSG_SELECT_STATE, 4), MsgBoxStyle.Exclamation, gsAppTitle)
			cboSlaveState4.Focus()
			Return False
		End If

		' An unassigned tier (state index 1) may only keep colour index 0 or 1 (the placeholder or
		' "<Keine>"), and its productive combo must stay on index 0, the entry
		' InitializeProductiveCombo puts first.
		If ((cboSlaveColor1.SelectedIndex <> 0 And cboSlaveColor1.SelectedIndex <> 1) Or cboStateProductive1.SelectedIndex <> 0) And cboSlaveState1.SelectedIndex = 1 Then
			MsgBox(Translate._P(MSG_SELECT_STATE2, 1), MsgBoxStyle.Exclamation, gsAppTitle)
			Return False
		End If

		If ((cboSlaveColor2.SelectedIndex <> 0 And cboSlaveColor2.SelectedIndex <> 1) Or cboStateProductive2.SelectedIndex <> 0) And cboSlaveState2.SelectedIndex = 1 Then
			MsgBox(Translate._P(MSG_SELECT_STATE2, 2), MsgBoxStyle.Exclamation, gsAppTitle)
			Return False
		End If

		If ((cboSlaveColor3.SelectedIndex <> 0 And cboSlaveColor3.SelectedIndex <> 1) Or cboStateProductive3.SelectedIndex <> 0) And cboSlaveState3.SelectedIndex = 1 Then
			MsgBox(Translate._P(MSG_SELECT_STATE2, 3), MsgBoxStyle.Exclamation, gsAppTitle)
			Return False
		End If

		If ((cboSlaveColor4.SelectedIndex <> 0 And cboSlaveColor4.SelectedIndex <> 1) Or cboStateProductive4.SelectedIndex <> 0) And cboSlaveState4.SelectedIndex = 1 Then
			MsgBox(Translate._P(MSG_SELECT_STATE2, 4), MsgBoxStyle.Exclamation, gsAppTitle)
			Return False
		End If

		' And binds tighter than Or, so this reads as index 0 OR (index 1 AND assigned state).
		' Colour index 0 always fails. "<Keine>" fails only on an assigned tier. Example: state
		' "<Nicht belegt>" with colour "<Keine>" passes both this check and the one at 53.
		If cboSlaveColor1.SelectedIndex = 0 Or cboSlaveColor1.SelectedIndex = 1 And cboSlaveState1.SelectedIndex <> 1 Then
			MsgBox(Translate._P(MSG_ENTER_COLOR, 1), MsgBoxStyle.Exclamation, gsAppTitle)
			cboSlaveColor1.Focus()
			Return False
		End If

		If cboSlaveColor2.SelectedIndex = 0 Or cboSlaveColor2.SelectedIndex = 1 And cboSlaveState2.SelectedIndex <> 1 Then
			MsgBox(Translate._P(MSG_ENTER_COLOR, 2), MsgBoxStyle.Exclamation, gsAppTitle)
			cboSlaveColor2.Focus()
			Return False
		End If

		If cboSlaveColor3.SelectedIndex = 0 Or cboSlaveColor3.SelectedIndex = 1 And cboSlaveState3.SelectedIndex <> 1 Then
			MsgBox(Translate._P(MSG_ENTER_COLOR, 3), MsgBoxStyle.Exclamation, gsAppTitle)
			cboSlaveColor3.Focus()
			Return False
		End If
		If cboSlaveColor4.SelectedIndex = 0 Or cboSlaveColor4.SelectedIndex = 1 And cboSlaveState4.SelectedIndex <> 1 Then
			MsgBox(Translate._P(MSG_ENTER_COLOR, 4), MsgBoxStyle.Exclamation, gsAppTitle)
			cboSlaveColor4.Focus()
			Return False
		End If
		' A counter slave must have a counter tier, and a GetCounterTier result of 0 counts as
		' none. That tier may not use blink detection.
		If CounterSlave Then
			Dim nCounterTier As Integer = GetCounterTier()
			If nCounterTier = 0 Then
				MsgBox(Translate._T("Bitte wählen Sie für diesen %performanceslave% genau eine Stufe als Zählereingang aus."), MsgBoxStyle.Exclamation, gsAppTitle)
				Return False
			End If
			If (nCounterTier = 1 And chkChannelBlink1.Checked _
				Or nCounterTier = 2 And chkChannelBlink2.Checked _
				Or nCounterTier = 3 And chkChannelBlink3.Checked _
				Or nCounterTier = 4 And chkChannelBlink4.Checked) Then
				MsgBox(Translate._T("Für den Zählereingang kann die Blinkerkennung nicht verwendet werden."), MsgBoxStyle.Exclamation, gsAppTitle)
				Return False
			End If
		End If

		' Order-signal tiers are rejected outright on non-counter slaves. Counter slaves may have
		' at most one.
		If Not CounterSlave And GetOrderSignalTierCount() > 0 Then
			MsgBox(Translate._T("Die Funktion 'Auftragseingang' ist nur für %performanceslave% verfügbar."), MsgBoxStyle.Exclamation, gsAppTitle)
			Return False
		End If

		If CounterSlave And GetOrderSignalTierCount() > 1 Then
			MsgBox(Translate._T("Die Funktion 'Auftragseingang' kann nur einer Stufe zugeordnet werden."), MsgBoxStyle.Exclamation, gsAppTitle)
			Return False
		End If

		' 0 means no order-signal tier, and the blink check is skipped.
		Dim nOrderSignalTier As Integer = GetOrderSignalTier()
		If nOrderSignalTier <> 0 Then
			If (nOrderSignalTier = 1 And chkChannelBlink1.Checked _
				Or nOrderSignalTier = 2 And chkChannelBlink2.Checked _
				Or nOrderSignalTier = 3 And chkChannelBlink3.Checked _
				Or nOrderSignalTier = 4 And chkChannelBlink4.Checked) Then
				MsgBox(Translate._T("Für den Auftragseingang kann die Blinkerkennung nicht verwendet werden."), MsgBoxStyle.Exclamation, gsAppTitle)
				Return False
			End If
		End If

		If mMasterId = 0 Then
			MsgBox(Translate._T("Interner Fehler: %master% Id nicht festgelegt."), MsgBoxStyle.Exclamation, gsAppTitle)
			Return False
		End If

		' A blink tier needs its solid state named, i.e. state index other than 1.
		If chkChannelBlink1.Checked AndAlso cboSlaveState1.SelectedIndex = 1 Then
			MsgBox(Translate._P(MSG_BLINK_STATE, 1), MsgBoxStyle.Exclamation, gsAppTitle)
			cboSlaveState1.Focus()
			Return False
		End If

		If chkChannelBlink2.Checked AndAlso cboSlaveState2.SelectedIndex = 1 Then
			MsgBox(Translate._P(MSG_BLINK_STATE, 2), MsgBoxStyle.Exclamation, gsAppTitle)
			cboSlaveState2.Focus()
			Return False
		End If

		If chkChannelBlink3.Checked AndAlso cboSlaveState3.SelectedIndex = 1 Then
			MsgBox(Translate._P(MSG_BLINK_STATE, 3), MsgBoxStyle.Exclamation, gsAppTitle)
			cboSlaveState3.Focus()
			Return False
		End If

		If chkChannelBlink4.Checked AndAlso cboSlaveState4.SelectedIndex = 1 Then
			MsgBox(Translate._P(MSG_BLINK_STATE, 4), MsgBoxStyle.Exclamation, gsAppTitle)
			cboSlaveState4.Focus()
			Return False
		End If

		' Blink state combos have no "<Nicht belegt>" row, so index 0 is their only placeholder.
		If chkChannelBlink1.Checked AndAlso (cboSlaveBlink1.SelectedIndex = 0 Or cboSlaveBlink1.Text = "") Then
			MsgBox(Translate._P(MSG_BLINK_COLOR, 1), MsgBoxStyle.Exclamation, gsAppTitle)
			cboSlaveBlink1.Focus()
			Return False
		End If

		If chkChannelBlink2.Checked AndAlso (cboSlaveBlink2.SelectedIndex = 0 Or cboSlaveBlink2.Text = "") Then
			MsgBox(Translate._P(MSG_BLINK_COLOR, 2), MsgBoxStyle.Exclamation, gsAppTitle)
			cboSlaveBlink2.Focus()
			Return False
		End If

		If chkChannelBlink3.Checked AndAlso (cboSlaveBlink3.SelectedIndex = 0 Or cboSlaveBlink3.Text = "") Then
			MsgBox(Translate._P(MSG_BLINK_COLOR, 3), MsgBoxStyle.Exclamation, gsAppTitle)
			cboSlaveBlink3.Focus()
			Return False
		End If

		If chkChannelBlink4.Checked AndAlso (cboSlaveBlink4.SelectedIndex = 0 Or cboSlaveBlink4.Text = "") Then
			MsgBox(Translate._P(MSG_BLINK_COLOR, 4), MsgBoxStyle.Exclamation, gsAppTitle)
			cboSlaveBlink4.Focus()
			Return False
		End If

		' The confirmation is only asked for counter slaves outside setup mode, and only when the
		' counter tier differs from mOriginalCounterTier. Choosing Cancel makes validation fail so
		' nothing is saved.
		If CounterSlave AndAlso Not mSetupMode Then
			If mOriginalCounterTier <> GetCounterTier() Then
				If MsgBox(Translate._T("Achtung: Sie haben den Zählereingang verändert." & vbNewLine & vbNewLine _
				& "Schließen Sie bitte diesen %performanceslave% an, um die neue Konfiguration auf das Gerät zu übertragen."), _
				MsgBoxStyle.OkCancel Or MsgBoxStyle.Question,
				gsAppTitle) <> MsgBoxResult.Ok Then
					Return False
				End If
			End If
		End If

		Return True
	End Function

	''' <summary>
	''' Builds the solid (non-blinking) record for one tier. For an assigned tier, DirectCast
	''' expects a ColorComboEntry and a ProductiveComboEntry as the selected items and throws
	''' InvalidCastException on a placeholder string. The colour checks in ValidateConfig reject
	''' those placeholders for assigned tiers.
	''' </summary>
	Private Function CreateSlaveSolidTierInfo(tierNo As Integer, slaveStateComboBox As Windows.Forms.ComboBox, slaveTierColorComboBox As Windows.Forms.ComboBox, slaveTierProductiveComboBox As Windows.Forms.ComboBox) As SaveDeviceTierInfo
		Dim tierInfo As New SaveDeviceTierInfo()
		tierInfo.TierNo = tierNo
		tierInfo.IsBlinking = False
		' An unassigned tier is stored with an empty name and colour and productive id 0, whatever
		' the other combos show.
		If slaveStateComboBox.SelectedIndex = 1 Then
			tierInfo.TierStateName = ""
			tierInfo.ColorRGBString = ""
			tierInfo.ProductiveStateId = 0
		Else
			tierInfo.TierStateName = slaveStateComboBox.Text
			tierInfo.ColorRGBString = DirectCast(slaveTierColorComboBox.SelectedItem, ColorComboEntry).RGB
			tierInfo.ProductiveStateId = CInt(DirectCast(slaveTierProductiveComboBox.SelectedItem, ProductiveComboEntry).Id)
		End If
		Return tierInfo
	End Function

	''' <summary>
	''' Builds the blinking record for the same tierNo, told apart from the solid one by IsBlinking.
	''' An unchecked blink box still yields a record, with empty values and productive id 0. The
	''' colour comes from whichever colour combo the caller passes.
	''' </summary>
	Private Function CreateSlaveBlinkTierInfo(tierNo As Integer, channelBlinkCheckBox As Windows.Forms.CheckBox, slaveStateBlinkComboBox As Windows.Forms.ComboBox, slaveTierColorComboBox As Windows.Forms.ComboBox, slaveTierProductiveBlinkComboBox As Windows.Forms.ComboBox) As SaveDeviceTierInfo
		Dim tierInfoBlink As New SaveDeviceTierInfo()
		tierInfoBlink.TierNo = tierNo
		tierInfoBlink.IsBlinking = True
		If channelBlinkCheckBox.Checked = False Then
			tierInfoBlink.TierStateName = ""
			tierInfoBlink.ColorRGBString = ""
			tierInfoBlink.ProductiveStateId = 0
		Else
			tierInfoBlink.TierStateName = slaveStateBlinkComboBox.Text
			tierInfoBlink.ColorRGBString = DirectCast(slaveTierColorComboBox.SelectedItem, ColorComboEntry).RGB
			tierInfoBlink.ProductiveStateId = CInt(DirectCast(slaveTierProductiveBlinkComboBox.SelectedItem, ProductiveComboEntry).Id)
		End If
		Return tierInfoBlink
	End Function

	''' <summary>
	''' Rebuilds the shared entry list with one entry per distinct state name. Example: two
	''' definitions named alike with ids 7 and 3 produce a single entry with id 3.
	''' </summary>
	Private Sub LoadSlaveStateDefinitions(deviceType As DeviceTypeEnum)
		Dim slaveStateDefs As List(Of SlaveStateDefinition) = gService.GetSlaveStateDefinitionsByDeviceType(deviceType)
		If mStateComboBoxEntries Is Nothing Then mStateComboBoxEntries = New List(Of StateComboEntry)()
		mStateComboBoxEntries.Clear()
		For Each stateGroup As IGrouping(Of String, SlaveStateDefinition) In slaveStateDefs.GroupBy(Function(x) x.Name)
			' First with minimum id => In case there are e.g. more than one state with the same name, take the first one anyway
			Dim groupFirst As SlaveStateDefinition = stateGroup.OrderBy(Function(x) (x.Id)).First()
			Dim stateEntry As New StateComboEntry()
			stateEntry.Id = groupFirst.Id
			stateEntry.Name = groupFirst.Name
			stateEntry.DefColor = ColorToString(groupFirst.DefaultColor)
			stateEntry.DefProductive = CByte(groupFirst.Productive)
			stateEntry.InternalState = groupFirst.InternalState
			mStateComboBoxEntries.Add(stateEntry)
		Next
	End Sub

	Private Sub InitializeStateCombo(cbo As Windows.Forms.ComboBox,
																	 deviceType As DeviceTypeEnum,
																	 isBlinkTier As Boolean)
		Dim myEntry As StateComboEntry

		' The list is loaded only while it is Nothing, so deviceType matters only on the first
		' call. Later combos reuse the cached entries.
		If mStateComboBoxEntries Is Nothing Then LoadSlaveStateDefinitions(deviceType)

		cbo.Items.Clear()
		cbo.Items.Add(Translate._T("<Bitte auswählen>"))
		' Real states therefore start at index 2 in solid combos and at index 1 in blink combos.
		If Not isBlinkTier Then cbo.Items.Add(Translate._T("<Nicht belegt>"))

		' Add each state, sorted by name
		For Each myEntry In mStateComboBoxEntries.OrderBy(Function(x) (x.Name))
			' Entries are added in name order, so an entry's index depends on the other names and
			' not on its id.
			cbo.Items.Add(myEntry.Clone)
		Next

		cbo.SelectedIndex = 0
	End Sub

	Private Sub InitializeColorCombo(cbo As Windows.Forms.ComboBox)
		Dim myColors As DataTable
		Dim mySql As String = Translate._C("SELECT [rgb], [name] FROM [colorList]")
		' Non-counter slaves cannot pick the counter or order-signal colours. Counter slaves see
		' the full list.
		If Not CounterSlave Then mySql &= Translate._C(" WHERE [rgb]<>'" & Configuration.Colors.ColorCounterString & "' AND [rgb]<>'" & Configuration.Colors.ColorOrderSignalString & "'")
		mySql &= Translate._C(" ORDER BY [name] ASC")

		myColors = gDB.GetDataTable(mySql)

		cbo.Items.Clear()
		cbo.Items.Add(Translate._T("<Wählen>"))
		' Index 0 "<Wählen>" and index 1 "<Keine>" are the positions ValidateConfig and the colour
		' change handlers test.
		cbo.Items.Add(Translate._T("<Keine>"))

		For Each myrow As DataRow In myColors.Rows
			Dim myEntry As New ColorComboEntry
			' An empty rgb is replaced by the transparent colour string, so each entry carries a
			' colour value for the draw handler.
			myEntry.RGB = IIf(myrow(Translate._C("rgb")) <> "", myrow(Translate._C("rgb")), Configuration.Colors.ColorTransparentString)
			myEntry.Name = Translate.TranslateString(myrow(Translate._C("name")))
			cbo.Items.Add(myEntry)
		Next

		cbo.SelectedIndex = 0
	End Sub

	Private Sub InitializeProductiveCombo(cbo As Windows.Forms.ComboBox,
																				bBlink As Boolean)
		Dim myColors As DataTable
		' Grouping by both name and id makes every group a single row, so [mid] equals [id]. Rows
		' come back in id order.
		Dim mySql As String = Translate._C("SELECT MIN([id]) AS [mid], [name] FROM [productiveState] GROUP BY [name],[id] ORDER BY [id] ASC")

		myColors = gDB.GetDataTable(mySql)
		cbo.Items.Clear()

		For Each myrow As DataRow In myColors.Rows
			Dim myEntry As New ProductiveComboEntry
			myEntry.Id = myrow(Translate._C("mid"))
			myEntry.Name = Translate.TranslateString(myrow(Translate._C("name")))
			' The entry whose Id matches "4" (as passed through Translate._C) is moved to the
			' front and becomes the default at index 0. This is the index ValidateConfig requires
			' for unassigned tiers.
			If myEntry.Id = Translate._C(Translate._C("4")) Then
				cbo.Items.Insert(0, myEntry)
			Else
				cbo.Items.Add(myEntry)
			End If
		Next
		' Unlike the state and colour combos, this combo has no placeholder, so index 0 is a real
		' entry.
		cbo.SelectedIndex = 0
	End Sub
	''' <summary>
	''' Owner-draws the productive combos. Disabled ones, such as a counter tier's, get a
	''' control-coloured fill and grey text.
	''' </summary>
	Private Sub cboStateProductive_DrawItem(sender As Object, e As DrawItemEventArgs) Handles cboStateProductive2.DrawItem, cboStateProductive1.DrawItem, cboSlavesOffStateProductive.DrawItem, cboSlavesConnectionErrorProductive.DrawItem, cboStateProductiveBlink4.DrawItem, cboStateProductiveBlink3.DrawItem, cboStateProductiveBlink2.DrawItem, cboStateProductiveBlink1.DrawItem, cboStateProductive3.DrawItem, cboStateProductive4.DrawItem
		Dim cbo As ComboBox = DirectCast(sender, ComboBox)

		e.DrawBackground()
		e.DrawFocusRectangle()
		' Index -1 means there is no item to draw. Background and focus rectangle are painted
		' first, so the area is still cleared.
		If e.Index = -1 Then Exit Sub


		Dim myColor As Color

		If Not cbo.Enabled Then
			Using brush As Brush = New SolidBrush(SystemColors.Control)
				' The fill starts 3 pixels in but keeps the full bounds size.
				e.Graphics.FillRectangle(brush, New Rectangle(3, 3, e.Bounds.Width, e.Bounds.Height))
			End Using

			myColor = SystemColors.GrayText
		Else
			If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
				myColor = SystemColors.HighlightText
			Else
				myColor = cbo.ForeColor
			End If
		End If

		Using br2 As Brush = New SolidBrush(myColor)
			e.Graphics.DrawString(cbo.Items(e.Index).ToString(), e.Font, br2, e.Bounds.X, e.Bounds.Y)
		End Using

	End Sub
	''' <summary>
	''' Draws a colour swatch before the colour name.
	''' </summary>
	Private Sub cboSlaveColor_DrawItem(sender As Object, e As DrawItemEventArgs) Handles cboSlaveColor1.DrawItem, cboSlaveColor4.DrawItem, cboSlaveColor3.DrawItem, cboSlaveColor2.DrawItem

		Dim cso As ColorComboEntry
		Dim myColor As Color
		Dim offset As Integer = 0

		Dim cbo As ComboBox = DirectCast(sender, ComboBox)

		e.DrawBackground()
		e.DrawFocusRectangle()
		If e.Index = -1 Then Exit Sub

		' The placeholder strings have no swatch, so offset stays 0 and their text starts at the
		' left edge.
		If TypeOf cbo.Items(e.Index) Is ColorComboEntry Then
			cso = DirectCast(cbo.Items(e.Index), ColorComboEntry)
			' The text is shifted past the swatch by a DPI-scaled 13 plus 3 pixels of gap. The
			' swatch itself is drawn at a fixed 13 or 14 pixels.
			offset = UtilOld.DpiX(Me, 13) + 3

			' The counter, sound and order-signal colours are drawn as an outline only. Any other
			' colour is drawn as a filled square.
			If cso.RGB = Configuration.Colors.ColorCounterString _
					Or cso.RGB = Configuration.Colors.ColorSoundString _
					Or cso.RGB = Configuration.Colors.ColorOrderSignalString Then
				Using br As Pen = New Pen(ColorFromString(cso.RGB))
					e.Graphics.DrawRectangle(br, e.Bounds.X + 1, e.Bounds.Y + 1, 13, 13)
				End Using
			Else
				Using br As Brush = New SolidBrush(ColorFromString(cso.RGB))
					e.Graphics.FillRectangle(br, e.Bounds.X + 1, e.Bounds.Y + 1, 14, 14)
				End Using
			End If
		End If

		If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
			myColor = SystemColors.HighlightText
		Else
			myColor = cbo.ForeColor
		End If

		Using br2 As Brush = New SolidBrush(myColor)
			e.Graphics.DrawString(cbo.Items(e.Index).ToString(), e.Font, br2, e.Bounds.X + offset, e.Bounds.Y)
		End Using
	End Sub

	Private Sub cboSlaveColor_MeasureItem(sender As Object, e As MeasureItemEventArgs) Handles cboSlaveColor1.MeasureItem, cboSlaveColor2.MeasureItem, cboSlaveColor3.MeasureItem, cboSlaveColor4.MeasureItem
		' The row height matches the DPI-scaled swatch offset used for the text in
		' cboSlaveColor_DrawItem.
		e.ItemHeight = UtilOld.DpiX(Me, 13) + 3
		e.ItemWidth = UtilOld.DpiY(Me, 13) + 3
	End Sub

	Private Sub cboSlaveColor4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSlaveColor4.SelectedIndexChanged
		Dim bIsCounterTier As Boolean = IsCounterTier(4)

		' Picking "<Keine>" switches the state to "<Nicht belegt>", giving the combination that
		' the checks at 53 and 73 accept.
		If cboSlaveColor4.SelectedIndex = 1 Then
			' <keine> auswählen
			cboSlaveState4.SelectedIndex = 1
		End If
		' On the counter tier the productive combo is locked and set through SelectProductive with
		' 4. It then draws greyed. Other tiers get the combo enabled again.
		cboStateProductive4.Enabled = Not bIsCounterTier
		If bIsCounterTier Then
			SelectProductive(cboStateProductive4, CByte(4), False)
		End If

		' The tower display is refreshed only after the state and productive combos have been
		' adjusted.
		SetTowerState()
	End Sub

	''' <summary>
	''' Same coupling as the tier 4 handler, applied to tier 3.
	''' </summary>
	Private Sub cboSlaveColor3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSlaveColor3.SelectedIndexChanged
		Dim bIsCounterTier As Boolean = IsCounterTier(3)

		If cboSlaveColor3.SelectedIndex = 1 Then
			' <keine> auswählen
			cboSlaveState3.SelectedIndex = 1
		End If
		cboStateProductive3.Enabled = Not bIsCounterTier
		If bIsCounterTier Then
			SelectProductive(cboStateProductive3, CByte(4), False)
		End If

		SetTowerState()
	End Sub

End Class
