Imports System.Threading
Imports GARNELIA.WIN.Modules.SlaveRuntime

Partial Class frmSlaveRuntime

    ''' <summary>
    ''' cancel is passed ByRef, so the called method can set it and the caller sees the change.
    ''' </summary>
    Private Delegate Sub ProgressDelegate(pos As Long, count As Long, tag As Object, info As String, ByRef cancel As Boolean)
    Private Delegate Sub ShowStatusPanelDelegate(options As SlaveRuntimeDisplayStatusOptions)

    ''' <summary>
    ''' Each call counts one request in mRefreshRequests; only one pass runs at a time. A call that
    ''' arrives while a pass runs cancels it, and the running loop starts a new pass with the current
    ''' settings (the pattern of frmProductiveness.RefreshActionAsync).
    ''' </summary>
    Private Async Sub RefreshActionAsync()
        ' The checks below read form controls, so a call from another thread is re-run on the UI
        ' thread and the Await further down resumes there.
        If InvokeRequired Then
            Invoke(Sub() RefreshActionAsync())
            Exit Sub
        End If

        ' A disabled shift combo counts as no selection, and IsSelectionValid accepts no
        ' selection.
        Dim selection As ShiftSelectionComboBoxEntry = If(ShiftSelectionComboBox.Enabled, GetSelectedShiftSelectionComboBoxEntry(), Nothing)
        If Not IsSelectionValid(selection, GetSelectedSlaves()) Then
            MsgBox(Translate._T("Die ausgewählte Schicht steht nicht mehr zur Verfügung!") & vbCrLf & Translate._T("Auswahl wird zurückgesetzt."), MsgBoxStyle.Exclamation, gsAppTitle)
            FillShiftSelectionComboBox()
            Exit Sub
        End If
        If GetSelectedSlaves().Count = 0 Then
            ShowStatusPanel(SlaveRuntimeDisplayStatusOptions.CreateNew(SlaveRuntimeDisplayStatusType.PleaseSelectSlaveToDisplay))
            Exit Sub
        End If
        If GetEndDate(True) < GetStartDate(True) Then
            MsgBox(Translate._T("Ungültiger Zeitraum ausgewählt. Das 'von Datum' muss vor dem 'bis Datum' liegen!"), MsgBoxStyle.Exclamation, gsAppTitle)
            Exit Sub
        End If

        ' The progress of the calculation comes back through the window's handle.
        If Not IsHandleCreated Then CreateHandle()
        ' Counting and cancelling happen under the same lock that swaps the token source. For
        ' example, a second call raises the count to 2, cancels the running pass and returns, and
        ' the running loop then starts the new pass.
        SyncLock mStartRefreshLock
            If Interlocked.Increment(mRefreshRequests) > 1 Then
                mCancelTokenSource?.Cancel()
                Exit Sub
            End If
        End SyncLock

        Try
            Do While mRefreshRequests > 0
                Dim cancelTokenSourceCurrent As CancellationTokenSource
                SyncLock mStartRefreshLock
                    ' Each pass gets its own token source, so a cancel aimed at an earlier pass
                    ' cannot stop this one.
                    cancelTokenSourceCurrent = New CancellationTokenSource()
                    mCancelTokenSource = cancelTokenSourceCurrent
                End SyncLock
                Try
                    ' Exit Do skips the reset below, but the outer Finally still zeroes the count.
                    If mbClosing OrElse Not IsDbAndServiceConnected() Then Exit Do
                    mbIsThreadCancelled = False
                    ' Preset intervals move on to end at the current time.
                    SetDateTimeValues(False)
                    SetControlStatus(False)
                    ShowStatusPanel(SlaveRuntimeDisplayStatusOptions.CreateNew(SlaveRuntimeDisplayStatusType.LoadingVisibleSlaves))
                    Dim options As CalculationsOptions = GetCalculationsOptions()
                    options.Title = Text
                    ' The calculation runs on a pool thread so the UI stays responsive.
                    Dim result = Await Tasks.Task.Run(Function() RefreshAction_CalculateValues(options, cancelTokenSourceCurrent.Token))
                    ' A result that finishes after a cancel is dropped, even if it is complete.
                    cancelTokenSourceCurrent.Token.ThrowIfCancellationRequested()
                    If result.ThrownException IsNot Nothing Then
                        ' Both bar results are Nothing here, so a later redraw from the stored
                        ' result returns early and leaves the chart as it is.
                        mLastCalculationResult = result
                        ' Soft exceptions are not logged and their message goes to the status
                        ' panel. Other exceptions are logged and the panel gets no message.
                        If Not IsSoftException(result.ThrownException) Then Log.Error(Translate._C("Fehler bei der Berechnung der Laufzeit"), result.ThrownException)
                        ResetCalculateValueControls()
                        ShowStatusPanel(SlaveRuntimeDisplayStatusOptions.CreateNew(SlaveRuntimeDisplayStatusType.CalculationError, If(IsSoftException(result.ThrownException), result.ThrownException.Message, Nothing)))
                    Else
                        RefreshAction_UpdateUI(result, cancelTokenSourceCurrent.Token)
                    End If
                Catch e As OperationCanceledException
                    ' Three calls during one pass leave the count at 3. The decrement gives 2, so
                    ' one new pass runs for all of them. After CancelRefresh(True) the count is 0,
                    ' the decrement gives -1, and no pass follows.
                    If Interlocked.Decrement(mRefreshRequests) > 0 Then Continue Do
                Finally
                    ' Between passes there is no token, so a cancel that arrives then has nothing
                    ' to cancel.
                    mCancelTokenSource = Nothing
                End Try
                ' A pass that finishes without a cancel drops the count, and the loop ends.
                Interlocked.Exchange(mRefreshRequests, 0)
            Loop
        Finally
            ' The count is reset on every way out, so the next call can start a pass again.
            Interlocked.Exchange(mRefreshRequests, 0)
            ' If a pass ended early, for example through Exit Do or a cancel, and left
            ' ControlsEnabled False, the controls are reset unless the form is closing.
            If Not mbClosing AndAlso Not ControlsEnabled Then ResetCalculateValueControls()
        End Try
    End Sub

    ''' <summary>Runs off the UI thread on a connection of its own; an error comes back in the result.</summary>
    Private Function RefreshAction_CalculateValues(options As CalculationsOptions, cancel As CancellationToken) As CalculationsResult
        ' Sets the language for this worker thread, so text translated here follows
        ' Configuration.Language.
        Translation.SetThreadLanguage(Configuration.Language)
        Dim db As Data.SqlDatabase = Nothing
        Try
            db = GetDBObject()
            ' The multibar data is always computed. When single values are requested, it only
            ' feeds SingleFloatBarViewInfo, so just one of the two results is filled.
            Dim multi = SlaveRuntimeToolBox.GetMultiFloatBarData(options, Me, db, cancel)
            If options.CalculateSingleFloatBarValues Then Return New CalculationsResult(New SingleFloatBarViewInfo(multi, options, db), Nothing, Nothing)
            Return New CalculationsResult(Nothing, multi, Nothing)
        Catch ex As Exception When Not TypeOf ex Is OperationCanceledException
            Return New CalculationsResult(Nothing, Nothing, ex)
        Finally
            ' Runs on every path, including a cancel. db stays Nothing if GetDBObject failed.
            db?.Close()
        End Try
    End Function

End Class
