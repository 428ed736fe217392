' Declares the designer-side part of the slave runtime form: the child controls it hosts (grid,
' chart panels, date, time and shift pickers, zoom and paging buttons, a progress panel and a
' status label) and the fields that hold its state. The form implements the reporting interface
' ISlaveRuntimeGraphGenerator and IProgress. Its Dispose override releases the designer's
' component container before handing off to the base form. The remaining fields hold display
' options, localized status texts, a cancellation source, a lock object and the last calculation
' result.
Imports System.Threading
Imports DevExpress.XtraCharts
Imports DevExpress.XtraWaitForm
Imports System.ComponentModel
Imports GARNELIA.WIN.Reporting

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmSlaveRuntime
    Inherits System.Windows.Forms.Form
    Implements Reporting.ISlaveRuntimeGraphGenerator
    Implements IProgress

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally clause makes MyBase.Dispose run even when releasing the components throws,
        ' so the window handle and base resources are still freed.
        Try
            ' Components are released only on an explicit Dispose call (disposing is True), not
            ' from finalization. The container stays Nothing when no designer component needed
            ' one, so the check avoids a null reference.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents so that methods with Handles clauses attach to whatever
    ''' instance is assigned. Reassigning a field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents panContainer As Panel
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents panChart As Panel
    Friend WithEvents SwPan1 As Softwork.Controls.SWPan
    Friend WithEvents cmpnZoom As Softwork.Controls.SWCmPn
    Friend WithEvents cmpnNextPrev As Softwork.Controls.SWCmPn
    Friend WithEvents grdSlaves As DevExpress.XtraGrid.GridControl
    Friend WithEvents chkSlave As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents MultipleFloatBarControl As GARNELIA.WIN.MultipleFloatBar
    Friend WithEvents panSlavesStatus As Panel
    Friend WithEvents btnCancelCalcValues As Button
    Friend WithEvents lblStatus As Label
    Friend WithEvents IntervalSelectionComboBox As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents IntervalEndTimeEdit As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents IntervalStartTimeEdit As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents SeparatorControl1 As DevExpress.XtraEditors.SeparatorControl
    Friend WithEvents SeparatorControl2 As DevExpress.XtraEditors.SeparatorControl
    Friend WithEvents TimePeriodLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents IntervalEndDateEdit As DevExpress.XtraEditors.DateEdit
    Friend WithEvents IntervalStartDateEdit As DevExpress.XtraEditors.DateEdit
    Friend WithEvents SwLbl1 As Softwork.Controls.SWLbl
    Friend WithEvents SwLbl2 As Softwork.Controls.SWLbl
    Friend WithEvents RefreshUserControl As RefreshUserControl
    Friend WithEvents ShiftSelectionComboBox As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ShiftSelectionLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SelectAllSlavesCheckBox As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents RefreshProgressPanel As DevExpress.XtraWaitForm.ProgressPanel
    Friend WithEvents viewSlaves As DevExpress.XtraGrid.Views.BandedGrid.BandedGridView
    Friend WithEvents colSelection As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents colName As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents GridBand1 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand2 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents grpPrevious As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents grpNext As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents grpZoomOut As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents grpZoomIn As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SingleFloatBarControl1 As Modules.SlaveRuntime.SingleFloatBar.SingleFloatBarControl
    Friend WithEvents SelectionHeaderPanel As Windows.Forms.Panel

#Region "class scope variables ------------------------------"

    Private mbFormLoading As Boolean
    Private Const mnMaxZoomLevelMinutes As Double = 3.0
    Private mbIsThreadCancelled As Boolean
    Private mbClosing As Boolean
    Private mFilterAreaVisible As Boolean
    Private mShowOrderTargetAmount As Boolean
    Private mShowOrderTargetProgressLine As Boolean
    Private mShowOrderAutoEndTime As Boolean
    Private mShowShiftNames As Boolean
    Private mEnableShiftNames As Boolean
    Private mShowNonWorkingTimeMarks As Boolean
    Private mEnableNonWorkingTimeMarks As Boolean
    Private mShowShiftTargetProgressLine As Boolean
    Private mdTransStateNames As Dictionary(Of Integer, String)
    ''' <summary>
    ''' ReadOnly means the painter reference is fixed when the form is constructed and cannot be
    ''' replaced afterwards.
    ''' </summary>
    ReadOnly mSlavesStatusPainter As New SlaveRuntimeSlavesStatusPainter
    ''' <summary>
    ''' These ReadOnly texts and the status-to-text map can be assigned only in a declaration or in
    ''' a constructor of this class.
    ''' </summary>
    ReadOnly mNoDataText As String
    ReadOnly mLoadDataText As String
    ReadOnly mProgressText As String
    ReadOnly mDataNeedUpdateText As String
    ReadOnly mSelectionEmptyText As String
    ReadOnly mExceptionText As String
    ReadOnly mDisplayStatusTypeToTextMapping As Dictionary(Of Modules.SlaveRuntime.SlaveRuntimeDisplayStatusType, String)
    ''' <summary>
    ''' The array literal holds exactly one type, UserMessageException. Because the field is not
    ''' ReadOnly, the sequence itself can be reassigned later.
    ''' </summary>
    Private SoftExceptionTypes As IEnumerable(Of Type) = {GetType(UserMessageException)}
    Private IsSelectAllSlavesCheckBoxClicked As Boolean
    Private IsSelectAllSlavesCheckBoxKeyPress As Boolean
    Private IsReDrawNeeded As Boolean
    Private IsReLoadNeeded As Boolean
    Private IsLoading As Boolean
    ''' <summary>
    ''' Calling Cancel on this source signals every token that was obtained from it. Once a source
    ''' is cancelled it cannot be reset, so cancelling again requires a new instance.
    ''' </summary>
    Private mCancelTokenSource As CancellationTokenSource
    ''' <summary>
    ''' The object is private and ReadOnly, so code outside the class cannot lock on it, and every
    ''' SyncLock on it uses the same monitor.
    ''' </summary>
    Private ReadOnly mStartRefreshLock As New Object
    Private mRefreshRequests As Integer
    ''' <summary>
    ''' The type is written with its qualifier frmSlaveRuntime.CalculationsResult, which names a
    ''' type nested in this form class.
    ''' </summary>
    Private mLastCalculationResult As frmSlaveRuntime.CalculationsResult

#End Region

End Class
