Public NotInheritable Class SlaveRuntimeToolBox
	Private Sub New()
	End Sub

	''' <summary>
	''' This is filled once and then shared by all calls; it is never cleared, so renamed states
	''' keep their first translation.
	''' </summary>
	Private Shared mdTransStateNames As Dictionary(Of Integer, String)

	Public Shared Function GetMultiFloatBarData(options As CalculationsOptions, progressInfo As IProgress, db As GARNELIA.WIN.Data.SqlDatabase, cancel As Threading.CancellationToken) As GARNELIA.WIN.DB.DTO.SlaveRuntimeResult
		Dim datTable As DataTable
		Dim colVisibleStates As New List(Of StateDrawInfo)
		Dim infOff, infError As StateDrawInfo
		Dim isFirstRecord As Boolean = True
		Dim datPrev As DateTime
		Dim nMaxDisplayedBars As Integer = 4
		Dim result As GARNELIA.WIN.DB.DTO.SlaveRuntimeResult = New GARNELIA.WIN.DB.DTO.SlaveRuntimeResult()
		Dim dateStart As DateTime = options.StartDate
		Dim dateEnd As DateTime = options.EndDate
		cancel.ThrowIfCancellationRequested()

		InitializeTranslationDictionary(db)

		result.StartDate = dateStart
		result.EndDate = dateEnd
		result.Title = options.Title

		colVisibleStates = GetStateDrawInfoList(db)

		For Each sel In options.SelectedSlaves
			Dim info As GARNELIA.WIN.DB.DTO.SlaveRuntimeInfo
			cancel.ThrowIfCancellationRequested()
			info = New GARNELIA.WIN.DB.DTO.SlaveRuntimeInfo
			info.SlaveId = sel.SlaveId
			info.SlaveName = sel.SlaveName

			result.Slaves.Add(info)
		Next

		For Each sel In options.SelectedSlaves
			cancel.ThrowIfCancellationRequested()
			Dim nSlaveId, nStep As Integer
			Dim currRecord As GARNELIA.WIN.DB.DTO.SlaveRuntimeData
			Dim info As GARNELIA.WIN.DB.DTO.SlaveRuntimeInfo
			Dim isCanceled As Boolean


			'Get Slave Info
			nSlaveId = sel.SlaveId

			'Get Record
			currRecord = New GARNELIA.WIN.DB.DTO.SlaveRuntimeData()

			' Single throws if the same SlaveId is selected twice.
			info = result.Slaves.Where(Function(qItem) qItem.SlaveId = nSlaveId).Single()

			'Colored DrawInfo objects of this slave for backend calculations
			infOff = CreateOffStateDrawInfo(nSlaveId, db)
			infError = CreateErrorStateDrawInfo(nSlaveId, db)

			isFirstRecord = True
			isCanceled = False
			' 1-based position used for progress. For example, the 2nd of 4 slaves reports 50.
			nStep = options.SelectedSlaves.IndexOf(sel) + 1
			progressInfo.Progress(CLng(Math.Abs(CDbl(nStep) / options.SelectedSlaves.Count * 100)), 100, "", Translate._T("Lade %slave% - Daten..."), isCanceled)
			cancel.ThrowIfCancellationRequested()


			'Get Slave Runtime Data from the db
			datTable = db.GetDataTable(Translate._C("SELECT [datStart], [datEnd], [channel1], [channel2], [channel3], [channel4], [error] FROM [slaveData] WHERE [slaveId]=? AND [datStart]<? AND [datEnd]>? ORDER BY [datStart] ASC, [datEnd] ASC"), sel.SlaveId, GARNELIA.WIN.Data.ToolBox.SqlFormatDateTime(dateEnd), GARNELIA.WIN.Data.ToolBox.SqlFormatDateTime(dateStart))

			'Iterate the Slave Runtime DB results starting with the first
			For Each datRow As DataRow In datTable.Rows
				' Channel 4 goes into index 0 and channel 1 into index 3 (nMaxDisplayedBars -
				' channel).
				Dim stateInfo(0 To 3) As GARNELIA.WIN.DB.DTO.SlaveRuntimeStateItem

				' These are read before the row is clipped below, so state items keep the
				' unclipped database times while the record uses the clipped ones.
				Dim dateStart_DB As DateTime = CDate(datRow(Translate._C("datStart")))
				Dim dateEnd_DB As DateTime = CDate(datRow(Translate._C("datEnd")))

				'start date in DB before timespan start date? -> set to start of time span
                If datRow(Translate._C("datStart")) < dateStart Then datRow(Translate._C("datStart")) = dateStart
				If datRow(Translate._C("datEnd")) > dateEnd Then datRow(Translate._C("datEnd")) = dateEnd

				If isFirstRecord Then
					If dateStart < datRow(Translate._C("datStart")) Then
						currRecord.StartTime = dateStart
						currRecord.EndTime = CDate(datRow(Translate._C("datStart")))
						currRecord.StateInfo = {New GARNELIA.WIN.DB.DTO.SlaveRuntimeStateItem(infError, dateStart, dateStart_DB)}
						info.SlaveRuntimeDataSource.Add(currRecord)
					End If
					isFirstRecord = False
				Else
					' Gaps of up to one second count as continuous. For example, an end of
					' 10:00:00 and a next start of 10:00:01 add no missing-data span.
					If datPrev.AddSeconds(1) < datRow(Translate._C("datStart")) Then
						'we've noticed one missing line in the db: between end and start there are missing seconds
						currRecord.StartTime = datPrev
						currRecord.EndTime = CDate(datRow(Translate._C("datStart")))
						currRecord.StateInfo = {New GARNELIA.WIN.DB.DTO.SlaveRuntimeStateItem(infError, datPrev, dateStart_DB)}
						info.SlaveRuntimeDataSource.Add(currRecord)
					End If
				End If
				currRecord.StartTime = datRow(Translate._C("datStart"))
				currRecord.EndTime = datRow(Translate._C("datEnd"))

				' The error flag wins over any channel values; all four channels at zero means
				' off.
				If datRow(Translate._C("error")) <> 0 Then
					currRecord.StateInfo = {New GARNELIA.WIN.DB.DTO.SlaveRuntimeStateItem(infError, dateStart_DB, dateEnd_DB)}
				ElseIf datRow(Translate._C("channel1")) = 0 And datRow(Translate._C("channel2")) = 0 And datRow(Translate._C("channel3")) = 0 And datRow(Translate._C("channel4")) = 0 And datRow(Translate._C("error")) = 0 Then
					currRecord.StateInfo = {New GARNELIA.WIN.DB.DTO.SlaveRuntimeStateItem(infOff, dateStart_DB, dateEnd_DB)}
				Else
					'Iterate channels
					For channel = nMaxDisplayedBars To 1 Step -1
						cancel.ThrowIfCancellationRequested()
						Dim invisibleStates As Boolean = False
						Dim drawInfo As StateDrawInfo = Nothing
						Dim colorKey As Integer
						Dim dbChannelValue As Integer

						colorKey = channel

						dbChannelValue = CInt(datRow(Translate._C("channel%1", CStr(channel))))

						'Check, if the channel value is not in the visible states
						For Each oItem In colVisibleStates
							cancel.ThrowIfCancellationRequested()
							' This is set when the value is a visible state of this slave at any
							' position. drawInfo below is set only when the position also matches
							' this channel.
							If oItem.SlaveId = nSlaveId AndAlso oItem.StateId = dbChannelValue Then
								'Signal true = 'DB State is not null and in the invisible states of the slave'
								invisibleStates = True
							End If

							'Look for the current DrawInfo --> set that only if the state is visible
							If oItem.SlaveId = nSlaveId AndAlso oItem.Pos = colorKey AndAlso oItem.StateId = dbChannelValue Then
								drawInfo = oItem
							End If
						Next

						' A nonzero value with no visible entry for this slave falls back to the
						' non-blinking entry at this position. That gives Nothing if there is none
						' and throws if there are several. Otherwise drawInfo may stay Nothing,
						' for example when the value is 0, and the tooltip passes skip such items.
						If dbChannelValue <> 0 AndAlso invisibleStates = False AndAlso drawInfo Is Nothing Then
							'DB State is not null and not in the selected states --> set that as off state (visually)
							stateInfo(nMaxDisplayedBars - channel) = New GARNELIA.WIN.DB.DTO.SlaveRuntimeStateItem(colVisibleStates.Where(Function(qItem) qItem.SlaveId = nSlaveId And qItem.Pos = colorKey And qItem.Blink = False).SingleOrDefault(), dateStart_DB, dateEnd_DB)
						Else
							'Set the calculated drawInfo as the current state
							stateInfo(nMaxDisplayedBars - channel) = New GARNELIA.WIN.DB.DTO.SlaveRuntimeStateItem(drawInfo, dateStart_DB, dateEnd_DB)
						End If
					Next

					currRecord.StateInfo = stateInfo
				End If
				info.SlaveRuntimeDataSource.Add(currRecord)
				datPrev = datRow(Translate._C("datEnd"))
			Next

			'Determine start and end of last DB record
			Dim nEndTime As DateTime = If(dateEnd < result.FutureLimit, dateEnd, result.FutureLimit)
			' No rows at all means the whole period is drawn as one missing-data span.
			If isFirstRecord Then
				currRecord.StartTime = dateStart
				currRecord.EndTime = nEndTime
				currRecord.StateInfo = {New GARNELIA.WIN.DB.DTO.SlaveRuntimeStateItem(infError, dateStart, nEndTime)}
				info.SlaveRuntimeDataSource.Add(currRecord)
			ElseIf datPrev < dateEnd Then
				currRecord.StartTime = datPrev
				currRecord.EndTime = nEndTime
				currRecord.StateInfo = {New GARNELIA.WIN.DB.DTO.SlaveRuntimeStateItem(infError, datPrev, nEndTime)}
				info.SlaveRuntimeDataSource.Add(currRecord)
			End If

			cancel.ThrowIfCancellationRequested()
			CalculateTooltipStartEnd(info.SlaveRuntimeDataSource)
			datTable.Dispose()
			datTable = Nothing
		Next
		colVisibleStates = Nothing
		infOff = Nothing
		infError = Nothing

		cancel.ThrowIfCancellationRequested()
		Return result
	End Function

	''' <summary>
	''' Both passes index the first and last record, so an empty list must return here.
	''' </summary>
	Private Shared Sub CalculateTooltipStartEnd(dataList As List(Of GARNELIA.WIN.DB.DTO.SlaveRuntimeData))
		If dataList.Count = 0 Then
			Return
		End If

		Try
			CalculateTooltipStart(dataList)
			CalculateTooltipEnd(dataList)
		Catch ex As Threading.ThreadAbortException
			'do nothing and throw
			Throw
		Finally
			'we need that finally block here, otherwise the exceptions are thrown anyways but without the code inside the finally block
		End Try

	End Sub

	''' <summary>
	''' For each drawn state, stores the start of the continuous run it belongs to. For example,
	''' state 7 in records 10:00-10:05 and 10:05-10:10 gives both records a StartTooltip of 10:00.
	''' </summary>
	Private Shared Sub CalculateTooltipStart(dataList As List(Of GARNELIA.WIN.DB.DTO.SlaveRuntimeData))
		Dim dictStatesStartOverall As New Dictionary(Of Integer, DateTime?)
		Dim firstItem As GARNELIA.WIN.DB.DTO.SlaveRuntimeData = dataList(0)

		'init with first entry
		For Each stateItem In firstItem.StateInfo
			If stateItem.DrawInfo IsNot Nothing Then
				dictStatesStartOverall(stateItem.DrawInfo.StateId) = firstItem.StartTime
			End If
		Next

        'calculate

        For i = 0 To dataList.Count - 1
            Dim setList As Integer()
            Dim cur As GARNELIA.WIN.DB.DTO.SlaveRuntimeData = dataList(i)
            If i > 0 Then
                'we are not the first entry
                'get previous
                Dim prev As GARNELIA.WIN.DB.DTO.SlaveRuntimeData = dataList(i - 1)
                ' Both arrays are built the same way: this one holds the states drawn in cur and
                ' the next one holds those drawn in prev. A state in cur but not in prev starts a
                ' new run at cur.StartTime; a state in prev but not in cur has ended and is
                ' cleared.
                Dim setPrev As Integer() = (From qItem In cur.StateInfo
                                            Where qItem.DrawInfo IsNot Nothing
                                            Select qItem.DrawInfo.StateId).ToArray()
                Dim setCur As Integer() = (From qItem In prev.StateInfo
                                           Where qItem.DrawInfo IsNot Nothing
                                           Select qItem.DrawInfo.StateId).ToArray()

                setList = setPrev.Intersect(setCur).ToArray()
                For Each stateId In setList
                    ' A state shared by both records still restarts its run when the records do
                    ' not touch. Gaps of one second or less get no filler span, so such a gap can
                    ' reach here.
                    If prev.EndTime < cur.StartTime Then
                        'there is a gap -> hover at start of cur
                        dictStatesStartOverall(stateId) = cur.StartTime
                    End If
                Next

                For Each stateItem In setPrev.Except(setList)
                    'state no longer in current list -> set to start of cur
                    dictStatesStartOverall(stateItem) = cur.StartTime
                Next

                For Each stateItem In setCur.Except(setList)
                    'state new in current list -> delete from overall list
                    dictStatesStartOverall(stateItem) = Nothing
                Next
            End If

            For j = 0 To cur.StateInfo.Count - 1
                Dim stateItem = cur.StateInfo(j)
                ' Every state drawn in cur already has a key at this point, either from the
                ' first-record init or from the loop above, so the lookup cannot miss.
                If stateItem.DrawInfo IsNot Nothing AndAlso dictStatesStartOverall(stateItem.DrawInfo.StateId) IsNot Nothing Then
                    'state item is active in list -> calculate tooltip

                    stateItem.StartTooltip = CDate(dictStatesStartOverall(stateItem.DrawInfo.StateId))
                    ' Assigning the item back keeps the change even when the item is a value type.
                    cur.StateInfo(j) = stateItem
                End If
            Next

            dataList(i) = cur
        Next

    End Sub

	''' <summary>
	''' For each drawn state, stores the end of its continuous run, so both records in that example
	''' get an EndTooltip of 10:10.
	''' </summary>
	Private Shared Sub CalculateTooltipEnd(dataList As List(Of GARNELIA.WIN.DB.DTO.SlaveRuntimeData))
		Dim dictStatesEndOverall As New Dictionary(Of Integer, DateTime?)
		Dim lastItem As GARNELIA.WIN.DB.DTO.SlaveRuntimeData = dataList(dataList.Count - 1)

		'init with last entry
		For Each stateItem In lastItem.StateInfo
			If stateItem.DrawInfo IsNot Nothing Then
				dictStatesEndOverall(stateItem.DrawInfo.StateId) = lastItem.EndTime
			End If
		Next

        'calculate

        For i = dataList.Count - 1 To 0 Step -1
            Dim cur As GARNELIA.WIN.DB.DTO.SlaveRuntimeData = dataList(i)
            If i < dataList.Count - 1 Then
                'we are not the last entry
                'get next
                Dim prev As GARNELIA.WIN.DB.DTO.SlaveRuntimeData = dataList(i + 1)
                ' Mirror of the start pass walking backwards: this array holds cur's states and
                ' the next one holds the states of the following record.
                Dim setPrev As Integer() = (From qItem In cur.StateInfo
                                            Where qItem.DrawInfo IsNot Nothing
                                            Select qItem.DrawInfo.StateId).ToArray()
                Dim setCur As Integer() = (From qItem In prev.StateInfo
                                           Where qItem.DrawInfo IsNot Nothing
                                           Select qItem.DrawInfo.StateId).ToArray()

                Dim setList As Integer() = setPrev.Intersect(setCur).ToArray()
                For Each stateId In setList
                    If prev.StartTime > cur.EndTime Then
                        'there is a gap -> hover at end of cur
                        dictStatesEndOverall(stateId) = cur.EndTime
                    End If
                Next

                For Each stateItem In setPrev.Except(setList)
                    'state no longer in current list -> set to end of cur
                    dictStatesEndOverall(stateItem) = cur.EndTime
                Next

                For Each stateItem In setCur.Except(setList)
                    'state new in current list -> delete from overall list
                    dictStatesEndOverall(stateItem) = Nothing
                Next
            End If

            For j = 0 To cur.StateInfo.Count - 1
                Dim stateItem = cur.StateInfo(j)
                If stateItem.DrawInfo IsNot Nothing AndAlso dictStatesEndOverall(stateItem.DrawInfo.StateId) IsNot Nothing Then
                    'state item is active in list -> calculate tooltip

                    stateItem.EndTooltip = CDate(dictStatesEndOverall(stateItem.DrawInfo.StateId))
                    cur.StateInfo(j) = stateItem
                End If
            Next

            dataList(i) = cur
        Next
    End Sub

	Private Shared Function GetStateDrawInfoList(db As GARNELIA.WIN.Data.SqlDatabase) As List(Of StateDrawInfo)
		Dim datTable As DataTable
		Dim result As List(Of StateDrawInfo)
		Dim datRow As DataRow
		Dim infItem As StateDrawInfo

		result = New List(Of StateDrawInfo)

		'get visible states
		datTable = db.GetDataTable(Translate._C("SELECT [slaveState].[id], [slaveState].[name], [slaveStateRef].[color], [slaveStateRef].[blink], [slaveStateRef].[pos], [slaveStateRef].[slaveId] FROM [slaveStateRef] INNER JOIN [slaveState] ON [slaveStateRef].[stateId]=[slaveState].[id] WHERE [slaveStateRef].[color]<>?"), Configuration.Colors.ColorCounterString)

		For Each datRow In datTable.Rows
			infItem = New StateDrawInfo
			infItem.SlaveId = datRow(Translate._C("slaveId"))
			infItem.Pos = datRow(Translate._C("pos"))
			infItem.StateId = datRow(Translate._C("id"))
			' Blinking states are drawn hatched.
			infItem.Blink = datRow(Translate._C("blink")) <> 0
			infItem.Name = GetTranslatedStateName(datRow(Translate._C("id")), db)
			infItem.Color = Util.ColorFromString(datRow(Translate._C("color")))
			infItem.Hatched = infItem.Blink
			result.Add(infItem)
		Next

		Return result

	End Function

	Private Shared Function CreateOffStateDrawInfo(nSlaveId As Integer, db As GARNELIA.WIN.Data.SqlDatabase) As StateDrawInfo
		Dim result As StateDrawInfo
		Dim datRow As DataRow

		result = New StateDrawInfo

		'get offstate
		datRow = db.GetDataRow(Translate._C("SELECT [slaveState].[name], [slaveState].[id], [slaveState].[defColor] AS [color] FROM [slaveState] WHERE [slaveState].[internalState]=1"))
		' Pos -1 never equals a channel position of 1 to 4, so this info cannot be picked by the
		' per-channel matching.
		result.Pos = -1
		result.SlaveId = nSlaveId
		result.Name = GetTranslatedStateName(datRow(Translate._C("id")), db)
		result.Color = Util.ColorFromString(datRow(Translate._C("color")))
		result.Hatched = False
		result.StateId = datRow(Translate._C("id"))

		Return result
	End Function

	Private Shared Function CreateErrorStateDrawInfo(nSlaveId As Integer, db As GARNELIA.WIN.Data.SqlDatabase) As StateDrawInfo
		Dim result As StateDrawInfo
		Dim datRow As DataRow

		result = New StateDrawInfo

		'get errorstate
		datRow = db.GetDataRow(Translate._C("SELECT [slaveState].[name], [slaveState].[id], [slaveState].[defColor] AS [color] FROM [slaveState] WHERE [slaveState].[internalState]=2"))
		' Pos -1 never equals a channel position of 1 to 4, so this info cannot be picked by the
		' per-channel matching.
		result.Pos = -1
		result.SlaveId = nSlaveId
		result.Name = GetTranslatedStateName(datRow(Translate._C("id")), db)
		result.Color = Util.ColorFromString(datRow(Translate._C("color")))
		result.Hatched = False
		result.StateId = datRow(Translate._C("id"))

		Return result
	End Function

	Private Shared Sub InitializeTranslationDictionary(db As GARNELIA.WIN.Data.SqlDatabase)
		Dim dt As DataTable
		If mdTransStateNames Is Nothing Then
			mdTransStateNames = New Dictionary(Of Integer, String)
			'get all states
			dt = db.GetDataTable(Translate._C("SELECT [name], [id] FROM [slaveState]"))
			For Each row As DataRow In dt.Rows
				If mdTransStateNames.ContainsKey(CInt(row(Translate._C("id")))) Then
					'already handled
				Else
					mdTransStateNames.Add(CInt(row(Translate._C("id"))), Translate.TranslateString(CStr(row(Translate._C("name")))))
				End If
			Next
        End If
	End Sub

	''' <summary>
	''' Ids not loaded at startup are queried one at a time and cached. A missing row gives the
	''' default "" as the name.
	''' </summary>
	Private Shared Function GetTranslatedStateName(stateId As Integer, db As GARNELIA.WIN.Data.SqlDatabase)
		If mdTransStateNames.ContainsKey(stateId) Then
			Return mdTransStateNames(stateId)
		Else

			'We did not add every state to the dictionary in InitializeTranslationDictionary.
			'That is because there may be states in the database that are no longer in the internal data.
			'Those states are not part of InitializeTranslationDictionary. The added code below adds
			'missing states to the dictionary.
			Dim stateName As String
			stateName = Translate.TranslateString(db.GetSqlResult(Translate._C("SELECT [slaveState].[name] FROM [slaveState] WHERE [slaveState].[id]=?"), "", stateId))
			mdTransStateNames.Add(stateId, stateName)
			Return mdTransStateNames(stateId)
		End If

	End Function

End Class
