' Exposes the slave runtime form's display options as properties, and clears or computes its
' interval inputs. Each Show setter passes its assignment as a lambda to WrapSetDisplayOption
' instead of assigning directly. The private Enable setters for shift names and non-working marks
' reload the ribbon after storing. ResetValues hides and empties both float-bar controls and flags
' a reload and redraw. GetStartDate combines the date and time editors and can snap the result to
' a matching order's real begin time.
Imports System.ComponentModel
Imports DevExpress.Charts.Native
Imports DevExpress.Utils
Imports DevExpress.Utils.Frames
Imports DevExpress.XtraBars.Docking2010.Customization
Imports Softwork
Imports GARNELIA
Imports GARNELIA.WIN.Data
Imports GARNELIA.WIN.DB
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.Modules.SlaveRuntime
Imports GARNELIA.WIN.Modules.SlaveRuntime.SingleFloatBar

Partial Public Class frmSlaveRuntime
	Inherits System.Windows.Forms.Form
	Implements Reporting.ISlaveRuntimeGraphGenerator, IProgress

	Friend WithEvents AutoRefreshHandler As FormAutoRefreshHandler

	Public Property IsFormClosed As Boolean

	Public Property ControlsEnabled As Boolean

	Public Property CurrentView As DTO.ViewInfo

	Public Property FilterAreaVisible As Boolean
		Get
			Return mFilterAreaVisible
		End Get
		Set(value As Boolean)
			SetFilterAreaVisibilityInternal(value)
		End Set
	End Property

	Public Property DisplayMode As Modules.SlaveRuntime.SingleFloatBarDisplayMode
		Get
			' No backing field: the value lives in SingleFloatBarControl1, so the getter always
			' reflects the control.
			Return SingleFloatBarControl1.DisplayMode
		End Get
		Set(value As Modules.SlaveRuntime.SingleFloatBarDisplayMode)
			WrapSetDisplayOption(Sub() SingleFloatBarControl1.DisplayMode = value)
		End Set
	End Property

	Public ReadOnly Property IsMultipleFloatBarActive As Boolean
		Get
			' Calls GetSelectedSlaves on every read. For example, two selected slaves give True,
			' while one or none give False.
			Return GetSelectedSlaves.Count > 1
		End Get
	End Property

	Public Property ShowOrderTargetAmount As Boolean
		Get
			Return mShowOrderTargetAmount
		End Get
		Set(value As Boolean)
			WrapSetDisplayOption(Sub() mShowOrderTargetAmount = value)
		End Set
	End Property

	Public Property EnableOrderTargetAmount As Boolean

	Public Property ShowOrderTargetProgressLine As Boolean
		Get
			Return mShowOrderTargetProgressLine
		End Get
		Set(value As Boolean)
			WrapSetDisplayOption(Sub() mShowOrderTargetProgressLine = value)
		End Set
	End Property

	Public Property EnableOrderTargetProgressLine As Boolean

	Public Property ShowOrderAutoEndTime As Boolean
		Get
			Return mShowOrderAutoEndTime
		End Get
		Set(value As Boolean)
			WrapSetDisplayOption(Sub() mShowOrderAutoEndTime = value)
		End Set
	End Property

	Public Property EnableOrderAutoEndTime As Boolean

	Public Property ShowShiftNames As Boolean
		Get
			Return mShowShiftNames
		End Get
		Set(value As Boolean)
			WrapSetDisplayOption(Sub() mShowShiftNames = value)
		End Set
	End Property

	Public Property EnableShiftNames As Boolean
		Get
			Return mEnableShiftNames
		End Get

		Private Set(value As Boolean)
			' Only this class can set it. The field is stored before ReloadRibbonState so the
			' ribbon reads the new value.
			mEnableShiftNames = value
			ReloadRibbonState()
		End Set
	End Property

	Public Property ShowNonWorkingTimeMarks As Boolean
		Get
			Return mShowNonWorkingTimeMarks
		End Get
		Set(value As Boolean)
			WrapSetDisplayOption(Sub() mShowNonWorkingTimeMarks = value)
		End Set
	End Property

	Public Property EnableNonWorkingTimeMarks As Boolean
		Get
			Return mEnableNonWorkingTimeMarks
		End Get

		Private Set(value As Boolean)
			mEnableNonWorkingTimeMarks = value
			ReloadRibbonState()
		End Set
	End Property

	Public Property ShowShiftTargetProgressLine As Boolean
		Get
			Return mShowShiftTargetProgressLine
		End Get
		Set(value As Boolean)
			WrapSetDisplayOption(Sub() mShowShiftTargetProgressLine = value)
		End Set
	End Property

	Public Property EnableShiftTargetProgressLine As Boolean

	Private Sub SetFilterAreaVisibilityInternal(value As Boolean)
		If value Then
			ShowFilterArea()
		Else
			HideFilterArea()
		End If

		' Stored after showing or hiding the area but before the ribbon reload, so the ribbon sees
		' the updated flag.
		mFilterAreaVisible = value

		ReloadRibbonState()
	End Sub


	Private Sub ResetValues()
		' Does nothing once the form is closing, so no controls are touched during teardown.
		If mbClosing Then Return
		If InvokeRequired Then
			' Re-queues itself on the UI thread without waiting, so a background caller returns
			' before the reset actually runs.
			BeginInvoke(Sub() ResetValues())
			Return
		End If
		SingleFloatBarControl1.Visible = False
		SingleFloatBarControl1.SetViewInfo(Nothing, Threading.CancellationToken.None)
		MultipleFloatBarControl.Visible = False
		MultipleFloatBarControl.SetDataSource(Nothing, Nothing)

		ResetCalculateValueControls()

		' Both flags are raised so the next refresh reloads data and redraws, rather than reusing
		' the cleared controls.
		IsReLoadNeeded = True
		IsReDrawNeeded = True
	End Sub


	Private Function GetStartDate(ByVal snapToOrder As Boolean) As Date
		Dim result As Date = Me.IntervalStartDateEdit.DateTime.Date

		' Only hour, minute and second are kept, so any milliseconds in the time editor are
		' dropped.
		Dim startTime As TimeSpan = New TimeSpan(Me.IntervalStartTimeEdit.Time.Hour, Me.IntervalStartTimeEdit.Time.Minute, Me.IntervalStartTimeEdit.Time.Second)


		result = result.Add(startTime)

		If snapToOrder Then 'First order
			Dim selection As DB.DTO.SlaveSelection = GetSelectedSlaveProperties()
			' With no slave selected, the unsnapped date-time is returned.
			If selection Is Nothing Then Return result
			' Matches orders of the selected slave with orderState 3 whose realBeginTime lies
			' within one second of the result. For example, 08:00:00 searches from 07:59:59 to
			' 08:00:01.
			Dim firstOrderOfDay As DataRow = gDB.GetDataRow(Translate._C("SELECT [realBeginTime] FROM [order] WHERE [slaveId]=? AND [orderState]=? AND [realBeginTime]>=? AND [realBeginTime]<=?"),
														   selection.SlaveId, 3, ToolBox.SqlFormatDateTime(result.AddSeconds(-1)),
														   ToolBox.SqlFormatDateTime(result.AddSeconds(1)))
			' When no row comes back, the start built from the editors stands.
			If Not firstOrderOfDay Is Nothing Then
				result = CType(firstOrderOfDay(Translate._C("realBeginTime")), Date)
			End If
		End If
		Return result
	End Function

End Class
