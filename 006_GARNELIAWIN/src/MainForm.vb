' Declares the state of the main ribbon window: designer-created status bar texts, menu and check
' items, popup submenus and ribbon groups, plus a connector client and listener, per-view button
' helpers and full-screen bookkeeping. The class implements IConnectorEventCallback, so an
' instance can be handed to code that reports connector events. The Win32 declarations at the end
' let the form read a window's placement, restore or minimize a window by handle, and obtain a
' system-wide message id.
Imports System.ComponentModel
Imports GARNELIA.WIN.Connector
Imports GARNELIA.WIN.Helper
Imports GARNELIA.WIN.Modules
Imports GARNELIA.WIN.Modules.OrderManagement
Imports GARNELIA.WIN.Connector.ConnectorMasterHelper

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class MainForm
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements IConnectorEventCallback

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' BarStaticItem only shows text and raises no check state, so these status fields are written
    ''' to rather than read from.
    ''' </summary>
    Friend WithEvents MainFormStatusBarCommStatusItem As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents MainFormStatusBarAppStatusItem As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents MainFormStatusBarMasterStatusItem As DevExpress.XtraBars.BarStaticItem
    ''' <summary>
    ''' BarCheckItem keeps its own Checked state, so each of these two order start modes can be
    ''' toggled independently.
    ''' </summary>
    Friend WithEvents OrdersStartWithFirstPieceMenuItem As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents OrdersStartWithOrderInputSignalMenuItem As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents ProductivenessMainViewMenuItem As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' PopupMenu instances open as dropdowns from their associated bar buttons rather than
    ''' appearing directly on the ribbon.
    ''' </summary>
    Friend WithEvents SlaveRuntimeMainViewSubMenu As DevExpress.XtraBars.PopupMenu
    Friend WithEvents SlaveRuntimeMainViewMenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents OrdersStartOrderSubMenu As DevExpress.XtraBars.PopupMenu
    Friend WithEvents OrdersAddOrderMenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents OrdersStartOrderMenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ControlCenterOptionsRibbonGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents ProductivenessOptionsRibbonGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents SlaveRuntimeOptionsRibbonGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents OrdersOptionsRibbonGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents ControlCenterMainViewRibbonGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents ProductivenessMainViewRibbonGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents SlaveRuntimeMainViewRibbonGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents OrdersMainViewRibbonGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RulesMainViewRibbonGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RoutingMainViewRibbonGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents OrdersShowAutoOrdersMenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents OrdersImportOrderListMenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ProductivenessShowTotalProductivityMenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents StatusBarFullScreenText As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents SlaveRuntimeShowHideOptionsMenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SlaveRuntimeLayoutOption As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    ''' <summary>
    ''' Each slave runtime display option is a separate check item, so any combination of them may
    ''' be switched on at once.
    ''' </summary>
    Friend WithEvents SlaveRuntimeShowShiftNamesCheckMenuItem As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents SlaveRuntimeShowOrderAutoEndTimeCheckMenuItem As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents SlaveRuntimeShowNonWorkingTimeMarksCheckMenuItem As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents SlaveRuntimeShowOrderTargetAmountCheckMenuItem As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents SlaveRuntimeShowOrderTargetProgressLineCheckMenuItem As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents SlaveRuntimeShowShiftTargetProgressLineCheckMenuItem As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents SlaveRuntimeViewRuntimeStateMenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SlaveRuntimeViewRuntimeCounterMenuItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SlaveRuntimeViewRuntimeCombinedMenuItem As DevExpress.XtraBars.BarButtonItem


    ''' <summary>
    ''' These fields are Private and not WithEvents, so their events cannot be bound with Handles
    ''' clauses and need AddHandler or a callback instead.
    ''' </summary>
    Private mConnectorClient As Connector.Client
    Private mConnectorEventListener As ConnectorEventListener

    ''' <summary>
    ''' One ViewButtonHelper is kept per view: control center, productiveness, slave runtime and
    ''' routing.
    ''' </summary>
    Private mControlCenterViewButtonHelper As ViewButtonHelper
    Private mProductivenessViewButtonHelper As ViewButtonHelper
    Private mSlaveRuntimeViewButtonHelper As ViewButtonHelper
    Private mRoutingViewButtonHelper As ViewButtonHelper

    ''' <summary>
    ''' The captured size is kept alongside the flag so it can be put back when full screen is left.
    ''' </summary>
    Private mFullscreen As Boolean
    Private mFullscreenOldMidiParentWindowSize As System.Drawing.Size

    ''' <summary>
    ''' These are Win32 ShowWindow command values: 9 restores a minimized or maximized window, and 2
    ''' activates it minimized.
    ''' </summary>
    Private Const SW_RESTORE As Integer = 9
    Private Const SW_SHOWMINIMIZED As Integer = 2

    ''' <summary>
    ''' GetWindowPlacement fills the WINDOWPLACEMENT passed ByRef, and RegisterWindowMessageA
    ''' returns the same nonzero id to every process that registers the same string.
    ''' </summary>
    Private Declare Function GetWindowPlacement Lib "user32.dll" (ByVal hwnd As Integer, ByRef lpwndpl As WINDOWPLACEMENT) As Integer
    Private Declare Function RegisterWindowMessage Lib "user32.dll" Alias "RegisterWindowMessageA" (ByVal lpString As String) As Integer
    Private Declare Function ShowWindow Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal nCmdShow As Integer) As Integer
End Class
