Imports System.Threading
Imports GARNELIA.WIN.Modules.SlaveRuntime

Partial Class frmSlaveRuntime

    Private Delegate Sub ProgressDelegate(pos As Long, count As Long, tag As Object, info As String, ByRef cancel As Boolean)
    Private Delegate Sub ShowStatusPanelDelegate(options As SlaveRuntimeDisplayStatusOptions)

    ''' <summary>
    ''' The refresh action (off the UI thread): reads the selection, calculates the runtime chart of the selected
    ''' slaves (one slave: the single bar) and shows it.
    ''' </summary>
    Private Sub RefreshActionAsync()
        Dim options As CalculationsOptions = Nothing
        mCancelTokenSource = New CancellationTokenSource()
        Dim cancel = mCancelTokenSource.Token
        Invoke(Sub() options = GetCalculationsOptions())
        Dim result As CalculationsResult
        Try
            Dim multi = SlaveRuntimeToolBox.GetMultiFloatBarData(options, Me, gDB, cancel)
            result = If(options.CalculateSingleFloatBarValues, New CalculationsResult(New SingleFloatBarViewInfo(multi), Nothing, Nothing), New CalculationsResult(Nothing, multi, Nothing))
        Catch ex As Exception When Not TypeOf ex Is OperationCanceledException
            Log.Error(ex.ToString())
            ShowStatusPanel(SlaveRuntimeDisplayStatusOptions.CreateNew(SlaveRuntimeDisplayStatusType.CalculationError))
            Return
        End Try
        RefreshAction_UpdateUI(result, cancel)
    End Sub

End Class
