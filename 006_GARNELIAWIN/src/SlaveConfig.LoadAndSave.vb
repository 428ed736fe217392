' Loads a slave device's configuration from the database into the control's combos and design
' options, and writes the edited values back as one save request. LoadConfig stores the device
' identity in member fields and rebuilds every state, productive and colour combo. It then either
' fills defaults for a MAC with no slaveDevice row or reads the stored tier states, blink states,
' productive flags and display mode. For each of the four tiers, the solid and blink rows share
' one colour combo. SaveConfig validates, then packs the fields set by LoadConfig and the current
' selections into a SaveDeviceInfo with eight tier entries and passes it with the view id to
' SaveDeviceConfigHandler. LoadConfig must run first, because SaveConfig reads mMacId,
' mDeviceType, mFirmwareRevision and mMasterId, which in this file only LoadConfig sets.
Partial Public Class SlaveConfig
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Resets the per-device fields and rebuilds all combos, then branches on whether a slaveDevice
    ''' row exists for sMacId. Both branches end by recording the counter tier, setting productive
    ''' visibility and the tower state. nDefaultCounterTier only matters for a new PerformanceSlave
    ''' and must be Nothing or 0 to 4.
    ''' </summary>
    Public Sub LoadConfig(ByVal sMacId As String, ByVal nDeviceType As DeviceTypeEnum, ByVal nViewId As Integer, ByVal nDefaultCounterTier As Integer?, ByVal bProductivenessMod As Boolean, ByVal firmwareRevision As UShort)
        mFirmwareRevision = firmwareRevision
        mMacId = sMacId
        ' Cleared so that no id from a previously loaded device stays in the field when the
        ' control is reused for another MAC.
        mSlaveId = Nothing
        mViewId = nViewId
        ' Only a PerformanceSlave counts as a counter slave. This flag controls whether the
        ' counter design option is visible and picks the counter display mode as a fallback.
        mCounterSlave = (nDeviceType = DeviceTypeEnum.PerformanceSlave)
        mDeviceType = nDeviceType
        mProductivenessModule = bProductivenessMod
        ' Cleared before the state combos below are initialised for the new device type.
        mStateComboBoxEntries = Nothing
        ' initialize solid state combos
        InitializeStateCombo(cboSlaveState1, nDeviceType, False)
        InitializeStateCombo(cboSlaveState2, nDeviceType, False)
        InitializeStateCombo(cboSlaveState3, nDeviceType, False)
        InitializeStateCombo(cboSlaveState4, nDeviceType, False)
        ' itnitialize solid productive combos
        InitializeProductiveCombo(cboStateProductive1, False)
        InitializeProductiveCombo(cboStateProductive2, False)
        InitializeProductiveCombo(cboStateProductive3, False)
        InitializeProductiveCombo(cboStateProductive4, False)
        ' initialize blink productive combos
        InitializeProductiveCombo(cboStateProductiveBlink1, True)
        InitializeProductiveCombo(cboStateProductiveBlink2, True)
        InitializeProductiveCombo(cboStateProductiveBlink3, True)
        InitializeProductiveCombo(cboStateProductiveBlink4, True)
        ' initialize blink state combos
        InitializeStateCombo(cboSlaveBlink1, nDeviceType, True)
        InitializeStateCombo(cboSlaveBlink2, nDeviceType, True)
        InitializeStateCombo(cboSlaveBlink3, nDeviceType, True)
        InitializeStateCombo(cboSlaveBlink4, nDeviceType, True)
        ' initialize color combos
        InitializeColorCombo(cboSlaveColor1)
        InitializeColorCombo(cboSlaveColor2)
        InitializeColorCombo(cboSlaveColor3)
        InitializeColorCombo(cboSlaveColor4)
        ' initialize productive slave combos
        InitializeProductiveCombo(cboSlavesOffStateProductive, False)
        InitializeProductiveCombo(cboSlavesConnectionErrorProductive, False)
        ' only enable counter design option if counter slave
        optDesignCounter.Visible = mCounterSlave
        lblMacIdText.Text = UtilOld.FormatMAC(sMacId)
        ' A MAC with no slaveDevice row is treated as a new device and gets defaults; otherwise
        ' the stored configuration is read.
        If gDB.GetSqlResult(_C("SELECT COUNT(*) FROM [slaveDevice] WHERE [macid]=?"), 0, sMacId) = 0 Then
            ' New Slave, show default!
            Dim nIdent As Integer = gDB.GetSqlResult(_C("SELECT COUNT(*) FROM [slaveDevice]"), 0) + 1
            Dim sTranslated As String
            If nDeviceType = DeviceTypeEnum.PerformanceSlave Then
                sTranslated = _P(mPerformanceSlaveDefaultName, UtilOld.FormatMAC(sMacId))
            ElseIf nDeviceType = DeviceTypeEnum.SlaveWinControl Then
                sTranslated = _P(mSlaveControlDefaultName, UtilOld.FormatMAC(sMacId))
            Else
                sTranslated = _P(mSlaveDefaultName, UtilOld.FormatMAC(sMacId))
            End If
            ' The first candidate embeds the formatted MAC, and numbered names are only tried once
            ' that name is already in use.
            While gDB.GetSqlResult(_C("SELECT COUNT(*) FROM [slaveDevice] WHERE [name]=?"), 0, sTranslated) > 0
                If nDeviceType = DeviceTypeEnum.PerformanceSlave Then
                    sTranslated = _P(mPerformanceSlaveDefaultName, nIdent)
                ElseIf nDeviceType = DeviceTypeEnum.SlaveWinControl Then
                    sTranslated = _P(mSlaveControlDefaultName, nIdent)
                Else
                    sTranslated = _P(mSlaveDefaultName, nIdent)
                End If
                nIdent += 1
            End While
            txtSlaveName.Text = sTranslated
            ' SlaveWinControl devices get fixed per-tier names with blink enabled; other types
            ' take their defaults from the slaveState table.
            If nDeviceType = DeviceTypeEnum.SlaveWinControl Then
                SelectDefaultControlStates()
            Else
                SelectDefaultConfigStates()
            End If
            Dim sProductive As String
            ' default productive index offstate
            sProductive = gDB.GetSqlResult(_C("SELECT [slaveDevice].[productiveOffState] FROM [slaveDevice] WHERE [slaveDevice].[name]=?"), "", sTranslated)
            SelectProductive(cboSlavesOffStateProductive, sProductive, False)
            ' default productive index connectionerror
            sProductive = gDB.GetSqlResult(_C("SELECT [slaveDevice].[productiveErrorState] FROM [slaveDevice] WHERE [slaveDevice].[name]=?"), "", sTranslated)
            ' An empty connection-error value falls back to Unproductive, whereas an empty
            ' off-state value above is passed on unchanged.
            SelectProductive(cboSlavesConnectionErrorProductive, IIf(sProductive = "", ProductiveState.Unproductive, sProductive), False)
            If nDeviceType = DeviceTypeEnum.PerformanceSlave Then
                ' When the caller gives no tier, the defSlavePos of the slaveState row with
                ' internalState 3 is used. A 0 from that query means no tier, so no counter state
                ' is preset.
                If Not nDefaultCounterTier.HasValue Then
                    nDefaultCounterTier = gDB.GetSqlResult(_C("SELECT [slaveState].[defSlavePos] FROM [slaveState] WHERE [slaveState].[internalState]=3"), 0)
                    If nDefaultCounterTier = 0 Then
                        nDefaultCounterTier = Nothing
                    End If
                End If
                If nDefaultCounterTier.HasValue Then
                    Dim cboState As ComboBox
                    Dim cboColor As ComboBox
                    ' Tiers 1 to 3 map to their own combos, and both 0 and 4 map to tier 4. A
                    ' caller-supplied 0 therefore lands on tier 4, while a 0 read from the
                    ' database was already turned into Nothing above. Any other value, such as 5,
                    ' throws.
                    Select Case nDefaultCounterTier.Value
                        Case 1
                            cboState = cboSlaveState1
                            cboColor = cboSlaveColor1
                        Case 2
                            cboState = cboSlaveState2
                            cboColor = cboSlaveColor2
                        Case 3
                            cboState = cboSlaveState3
                            cboColor = cboSlaveColor3
                        Case 0, 4
                            cboState = cboSlaveState4
                            cboColor = cboSlaveColor4
                        Case Else
                            Throw New ArgumentException(_NT("Invalid value for default counter tier"))
                    End Select
                    ' The translated name and the default colour of that same internalState 3 row
                    ' overwrite what the default config put into the chosen tier.
                    Dim sCounterName As String = gDB.GetSqlResult(_C("SELECT [slaveState].[name] FROM [slaveState] WHERE [slaveState].[internalState]=3"), "")
                    SelectState(cboState, TranslateString(sCounterName), False)
                    SelectColor(cboColor, gDB.GetSqlResult(_C("SELECT [slaveState].[defColor] FROM [slaveState] WHERE [slaveState].[internalState]=3"), ""))
                End If
            End If
            If mCounterSlave Then
                optDesignCounter.Checked = True
            Else
                optDesignStandard.Checked = True
            End If
            ' A new device has no viewSlaves row yet, so the design tab stays hidden and
            ' SaveConfig will not send a display mode. Shifts are loaded for slave id 0.
            ShowDesignTab = False
            SetProductiveVisibility(False)
            SetSlaveShiftAssignmentDataSource(0)
        Else
            txtSlaveName.Text = gDB.GetSqlResult(_C("SELECT [name] FROM [slaveDevice] WHERE [macid]=?"), "", sMacId)
            ' mMasterId is set only on this branch.
            mMasterId = gDB.GetSqlResult(_C("SELECT [masterId] FROM [slaveDevice] WHERE [macid]=?"), "", sMacId)
            ' The display mode is stored per view, so the lookup joins viewSlaves to slaveDevice
            ' on the slave id and filters by both the view id and the MAC.
            Dim nRow As DataRow = gDB.GetDataRow(_C("SELECT [viewSlaves].[displayMode] FROM [viewSlaves] INNER JOIN [slaveDevice] ON [viewSlaves].[slaveId]=[slaveDevice].[id] WHERE [viewSlaves].[viewId]=? AND [slaveDevice].[macId]=?"), nViewId, mMacId)
            Dim nDisplayMode As SlaveDisplayMode
            ' Without a row for this view, the design tab is hidden and a mode is chosen only to
            ' drive the option buttons and size combo. Counter slaves get the counter mode; all
            ' others get the small two-level standard mode.
            If nRow Is Nothing Then
                ShowDesignTab = False
                If mCounterSlave Then
                    nDisplayMode = SlaveDisplayMode.CounterSmallSize
                Else
                    nDisplayMode = SlaveDisplayMode.StandardSmallSizeTwoLevels
                End If
            Else
                ' The design tab is shown only outside setup mode and only without the
                ' productiveness module.
                If Not mSetupMode AndAlso Not mProductivenessModule Then
                    ShowDesignTab = True
                Else
                    ShowDesignTab = False
                End If
                ' The stored displayMode column is converted with CShort before being assigned to
                ' the enum.
                nDisplayMode = CShort(nRow(_C("displayMode")))
            End If
            ' load solid state combos
            Dim nId As Integer = SlaveId
            Dim sState As String = gDB.GetSqlResult(_C("SELECT [slaveState].[name] FROM [slaveStateRef] INNER JOIN [slaveState] ON [slaveStateRef].[stateId]=[slaveState].[id] WHERE [slaveStateRef].[slaveId]=? AND [slaveStateRef].[pos]=1 AND [slaveStateRef].[blink]=0"), "", nId)
            SelectState(cboSlaveState1, TranslateString(sState), False)
            ' Solid and blink rows of a tier share one colour, because SaveConfig passes the same
            ' colour combo to both. That is why the colour query filters only by pos and slaveId,
            ' not by blink.
            SelectColor(cboSlaveColor1, gDB.GetSqlResult(_C("SELECT [slaveStateRef].[color] FROM [slaveStateRef] WHERE [slaveStateRef].[slaveId]=? AND [slaveStateRef].[pos]=1"), "", nId))
            SelectProductive(cboStateProductive1, gDB.GetSqlResult(_C("SELECT [slaveStateRef].[productive] FROM [slaveStateRef] WHERE [slaveStateRef].[slaveId]=? AND [slaveStateRef].[pos]=1 AND [slaveStateRef].[blink]=0"), "", nId), False)
            sState = gDB.GetSqlResult(_C("SELECT [slaveState].[name] FROM [slaveStateRef] INNER JOIN [slaveState] ON [slaveStateRef].[stateId]=[slaveState].[id] WHERE [slaveStateRef].[slaveId]=? AND [slaveStateRef].[pos]=2 AND [slaveStateRef].[blink]=0"), "", nId)
            SelectState(cboSlaveState2, TranslateString(sState), False)
            SelectColor(cboSlaveColor2, gDB.GetSqlResult(_C("SELECT [slaveStateRef].[color] FROM [slaveStateRef] WHERE [slaveStateRef].[slaveId]=? AND [slaveStateRef].[pos]=2"), "", nId))
            SelectProductive(cboStateProductive2, gDB.GetSqlResult(_C("SELECT [slaveStateRef].[productive] FROM [slaveStateRef] WHERE [slaveStateRef].[slaveId]=? AND [slaveStateRef].[pos]=2 AND [slaveStateRef].[blink]=0"), "", nId), False)
            sState = gDB.GetSqlResult(_C("SELECT [slaveState].[name] FROM [slaveStateRef] INNER JOIN [slaveState] ON [slaveStateRef].[stateId]=[slaveState].[id] WHERE [slaveStateRef].[slaveId]=? AND [slaveStateRef].[pos]=3 AND [slaveStateRef].[blink]=0"), "", nId)
            SelectState(cboSlaveState3, TranslateString(sState), False)
            SelectColor(cboSlaveColor3, gDB.GetSqlResult(_C("SELECT [slaveStateRef].[color] FROM [slaveStateRef] WHERE [slaveStateRef].[slaveId]=? AND [slaveStateRef].[pos]=3"), "", nId))
            SelectProductive(cboStateProductive3, gDB.GetSqlResult(_C("SELECT [slaveStateRef].[productive] FROM [slaveStateRef] WHERE [slaveStateRef].[slaveId]=? AND [slaveStateRef].[pos]=3 AND [slaveStateRef].[blink]=0"), "", nId), False)
            sState = gDB.GetSqlResult(_C("SELECT [slaveState].[name] FROM [slaveStateRef] INNER JOIN [slaveState] ON [slaveStateRef].[stateId]=[slaveState].[id] WHERE [slaveStateRef].[slaveId]=? AND [slaveStateRef].[pos]=4 AND [slaveStateRef].[blink]=0"), "", nId)
            SelectState(cboSlaveState4, TranslateString(sState), False)
            SelectColor(cboSlaveColor4, gDB.GetSqlResult(_C("SELECT [slaveStateRef].[color] FROM [slaveStateRef] WHERE [slaveStateRef].[slaveId]=? AND [slaveStateRef].[pos]=4"), "", nId))
            SelectProductive(cboStateProductive4, gDB.GetSqlResult(_C("SELECT [slaveStateRef].[productive] FROM [slaveStateRef] WHERE [slaveStateRef].[slaveId]=? AND [slaveStateRef].[pos]=4 AND [slaveStateRef].[blink]=0"), "", nId), False)
            ' load productive index offstate
            SelectProductive(cboSlavesOffStateProductive, gDB.GetSqlResult(_C("SELECT [slaveDevice].[productiveOffState] FROM [slaveDevice] WHERE [slaveDevice].[id]=?"), "", nId), False)
            ' load productive index connectionerror
            SelectProductive(cboSlavesConnectionErrorProductive, gDB.GetSqlResult(_C("SELECT [slaveDevice].[productiveErrorState] FROM [slaveDevice] WHERE [slaveDevice].[id]=?"), "", nId), False)
            ' load blink state combos
            sState = gDB.GetSqlResult(_C("SELECT [slaveState].[name] FROM [slaveStateRef] INNER JOIN [slaveState] ON [slaveStateRef].[stateId]=[slaveState].[id] WHERE [slaveStateRef].[slaveId]=? AND [slaveStateRef].[pos]=1 AND [slaveStateRef].[blink]<>0"), "", nId)
            SelectState(cboSlaveBlink1, TranslateString(sState), True)
            SelectProductive(cboStateProductiveBlink1, gDB.GetSqlResult(_C("SELECT [slaveStateRef].[productive] FROM [slaveStateRef] WHERE [slaveStateRef].[slaveId]=? AND [slaveStateRef].[pos]=1 AND [slaveStateRef].[blink]<>0"), "", nId), True)
            ' The blink checkbox is ticked only when a named blink state was found for this tier,
            ' so a missing blink row leaves it clear.
            chkChannelBlink1.Checked = Not sState = ""
            sState = gDB.GetSqlResult(_C("SELECT [slaveState].[name] FROM [slaveStateRef] INNER JOIN [slaveState] ON [slaveStateRef].[stateId]=[slaveState].[id] WHERE [slaveStateRef].[slaveId]=? AND [slaveStateRef].[pos]=2 AND [slaveStateRef].[blink]<>0"), "", nId)
            SelectState(cboSlaveBlink2, TranslateString(sState), True)
            SelectProductive(cboStateProductiveBlink2, gDB.GetSqlResult(_C("SELECT [slaveStateRef].[productive] FROM [slaveStateRef] WHERE [slaveStateRef].[slaveId]=? AND [slaveStateRef].[pos]=2 AND [slaveStateRef].[blink]<>0"), "", nId), True)
            chkChannelBlink2.Checked = Not sState = ""
            sState = gDB.GetSqlResult(_C("SELECT [slaveState].[name] FROM [slaveStateRef] INNER JOIN [slaveState] ON [slaveStateRef].[stateId]=[slaveState].[id] WHERE [slaveStateRef].[slaveId]=? AND [slaveStateRef].[pos]=3 AND [slaveStateRef].[blink]<>0"), "", nId)
            SelectState(cboSlaveBlink3, TranslateString(sState), True)
            SelectProductive(cboStateProductiveBlink3, gDB.GetSqlResult(_C("SELECT [slaveStateRef].[productive] FROM [slaveStateRef] WHERE [slaveStateRef].[slaveId]=? AND [slaveStateRef].[pos]=3 AND [slaveStateRef].[blink]<>0"), "", nId), True)
            chkChannelBlink3.Checked = Not sState = ""
            sState = gDB.GetSqlResult(_C("SELECT [slaveState].[name] FROM [slaveStateRef] INNER JOIN [slaveState] ON [slaveStateRef].[stateId]=[slaveState].[id] WHERE [slaveStateRef].[slaveId]=? AND [slaveStateRef].[pos]=4 AND [slaveStateRef].[blink]<>0"), "", nId)
            SelectState(cboSlaveBlink4, TranslateString(sState), True)
            SelectProductive(cboStateProductiveBlink4, gDB.GetSqlResult(_C("SELECT [slaveStateRef].[productive] FROM [slaveStateRef] WHERE [slaveStateRef].[slaveId]=? AND [slaveStateRef].[pos]=4 AND [slaveStateRef].[blink]<>0"), "", nId), True)
            chkChannelBlink4.Checked = Not sState = ""
            ' Several display modes share one design option, and the size part of the mode is
            ' restored separately by SetDisplayModeComboState. Unknown modes fall back to the
            ' standard design.
            Select Case nDisplayMode
                Case SlaveDisplayMode.StandardSmallSizeTwoLevels, SlaveDisplayMode.StandardBigSizeTwoLevels
                    optDesignStandard.Checked = True
                Case SlaveDisplayMode.StandardSmallSizeFourLevels, SlaveDisplayMode.StandardWithAdditionalTitleSmallSizeTwoLevels
                    optDesignTower.Checked = True
                Case SlaveDisplayMode.StandardSmallSizeSingleLamp, SlaveDisplayMode.StandardBigSizeSingleLamp, SlaveDisplayMode.ErrorSymbolSmallSize
                    optDesignSingleLamp.Checked = True
                Case SlaveDisplayMode.CounterSmallSize
                    optDesignCounter.Checked = True
                Case Else
                    optDesignStandard.Checked = True
            End Select
            SetDisplayModeComboState(nDisplayMode)
            SetSlaveShiftAssignmentDataSource(nId)
        End If

        ' Taken after either branch has filled the combos, so it reflects the loaded or default
        ' selection at the moment loading ends.
        mOriginalCounterTier = GetCounterTier()

        ' Not binds tighter than Or, so productive columns are shown when IsShowProductiveEnabled
        ' returns False or when the productiveness module is present.
        Dim showProductive As Boolean = Not IsShowProductiveEnabled() Or bProductivenessMod
        chkShowProductive.Checked = showProductive
        ' show productivity if enabled
        SetProductiveVisibility(showProductive)
        SetTowerState()
    End Sub

    ''' <summary>
    ''' Fetches the shift assignment list for the given slave id from gService and hands it to the
    ''' shift panel. LoadConfig passes 0 for a device not yet in the database.
    ''' </summary>
    Private Sub SetSlaveShiftAssignmentDataSource(ByVal slaveId As Integer)
        Dim shifts As IList(Of DTO.SlaveConfigShiftInfo) = gService.GetSlaveConfigShiftInfo(slaveId)
        SlaveConfigShiftPanelControl.SetDataSource(shifts)
    End Sub

    ''' <summary>
    ''' Defaults for SlaveWinControl devices. Every tier gets both a solid and a blink state, each
    ''' marked productive, with the colours green, yellow, red and blue for tiers 1 to 4. The tier
    ''' names are passed through TranslateString first.
    ''' </summary>
    Private Sub SelectDefaultControlStates()
        chkChannelBlink1.Checked = True
        chkChannelBlink2.Checked = True
        chkChannelBlink3.Checked = True
        chkChannelBlink4.Checked = True
        SelectDefaultControlState(TranslateString("Stufe 1"), TranslateString("Stufe 1 blinkend"), Configuration.Colors.ColorGreenString, cboSlaveState1, cboSlaveBlink1, cboSlaveColor1, cboStateProductive1, cboStateProductiveBlink1)
        SelectDefaultControlState(TranslateString("Stufe 2"), TranslateString("Stufe 2 blinkend"), Configuration.Colors.ColorYellowString, cboSlaveState2, cboSlaveBlink2, cboSlaveColor2, cboStateProductive2, cboStateProductiveBlink2)
        SelectDefaultControlState(TranslateString("Stufe 3"), TranslateString("Stufe 3 blinkend"), Configuration.Colors.ColorRedString, cboSlaveState3, cboSlaveBlink3, cboSlaveColor3, cboStateProductive3, cboStateProductiveBlink3)
        SelectDefaultControlState(TranslateString("Stufe 4"), TranslateString("Stufe 4 blinkend"), Configuration.Colors.ColorBlueString, cboSlaveState4, cboSlaveBlink4, cboSlaveColor4, cboStateProductive4, cboStateProductiveBlink4)
    End Sub

    Private Sub SelectDefaultControlState(ByVal solidName As String, ByVal blinkName As String, ByVal color As String, ByVal stateCombo As ComboBox, ByVal stateBlinkCombo As ComboBox, ByVal colorCombo As ComboBox, ByVal productiveCombo As ComboBox, ByVal productiveBlinkCombo As ComboBox)
        ' Clearing the selection first detaches the combo from any previously selected entry
        ' before the name is written as its text.
        stateCombo.SelectedIndex = -1
        stateCombo.Text = solidName
        stateBlinkCombo.SelectedIndex = -1
        stateBlinkCombo.Text = blinkName
        SelectColor(colorCombo, color)
        ' The last argument is False for the solid combo and True for the blink combo, matching
        ' the flags used throughout LoadConfig.
        SelectProductive(productiveCombo, CInt(ProductiveState.Productive), False)
        SelectProductive(productiveBlinkCombo, CInt(ProductiveState.Productive), True)
    End Sub

    ''' <summary>
    ''' Defaults for all other device types. Blink is switched off on all four tiers, and each solid
    ''' tier is filled from slaveState.
    ''' </summary>
    Private Sub SelectDefaultConfigStates()
        chkChannelBlink1.Checked = False
        chkChannelBlink2.Checked = False
        chkChannelBlink3.Checked = False
        chkChannelBlink4.Checked = False
        SelectDefaultConfigState(1, cboSlaveState1, cboSlaveColor1, cboStateProductive1)
        SelectDefaultConfigState(2, cboSlaveState2, cboSlaveColor2, cboStateProductive2)
        SelectDefaultConfigState(3, cboSlaveState3, cboSlaveColor3, cboStateProductive3)
        SelectDefaultConfigState(4, cboSlaveState4, cboSlaveColor4, cboStateProductive4)
    End Sub

    Private Sub SelectDefaultConfigState(ByVal pos As Integer, ByVal stateCombo As ComboBox, ByVal colorCombo As ComboBox, ByVal productiveCombo As ComboBox)
        ' A tier's default is the slaveState row whose defSlavePos equals pos, excluding the
        ' internalState 3 row that LoadConfig handles separately for counter slaves. If no row
        ' matches, the empty result is still passed through TranslateString and the Select
        ' helpers.
        Dim sState As String = gDB.GetSqlResult(_C("SELECT [slaveState].[name] FROM [slaveState] WHERE [slaveState].[defSlavePos]=? AND [slaveState].[internalState]<>3"), "", pos)
        SelectState(stateCombo, TranslateString(sState), False)
        SelectColor(colorCombo, gDB.GetSqlResult(_C("SELECT [slaveState].[defColor] FROM [slaveState] WHERE [slaveState].[defSlavePos]=? AND [slaveState].[internalState]<>3"), "", pos))
        SelectProductive(productiveCombo, gDB.GetSqlResult(_C("SELECT [slaveState].[defProductive] FROM [slaveState] WHERE [slaveState].[defSlavePos]=? AND [slaveState].[internalState]<>3"), "", pos), False)
    End Sub

    ''' <summary>
    ''' Rebuilds the size combo so it offers only sizes valid for the mode, then selects the size
    ''' the mode encodes. Small is added only for single-lamp and error-symbol modes, Big for every
    ''' mode except the counter mode, and Standard always. Example: CounterSmallSize yields only
    ''' Standard, while ErrorSymbolSmallSize yields Small, Standard and Big with Small selected.
    ''' </summary>
    Private Sub SetDisplayModeComboState(ByVal displayMode As SlaveDisplayMode)
        cboDisplaySize.Items.Clear()
        Select Case displayMode
            Case SlaveDisplayMode.StandardSmallSizeSingleLamp, SlaveDisplayMode.StandardBigSizeSingleLamp, SlaveDisplayMode.ErrorSymbolSmallSize
                cboDisplaySize.Items.Add(DisplaySizeComboEntry.Small)
        End Select
        cboDisplaySize.Items.Add(DisplaySizeComboEntry.Standard)
        If displayMode <> SlaveDisplayMode.CounterSmallSize Then
            cboDisplaySize.Items.Add(DisplaySizeComboEntry.Big)
        End If
        Select Case displayMode
            Case SlaveDisplayMode.ErrorSymbolSmallSize
                cboDisplaySize.SelectedItem = DisplaySizeComboEntry.Small
            ' StandardSmallSizeFourLevels counts as Big because the tower design uses the Big
            ' entry for its four-level mode, and GetDisplayMode maps it back the same way.
            Case SlaveDisplayMode.StandardBigSizeTwoLevels, SlaveDisplayMode.StandardSmallSizeFourLevels, SlaveDisplayMode.StandardBigSizeSingleLamp
                cboDisplaySize.SelectedItem = DisplaySizeComboEntry.Big
            Case Else
                cboDisplaySize.SelectedItem = DisplaySizeComboEntry.Standard
        End Select
    End Sub

    ''' <summary>
    ''' Returns False without saving when ValidateConfig fails. Otherwise it builds a SaveDeviceInfo
    ''' from the member fields and current selections, hands it with mViewId to
    ''' SaveDeviceConfigHandler, and returns True.
    ''' </summary>
    Public Function SaveConfig() As Boolean
        ' validate first
        If Not ValidateConfig() Then
            Return False
        End If

        Dim saveInfo As New Helper.SaveDeviceInfo
        saveInfo.MacId = mMacId
        saveInfo.Name = txtSlaveName.Text
        saveInfo.MasterId = mMasterId
        saveInfo.DeviceType = mDeviceType
        saveInfo.FWRevision = mFirmwareRevision
        ' Both productive combos must hold a selected ProductiveComboEntry, since its Id is the
        ' value stored.
        saveInfo.ProductiveOffState = CType(cboSlavesOffStateProductive.SelectedItem, SlaveConfig.ProductiveComboEntry).Id
        saveInfo.ProductiveErrorState = CType(cboSlavesConnectionErrorProductive.SelectedItem, SlaveConfig.ProductiveComboEntry).Id

        ' The four solid entries are added first, then the four blink entries.
        saveInfo.TierInfos.Add(CreateSlaveSolidTierInfo(1, cboSlaveState1, cboSlaveColor1, cboStateProductive1))
        saveInfo.TierInfos.Add(CreateSlaveSolidTierInfo(2, cboSlaveState2, cboSlaveColor2, cboStateProductive2))
        saveInfo.TierInfos.Add(CreateSlaveSolidTierInfo(3, cboSlaveState3, cboSlaveColor3, cboStateProductive3))
        saveInfo.TierInfos.Add(CreateSlaveSolidTierInfo(4, cboSlaveState4, cboSlaveColor4, cboStateProductive4))

        ' Each blink entry reuses its tier's solid colour combo, so a tier's solid and blink rows
        ' always get the same colour. Each entry also receives the tier's blink checkbox.
        saveInfo.TierInfos.Add(CreateSlaveBlinkTierInfo(1, chkChannelBlink1, cboSlaveBlink1, cboSlaveColor1, cboStateProductiveBlink1))
        saveInfo.TierInfos.Add(CreateSlaveBlinkTierInfo(2, chkChannelBlink2, cboSlaveBlink2, cboSlaveColor2, cboStateProductiveBlink2))
        saveInfo.TierInfos.Add(CreateSlaveBlinkTierInfo(3, chkChannelBlink3, cboSlaveBlink3, cboSlaveColor3, cboStateProductiveBlink3))
        saveInfo.TierInfos.Add(CreateSlaveBlinkTierInfo(4, chkChannelBlink4, cboSlaveBlink4, cboSlaveColor4, cboStateProductiveBlink4))
        ' The display mode is sent only when the design tab is shown, which means only for a
        ' device with a viewSlaves row for this view. Otherwise it is left unset here.
        If ShowDesignTab Then
            saveInfo.DisplayMode = GetDisplayMode()
        End If

        Helper.SaveDeviceConfigHandler.SaveDeviceConfig(saveInfo, mViewId)

        Return True
    End Function

    ''' <summary>
    ''' Combines the chosen design option and size into a display mode, reversing the mapping
    ''' applied by LoadConfig and SetDisplayModeComboState. Example: tower with Big gives
    ''' StandardSmallSizeFourLevels, and tower with any other size gives
    ''' StandardWithAdditionalTitleSmallSizeTwoLevels. Every design except counter needs a size item
    ''' to be selected.
    ''' </summary>
    Private Function GetDisplayMode() As Integer
        If optDesignSingleLamp.Checked Then
            If CType(cboDisplaySize.SelectedItem, DisplaySizeComboEntry).Value = DisplaySize.Big Then
                Return SlaveDisplayMode.StandardBigSizeSingleLamp
            ElseIf CType(cboDisplaySize.SelectedItem, DisplaySizeComboEntry).Value = DisplaySize.Small Then
                Return SlaveDisplayMode.ErrorSymbolSmallSize
            Else
                Return SlaveDisplayMode.StandardSmallSizeSingleLamp
            End If
        ElseIf optDesignTower.Checked Then
            If CType(cboDisplaySize.SelectedItem, DisplaySizeComboEntry).Value = DisplaySize.Big Then
                Return SlaveDisplayMode.StandardSmallSizeFourLevels
            Else
                Return SlaveDisplayMode.StandardWithAdditionalTitleSmallSizeTwoLevels
            End If
        ElseIf optDesignStandard.Checked Then
            If CType(cboDisplaySize.SelectedItem, DisplaySizeComboEntry).Value = DisplaySize.Big Then
                Return SlaveDisplayMode.StandardBigSizeTwoLevels
            Else
                Return SlaveDisplayMode.StandardSmallSizeTwoLevels
            End If
        ElseIf optDesignCounter.Checked Then
            ' The counter design ignores the size combo, which offers only Standard for that mode.
            Return SlaveDisplayMode.CounterSmallSize
        Else
            ' With no option checked, the standard small two-level mode is used, the same fallback
            ' LoadConfig uses for non-counter slaves.
            Return SlaveDisplayMode.StandardSmallSizeTwoLevels
        End If
    End Function
End Class
