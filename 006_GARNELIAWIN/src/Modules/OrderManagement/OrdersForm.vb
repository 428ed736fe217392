' Declares the controls and private fields of an order-management window built mostly on
' DevExpress WinForms components. A server-mode XPO collection source sits alongside a grid view
' with columns for order number, description, slave, fulfillment, state and reference. Text edits
' with matching labels cover an order's fields and its target and real times, next to a navigation
' bar, a circular gauge and a progress-bar repository item. Search controls include three text
' filters, a slave combo box, a start and end date pair with a reset picture box, and a Windows
' Forms timer. Every Friend control field is WithEvents, so handlers in the partial class can bind
' to them through Handles clauses.
Imports System.ComponentModel
Imports GARNELIA.WIN.DTO
Imports DevExpress.Xpo
Imports GARNELIA.WIN.Core.AppService
Imports GARNELIA.WIN.Core.AppService.Interface
Imports GARNELIA.WIN.Core.Client
Imports GARNELIA.WIN.Core.Client.Extensions
Imports GARNELIA.WIN.Modules.MenuStructure
Imports DevExpress.XtraCharts
Imports System.Web
Imports DevExpress.Data.Helpers
Imports GARNELIA.WIN.Modules.WeekTemplate
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports GARNELIA.WIN.Modules.MenuStructure.ContextMenu
Imports GARNELIA.WIN.Modules.Settings

Namespace Modules.OrderManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class OrdersForm
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The GridControl displays through a view; the colXxx fields are columns of a view, and
    ''' sorting and filtering state belongs to the view rather than the control.
    ''' </summary>
    Friend WithEvents grdOverview As DevExpress.XtraGrid.GridControl
    Friend WithEvents viewOrders As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colOrderNo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDescription As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSlave As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colFulfillment As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colState As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents lblOrderId As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblState As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDescription As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSlave As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSummaryTitle As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtSlaveName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtOrderState As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtDescription As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtOrderNumber As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblSearchOrderId As DevExpress.XtraEditors.LabelControl
    ''' <summary>
    ''' XPServerCollectionSource works in server mode: a bound grid fetches only the rows it shows,
    ''' and sorting, filtering and grouping run in the data store instead of in memory.
    ''' </summary>
    Friend WithEvents OrderSource As DevExpress.Xpo.XPServerCollectionSource
    ''' <summary>
    ''' DxTextEdit is a project type rather than a stock DevExpress editor; the description and
    ''' reference filter boxes use the same type.
    ''' </summary>
    Friend WithEvents txtOrderFilter As DxTextEdit
    Friend WithEvents colReference As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents lblSearchStatus As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cboSlaveFilter As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblSearchSlave As DevExpress.XtraEditors.LabelControl
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread, so a Tick handler can touch grid
    ''' and filter controls directly without marshalling.
    ''' </summary>
    Friend WithEvents tmrFilterReload As System.Windows.Forms.Timer
    Friend WithEvents txtDescriptionFilter As DxTextEdit
    Friend WithEvents lblSearchDesc As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtReferenceFilter As DxTextEdit
    Friend WithEvents lblSearchOrderNo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtReference As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblOrderNo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblFactor As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtFactor As DevExpress.XtraEditors.TextEdit
    ''' <summary>
    ''' A NavBarGroup hosts ordinary controls through a NavBarGroupControlContainer instead of link
    ''' items.
    ''' </summary>
    Friend WithEvents NavBarControl1 As DevExpress.XtraNavBar.NavBarControl
    Friend WithEvents navBarTime As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents NavBarGroupControlContainer1 As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Friend WithEvents lblSetupTime As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTarget As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtRealEndTime As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblReal As DevExpress.XtraEditors.LabelControl
    Friend WithEvents RealNettoProductionTimeTextBox As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtRealBeginTime As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtTargetSetupTime As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblRealEndTime As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTargetEndTime As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtRealSetupTime As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TargetNettoProductionTimeTextBox As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblBeginTime As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTargetBeginTime As DevExpress.XtraEditors.TextEdit
    Friend WithEvents NettoProductionTimeLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblEndTime As DevExpress.XtraEditors.LabelControl
    Friend WithEvents NavBarItem1 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarGroupControlContainer3 As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Friend WithEvents NavBarGroupControlContainer2 As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Friend WithEvents navBarFulFillment As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents navBarProductivity As DevExpress.XtraNavBar.NavBarGroup
    ''' <summary>
    ''' Repository items are not placed on the form; columns or editors that reference one share its
    ''' settings, so changing a property affects every user of it.
    ''' </summary>
    Friend WithEvents txtSlave As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents prgFulfillment As DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
    Friend WithEvents txtCorrectionAmount As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblCorrectionAmount As DevExpress.XtraEditors.LabelControl
    Friend WithEvents CircularGauge1 As DevExpress.XtraGauges.Win.Gauges.Circular.CircularGauge
    Friend WithEvents cboDateEnd As DevExpress.XtraEditors.DateEdit
    Friend WithEvents cboDateStart As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblDateFilterSeperator As DevExpress.XtraEditors.LabelControl
    ''' <summary>
    ''' A PictureBox is not selectable by default, so this reset control takes no keyboard focus and
    ''' reacts only through mouse events such as Click.
    ''' </summary>
    Friend WithEvents btnResetDateFilter As System.Windows.Forms.PictureBox
    Friend WithEvents OrderTimeAdditionalDetailsLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tlpRecurringOrders As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtShiftName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblShiftInfo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents RealGrossProductionTimeTextBox As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TargetGrossProductionTimeTextBox As DevExpress.XtraEditors.TextEdit
    Friend WithEvents RealGrossProductionTimeLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GrossProductionTimeLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents RefreshUserControl1 As RefreshUserControl

#Region "Felder"

    ''' <summary>
    ''' Like the other String fields below, this starts as Nothing until code assigns it, so any
    ''' reader must handle a null value.
    ''' </summary>
    Private PERFORMANCE_WEBSITE As String

    ''' <summary>
    ''' These are instance fields, not constants, so each OrdersForm instance keeps its own filter
    ''' strings.
    ''' </summary>
    Private FilterNone As String
    Private FilterAll As String
    Private SlaveUnassignedFilter As String

    ''' <summary>
    ''' An enum field holds the underlying value zero until it is assigned.
    ''' </summary>
    Private mFocusList As OrderTypeEnum
    ''' <summary>
    ''' No list is created here, so the field is Nothing until assigned, and calling a member on it
    ''' before then raises a NullReferenceException.
    ''' </summary>
    Private mOrderStateNames As List(Of DTO.OrderStateName)

#End Region

End Class

End Namespace
