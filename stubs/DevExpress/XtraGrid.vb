' Stand-in for DevExpress.XtraGrid: a DataGridView that shows the rows of its main view. The view
' keeps the rows (filtered, sorted by SortInfo), the focused row and the events; clicks, double
' clicks, the context menu and navigation keys on the grid go through the view.
Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo

Namespace DevExpress.XtraGrid

    Public Enum FormatConditionEnum
        None
        Equal
        NotEqual
        Between
        NotBetween
        Less
        Greater
        GreaterOrEqual
        LessOrEqual
        Expression
    End Enum

    Public Class StyleFormatCondition
        Public ReadOnly Property Appearance As New AppearanceObject
        Public Property ApplyToRow As Boolean
        Public Property Column As GridColumn
        Public Property Condition As FormatConditionEnum
        Public Property Value1 As Object
    End Class

    Public Class GridFormatRule
        Public Property Name As String = ""
        Public Property Column As GridColumn
        Public Property ApplyToRow As Boolean
        Public Property Enabled As Boolean = True
        Public Property Rule As Object
    End Class

    Public Class GridLevelNode
        Public Property RelationName As String
        Public ReadOnly Property Nodes As New GridLevelNodeCollection
    End Class

    Public Class GridLevelNodeCollection
        Inherits List(Of GridLevelNode)
    End Class

    Public Class GridLevelTree
        Public ReadOnly Property Nodes As New GridLevelNodeCollection
    End Class

    ''' <summary>
    ''' This GridControl derives from DataGridView, which DevExpress's GridControl does not. Its
    ''' Columns, Rows and SelectedRows are therefore DataGridView members, rebuilt by
    ''' GridView.RefreshData, and each DataGridViewColumn's Tag holds the GridColumn it shows.
    ''' </summary>
    Public Class GridControl
        Inherits DataGridView
        Implements ISupportInitialize

        Public Const InvalidRowHandle As Integer = Integer.MinValue
        Public Const NewItemRowHandle As Integer = Integer.MinValue + 1
        Public Const AutoFilterRowHandle As Integer = Integer.MinValue + 2

        Private mDataSource As Object

        Public Event ProcessGridKey As KeyEventHandler

        Public Sub New()
            AutoGenerateColumns = False
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            [ReadOnly] = True
            RowHeadersVisible = False
            SelectionMode = DataGridViewSelectionMode.FullRowSelect
            MultiSelect = False
            StandardTab = True
            AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        End Sub

        Public Property MainView As GridView
        Public ReadOnly Property ViewCollection As New List(Of BaseView)
        Public ReadOnly Property RepositoryItems As New List(Of RepositoryItem)
        ''' <summary>
        ''' The level tree is only stored; this stub never shows detail views for its nodes, unlike
        ''' DevExpress, which opens master-detail views from them.
        ''' </summary>
        Public ReadOnly Property LevelTree As New GridLevelTree
        Public Property MenuManager As Object
        Public ReadOnly Property LookAndFeel As New LookAndFeel.UserLookAndFeel

        Public Shadows Property DataSource As Object
            Get
                Return mDataSource
            End Get
            Set(value As Object)
                If TypeOf mDataSource Is IBindingList Then RemoveHandler DirectCast(mDataSource, IBindingList).ListChanged, AddressOf DataSourceListChanged
                mDataSource = value
                If TypeOf value Is IBindingList Then AddHandler DirectCast(value, IBindingList).ListChanged, AddressOf DataSourceListChanged
                If MainView IsNot Nothing Then MainView.RefreshData()
            End Set
        End Property

        ''' <summary>
        ''' This property is write-only here and calls Attach on the value, so assigning Nothing
        ''' throws; in DevExpress the controller can also be read back.
        ''' </summary>
        Public WriteOnly Property ToolTipController As ToolTipController
            Set(value As ToolTipController)
                value.Attach(Me)
            End Set
        End Property

        Public Sub RefreshDataSource()
            If MainView IsNot Nothing Then MainView.RefreshData()
        End Sub

        ''' <summary>A binding list's added and removed rows show at once (a changed value is shown where it was edited).</summary>
        Private Sub DataSourceListChanged(sender As Object, e As ListChangedEventArgs)
            If e.ListChangedType <> ListChangedType.ItemChanged AndAlso Not (MainView?.AddingRow).GetValueOrDefault() Then RefreshDataSource()
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Dim hit As HitTestInfo = HitTest(e.X, e.Y)
            If MainView Is Nothing OrElse hit.Type <> DataGridViewHitTestType.Cell Then
                MyBase.OnMouseDown(e)
                Return
            End If
            Focus()
            MainView.ClickCell(hit.RowIndex, DirectCast(Columns(hit.ColumnIndex).Tag, GridColumn), e)
            If Not MainView.IsCellEditable(hit.RowIndex, DirectCast(Columns(hit.ColumnIndex).Tag, GridColumn)) Then Return
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If e.Button = MouseButtons.Right AndAlso MainView IsNot Nothing Then MainView.ShowMenu(e.Location)
        End Sub

        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            MyBase.OnDoubleClick(e)
            MainView?.RaiseDoubleClick(e)
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            MainView?.RaiseGotFocus()
        End Sub

        Protected Overrides Sub OnCellEndEdit(e As DataGridViewCellEventArgs)
            MyBase.OnCellEndEdit(e)
            MainView?.PostCell(e.RowIndex, e.ColumnIndex)
        End Sub

        Protected Overrides Sub OnSelectionChanged(e As EventArgs)
            MyBase.OnSelectionChanged(e)
            MainView?.RaiseSelectionChanged()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If MainView IsNot Nothing AndAlso MainView.RowCount = 0 Then MainView.RaiseCustomDrawEmptyForeground(e.Graphics, DisplayRectangle)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            RaiseEvent ProcessGridKey(Me, e)
            If e.Handled Then Return
            If MainView Is Nothing OrElse MainView.RowCount = 0 OrElse IsCurrentCellInEditMode Then
                MyBase.OnKeyDown(e)
                Return
            End If
            Dim target As Integer = MainView.FocusedRowHandle
            Select Case e.KeyCode
                Case Keys.Up : target -= 1
                Case Keys.Down : target += 1
                Case Keys.Home, Keys.PageUp : target = 0
                Case Keys.End, Keys.PageDown : target = MainView.RowCount - 1
                Case Else
                    MyBase.OnKeyDown(e)
                    Return
            End Select
            MainView.FocusedRowHandle = target
            e.Handled = True
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Columns

    Public Enum AutoFilterCondition
        [Default]
        [Like]
        [Equals]
        Contains
    End Enum

    Public Enum FixedStyle
        None
        Left
        Right
    End Enum

    Public Class OptionsColumn
        Public Property AllowEdit As Boolean = True
        Public Property AllowFocus As Boolean = True
        Public Property AllowGroup As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowMove As Boolean = True
        Public Property AllowSize As Boolean = True
        Public Property AllowSort As DefaultBoolean = DefaultBoolean.Default
        Public Property [ReadOnly] As Boolean
        Public Property ShowCaption As Boolean = True
    End Class

    ''' <summary>A column shows the row property FieldName; it is shown while Visible (by default).</summary>
    Public Class GridColumn
        Inherits Component

        Public Property Name As String = ""
        Public Property Caption As String = ""
        Public Property FieldName As String = ""
        ''' <summary>
        ''' In this stub a new GridColumn starts visible with VisibleIndex 0. In DevExpress a column
        ''' created in code is hidden, with VisibleIndex -1, until it is made visible.
        ''' </summary>
        Public Property Visible As Boolean = True
        Public Property VisibleIndex As Integer
        Public Property Width As Integer
        Public Property MinWidth As Integer
        Public Property MaxWidth As Integer
        Public Property ColumnEdit As RepositoryItem
        Public Property Tag As Object
        Public Property ToolTip As String
        Public Property Fixed As FixedStyle
        ''' <summary>
        ''' Setting SortOrder here sorts nothing; only the view's SortInfo collection orders the
        ''' rows. In DevExpress, setting a column's SortOrder sorts the view.
        ''' </summary>
        Public Property SortOrder As Data.ColumnSortOrder
        Public ReadOnly Property DisplayFormat As New FormatInfo
        Public ReadOnly Property AppearanceCell As New AppearanceObject
        Public ReadOnly Property AppearanceHeader As New AppearanceObject
        Public ReadOnly Property OptionsColumn As New OptionsColumn
        Public Property View As GridView
    End Class

    Public Class GridColumnCollection
        Inherits List(Of GridColumn)

        Private ReadOnly mView As GridView

        Friend Sub New(view As GridView)
            mView = view
        End Sub

        Default Public Overloads ReadOnly Property Item(fieldName As String) As GridColumn
            Get
                Return ColumnByFieldName(fieldName)
            End Get
        End Property

        Public Shadows Sub Add(column As GridColumn)
            MyBase.Add(column)
            column.View = mView
        End Sub

        Public Shadows Sub AddRange(columns As GridColumn())
            For Each c As GridColumn In columns
                Add(c)
            Next
        End Sub

        Public Function ColumnByFieldName(fieldName As String) As GridColumn
            Return FirstOrDefault(Function(c) String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase))
        End Function
    End Class

    Public Class GridColumnSortInfo
        Public Sub New(column As GridColumn, sortOrder As Data.ColumnSortOrder)
            Me.Column = column
            Me.SortOrder = sortOrder
        End Sub

        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property SortOrder As Data.ColumnSortOrder
    End Class

    Public Class GridColumnSortInfoCollection
        Inherits List(Of GridColumnSortInfo)

        Private ReadOnly mView As GridView

        Friend Sub New(view As GridView)
            mView = view
        End Sub

        Public Shadows Sub Add(column As GridColumn, order As Data.ColumnSortOrder)
            MyBase.Add(New GridColumnSortInfo(column, order))
            mView.RefreshData()
        End Sub

        Public Shadows Sub AddRange(infos As GridColumnSortInfo())
            MyBase.AddRange(infos)
            mView.RefreshData()
        End Sub

        Public Shadows Sub Clear()
            MyBase.Clear()
            mView.RefreshData()
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Base

    Public Enum ShowFilterPanelMode
        [Default]
        ShowAlways
        Never
    End Enum

    Public Class BaseView
        Inherits Component
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Overridable Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class CellValueChangedEventArgs
        Inherits EventArgs

        Public Sub New(rowHandle As Integer, column As GridColumn, value As Object)
            Me.RowHandle = rowHandle
            Me.Column = column
            Me.Value = value
        End Sub

        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property Value As Object
    End Class

    Public Delegate Sub CellValueChangedEventHandler(sender As Object, e As CellValueChangedEventArgs)

    Public Class FocusedRowChangedEventArgs
        Inherits EventArgs

        Public Sub New(prevFocusedRowHandle As Integer, focusedRowHandle As Integer)
            Me.PrevFocusedRowHandle = prevFocusedRowHandle
            Me.FocusedRowHandle = focusedRowHandle
        End Sub

        Public ReadOnly Property PrevFocusedRowHandle As Integer
        Public ReadOnly Property FocusedRowHandle As Integer
    End Class

    Public Delegate Sub FocusedRowChangedEventHandler(sender As Object, e As FocusedRowChangedEventArgs)

    Public Class RowAllowEventArgs
        Inherits EventArgs

        Public Sub New(rowHandle As Integer, allow As Boolean)
            Me.RowHandle = rowHandle
            Me.Allow = allow
        End Sub

        Public ReadOnly Property RowHandle As Integer
        Public Property Allow As Boolean
    End Class

    Public Class ValidateRowEventArgs
        Inherits EventArgs

        Public Sub New(rowHandle As Integer, row As Object)
            Me.RowHandle = rowHandle
            Me.Row = row
        End Sub

        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Row As Object
        Public Property Valid As Boolean = True
        Public Property ErrorText As String = ""
    End Class

    Public Delegate Sub ValidateRowEventHandler(sender As Object, e As ValidateRowEventArgs)

    Public Class InvalidRowExceptionEventArgs
        Inherits EventArgs

        Public Sub New(rowHandle As Integer, row As Object, errorText As String)
            Me.RowHandle = rowHandle
            Me.Row = row
            Me.ErrorText = errorText
        End Sub

        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Row As Object
        Public Property ErrorText As String
        Public Property WindowCaption As String = ""
        Public Property ExceptionMode As XtraEditors.Controls.ExceptionMode = XtraEditors.Controls.ExceptionMode.DisplayError
    End Class

    Public Delegate Sub InvalidRowExceptionEventHandler(sender As Object, e As InvalidRowExceptionEventArgs)

    Public Class CustomDrawEventArgs
        Inherits EventArgs

        Public Sub New(graphics As Graphics, bounds As Rectangle)
            Me.Graphics = graphics
            Me.Bounds = bounds
            Cache = New XtraEditors.Drawing.GraphicsCache(graphics)
        End Sub

        Public ReadOnly Property Graphics As Graphics
        Public ReadOnly Property Cache As XtraEditors.Drawing.GraphicsCache
        Public ReadOnly Property Bounds As Rectangle
        Public ReadOnly Property Appearance As New AppearanceObject
        Public Property Handled As Boolean
    End Class

    Public Delegate Sub CustomDrawEventHandler(sender As Object, e As CustomDrawEventArgs)

    Public Class CustomColumnDisplayTextEventArgs
        Inherits EventArgs

        Public Sub New(column As GridColumn, listSourceRowIndex As Integer, value As Object, displayText As String)
            Me.Column = column
            Me.ListSourceRowIndex = listSourceRowIndex
            Me.Value = value
            Me.DisplayText = displayText
        End Sub

        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property ListSourceRowIndex As Integer
        Public ReadOnly Property Value As Object
        Public Property DisplayText As String
    End Class

    Public Delegate Sub CustomColumnDisplayTextEventHandler(sender As Object, e As CustomColumnDisplayTextEventArgs)

    Public Class CellToolTipInfo
        Public Sub New(rowHandle As Integer, column As GridColumn, cellName As Object)
            Me.RowHandle = rowHandle
            Me.Column = column
            Me.CellName = cellName
        End Sub

        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property CellName As Object
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Grid

    Public Enum DrawFocusRectStyle
        None
        CellFocus
        RowFocus
        RowFullFocus
    End Enum

    Public Enum GridEditingMode
        [Default]
        Inplace
        EditForm
    End Enum

    Public Enum NewItemRowPosition
        None
        Top
        Bottom
    End Enum

    Public Enum GridMenuType
        User
        Summary
        Column
        Group
        Row
        AutoFilter
    End Enum

    Public Class GridViewAppearances
        Public ReadOnly Property FocusedRow As New AppearanceObject
        Public ReadOnly Property HideSelectionRow As New AppearanceObject
        Public ReadOnly Property SelectedRow As New AppearanceObject
        Public ReadOnly Property ColumnFilterButton As New AppearanceObject
        Public ReadOnly Property Row As New AppearanceObject
        Public ReadOnly Property Empty As New AppearanceObject
    End Class

    Public Class GridOptionsBehavior
        Public Property AllowAddRows As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowDeleteRows As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowFixedGroups As DefaultBoolean = DefaultBoolean.Default
        Public Property Editable As Boolean = True
        Public Property [ReadOnly] As Boolean
        Public Property EditingMode As GridEditingMode
        Public Property EditorShowMode As EditorShowMode
        Public Property FocusLeaveOnTab As Boolean
    End Class

    Public Class GridOptionsCustomization
        Public Property AllowColumnMoving As Boolean = True
        Public Property AllowFilter As Boolean = True
        Public Property AllowGroup As Boolean = True
        Public Property AllowQuickHideColumns As Boolean = True
        Public Property AllowRowSizing As Boolean
        Public Property AllowSort As Boolean = True
        Public Property AllowMergedGrouping As DefaultBoolean = DefaultBoolean.Default
    End Class

    Public Class GridOptionsMenu
        Public Property EnableColumnMenu As Boolean = True
        Public Property EnableFooterMenu As Boolean = True
        Public Property EnableGroupPanelMenu As Boolean = True
        Public Property ShowAddNewSummaryItem As DefaultBoolean = DefaultBoolean.Default
        Public Property ShowAutoFilterRowItem As Boolean = True
        Public Property ShowDateTimeGroupIntervalItems As Boolean = True
        Public Property ShowGroupSortSummaryItems As Boolean = True
        Public Property ShowSplitItem As Boolean = True
    End Class

    Public Class GridOptionsSelection
        Public Property EnableAppearanceFocusedCell As Boolean = True
        Public Property EnableAppearanceFocusedRow As Boolean = True
        Public Property EnableAppearanceHideSelection As Boolean = True
        Public Property MultiSelect As Boolean
        Public Property UseIndicatorForSelection As Boolean = True
    End Class

    Public Class GridOptionsView
        Public Property ShowGroupPanel As Boolean = True
        Public Property ColumnAutoWidth As Boolean = True
        Public Property ShowColumnHeaders As Boolean = True
        Public Property ShowIndicator As Boolean = True
        Public Property ShowHorizontalLines As DefaultBoolean = DefaultBoolean.Default
        Public Property ShowVerticalLines As DefaultBoolean = DefaultBoolean.Default
        Public Property ShowFilterPanelMode As ShowFilterPanelMode
        Public Property NewItemRowPosition As NewItemRowPosition
    End Class

    Public Class OptionsColumnLayout
        Public Property AddNewColumns As Boolean = True
        Public Property RemoveOldColumns As Boolean = True
    End Class

    Public Class OptionsLayoutGrid
        Public ReadOnly Property Columns As New OptionsColumnLayout
    End Class

    Public Class GridOptionsNavigation
        Public Property AutoFocusNewRow As Boolean
    End Class

    Public Class GridOptionsFind
        Public Property AllowFindPanel As Boolean = True
    End Class

    Public Class GridOptionsFilter
        Public Property AllowFilterEditor As Boolean = True
    End Class

    Public Class RowStyleEventArgs
        Inherits EventArgs

        Public Sub New(rowHandle As Integer)
            Me.RowHandle = rowHandle
        End Sub

        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Appearance As New AppearanceObject
    End Class

    Public Delegate Sub RowStyleEventHandler(sender As Object, e As RowStyleEventArgs)

    Public Class PopupMenuShowingEventArgs
        Inherits EventArgs

        Public Sub New(hitInfo As GridHitInfo, point As Point)
            Me.HitInfo = hitInfo
            Me.Point = point
        End Sub

        Public ReadOnly Property HitInfo As GridHitInfo
        Public ReadOnly Property Point As Point
        Public Property Allow As Boolean = True
        Public Property MenuType As GridMenuType = GridMenuType.Row
        Public Property Menu As Object
    End Class

    Public Delegate Sub PopupMenuShowingEventHandler(sender As Object, e As PopupMenuShowingEventArgs)

    Public Class RowCellClickEventArgs
        Inherits MouseEventArgs

        Public Sub New(e As MouseEventArgs, rowHandle As Integer, column As GridColumn, cellValue As Object)
            MyBase.New(e.Button, e.Clicks, e.X, e.Y, e.Delta)
            Me.RowHandle = rowHandle
            Me.Column = column
            Me.CellValue = cellValue
        End Sub

        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property CellValue As Object
        Public Property Handled As Boolean
    End Class

    Public Delegate Sub RowCellClickEventHandler(sender As Object, e As RowCellClickEventArgs)

    ''' <summary>
    ''' The rows of GridControl.DataSource that pass the auto filters, in SortInfo order; a row handle
    ''' is the row's place in that order. A new data source focuses the first row.
    ''' </summary>
    Public Class GridView
        Inherits BaseView

        Private mList As IList = New Object() {}
        Private mProps As PropertyDescriptorCollection
        Private mIndex As New List(Of Integer)
        Private mFocused As Integer = GridControl.InvalidRowHandle
        Private ReadOnly mFilters As New Dictionary(Of GridColumn, Object)

        Public Event CellValueChanged As CellValueChangedEventHandler
        Public Event FocusedRowChanged As FocusedRowChangedEventHandler
        Public Event BeforeLeaveRow As EventHandler(Of RowAllowEventArgs)
        Public Event PopupMenuShowing As PopupMenuShowingEventHandler
        Public Event RowStyle As RowStyleEventHandler
        Public Event RowCellClick As RowCellClickEventHandler
        Public Event DoubleClick As EventHandler
        Public Event Click As EventHandler
        Public Event GotFocus As EventHandler
        Public Event ValidateRow As ValidateRowEventHandler
        Public Event InvalidRowException As InvalidRowExceptionEventHandler
        Public Event SelectionChanged As Data.SelectionChangedEventHandler
        Public Event CustomDrawEmptyForeground As CustomDrawEventHandler
        Public Event CustomColumnDisplayText As CustomColumnDisplayTextEventHandler

        Public Sub New()
            SortInfo = New GridColumnSortInfoCollection(Me)
            Columns = New GridColumnCollection(Me)
        End Sub

        Public Property Name As String = ""
        Public Property GridControl As GridControl
        Public Property Tag As Object
        Public Property FocusedColumn As GridColumn
        Public ReadOnly Property Columns As GridColumnCollection
        ''' <summary>
        ''' Style format conditions are kept but never applied in this stub; only FormatRules
        ''' holding a FormatConditionRuleValue are used, in ApplyFormatRules.
        ''' </summary>
        Public ReadOnly Property FormatConditions As New List(Of StyleFormatCondition)
        Public ReadOnly Property FormatRules As New List(Of GridFormatRule)
        Public ReadOnly Property SortInfo As GridColumnSortInfoCollection
        Public ReadOnly Property Appearance As New GridViewAppearances
        Public Property FocusRectStyle As DrawFocusRectStyle
        Public ReadOnly Property OptionsBehavior As New GridOptionsBehavior
        Public ReadOnly Property OptionsCustomization As New GridOptionsCustomization
        Public ReadOnly Property OptionsMenu As New GridOptionsMenu
        Public ReadOnly Property OptionsSelection As New GridOptionsSelection
        Public ReadOnly Property OptionsView As New GridOptionsView
        Public ReadOnly Property OptionsLayout As New OptionsLayoutGrid
        Public ReadOnly Property OptionsNavigation As New GridOptionsNavigation
        Public ReadOnly Property OptionsFind As New GridOptionsFind
        Public ReadOnly Property OptionsFilter As New GridOptionsFilter

        Public ReadOnly Property RowCount As Integer
            Get
                Return mIndex.Count
            End Get
        End Property

        Private Function IsDataRow(rowHandle As Integer) As Boolean
            Return rowHandle >= 0 AndAlso rowHandle < mIndex.Count
        End Function

        Public Function IsNewItemRow(rowHandle As Integer) As Boolean
            Return rowHandle = GridControl.NewItemRowHandle
        End Function

        ''' <summary>
        ''' Moving to another row raises BeforeLeaveRow and (on an editable view) ValidateRow first;
        ''' a handle that is no row is ignored.
        ''' </summary>
        Public Property FocusedRowHandle As Integer
            Get
                Return mFocused
            End Get
            Set(value As Integer)
                If value = mFocused OrElse Not IsDataRow(value) Then Return
                Dim e As New RowAllowEventArgs(mFocused, True)
                If IsDataRow(mFocused) Then
                    RaiseEvent BeforeLeaveRow(Me, e)
                    If e.Allow AndAlso IsEditable Then e.Allow = ValidateFocusedRow()
                End If
                If e.Allow AndAlso value <> mFocused AndAlso IsDataRow(value) Then SetFocus(value)
            End Set
        End Property

        Private ReadOnly Property IsEditable As Boolean
            Get
                Return OptionsBehavior.Editable AndAlso Not OptionsBehavior.ReadOnly
            End Get
        End Property

        ''' <summary>Raises ValidateRow for the focused row; an invalid row is kept unless InvalidRowException says Ignore.</summary>
        Private Function ValidateFocusedRow() As Boolean
            Dim v As New ValidateRowEventArgs(mFocused, GetFocusedRow())
            RaiseEvent ValidateRow(Me, v)
            If v.Valid Then Return True
            Dim x As New InvalidRowExceptionEventArgs(mFocused, v.Row, v.ErrorText)
            RaiseEvent InvalidRowException(Me, x)
            Select Case x.ExceptionMode
                Case XtraEditors.Controls.ExceptionMode.Ignore
                    Return True
                Case XtraEditors.Controls.ExceptionMode.DisplayError
                    MessageBox.Show(GridControl?.FindForm(), x.ErrorText, x.WindowCaption)
                Case XtraEditors.Controls.ExceptionMode.ThrowException
                    Throw New InvalidOperationException(x.ErrorText)
            End Select
            Return False
        End Function

        Public Property TopRowIndex As Integer
            Get
                Return If(GridControl Is Nothing, 0, Math.Max(GridControl.FirstDisplayedScrollingRowIndex, 0))
            End Get
            Set(value As Integer)
                If GridControl IsNot Nothing AndAlso value >= 0 AndAlso value < GridControl.RowCount Then GridControl.FirstDisplayedScrollingRowIndex = value
            End Set
        End Property

        Public Function GetRow(rowHandle As Integer) As Object
            Return If(IsDataRow(rowHandle), mList(mIndex(rowHandle)), Nothing)
        End Function

        Public Function GetFocusedRow() As Object
            Return GetRow(mFocused)
        End Function

        Public Function GetRowHandle(dataSourceIndex As Integer) As Integer
            Dim handle As Integer = mIndex.IndexOf(dataSourceIndex)
            Return If(handle < 0, GridControl.InvalidRowHandle, handle)
        End Function

        Public Function GetDataSourceRowIndex(rowHandle As Integer) As Integer
            Return If(IsDataRow(rowHandle), mIndex(rowHandle), -1)
        End Function

        Public Function GetFocusedDataSourceRowIndex() As Integer
            Return GetDataSourceRowIndex(mFocused)
        End Function

        Public Function GetRowCellValue(rowHandle As Integer, column As GridColumn) As Object
            Dim prop As PropertyDescriptor = FindProperty(column)
            Return If(prop Is Nothing OrElse Not IsDataRow(rowHandle), Nothing, prop.GetValue(GetRow(rowHandle)))
        End Function

        ''' <summary>Writes the value into the row object and the grid cell, then raises CellValueChanged.</summary>
        Public Sub SetRowCellValue(rowHandle As Integer, column As GridColumn, value As Object)
            Dim prop As PropertyDescriptor = FindProperty(column)
            If prop Is Nothing OrElse Not IsDataRow(rowHandle) Then Return
            prop.SetValue(GetRow(rowHandle), value)
            For Each c As DataGridViewColumn In GridControl.Columns
                If c.Tag Is column Then GridControl.Rows(rowHandle).Cells(c.Index).Value = CellValue(column, prop, mIndex(rowHandle))
            Next
            RaiseEvent CellValueChanged(Me, New CellValueChangedEventArgs(rowHandle, column, value))
        End Sub

        Public Function CalcHitInfo(pt As Point) As GridHitInfo
            Dim info As New GridHitInfo With {.HitPoint = pt}
            If GridControl Is Nothing Then Return info
            Dim hit As DataGridView.HitTestInfo = GridControl.HitTest(pt.X, pt.Y)
            If hit.Type = DataGridViewHitTestType.Cell Then
                info.RowHandle = hit.RowIndex
                info.Column = DirectCast(GridControl.Columns(hit.ColumnIndex).Tag, GridColumn)
                info.InRowCell = True
                info.InRow = True
                info.HitTest = GridHitTest.RowCell
            ElseIf hit.Type = DataGridViewHitTestType.ColumnHeader Then
                info.Column = DirectCast(GridControl.Columns(hit.ColumnIndex).Tag, GridColumn)
                info.InColumn = True
                info.HitTest = GridHitTest.Column
            ElseIf hit.Type = DataGridViewHitTestType.RowHeader Then
                info.RowHandle = hit.RowIndex
                info.InRow = True
                info.HitTest = GridHitTest.RowIndicator
            End If
            Return info
        End Function

        Public Sub MoveLast()
            FocusedRowHandle = RowCount - 1
        End Sub

        Public ReadOnly Property SelectedRowsCount As Integer
            Get
                Return GetSelectedRows().Length
            End Get
        End Property

        Public Function GetSelectedRows() As Integer()
            If GridControl Is Nothing Then Return New Integer() {}
            Return GridControl.SelectedRows.Cast(Of DataGridViewRow)().Select(Function(r) r.Index).Where(AddressOf IsDataRow).OrderBy(Function(i) i).ToArray()
        End Function

        Public Sub UnselectRow(rowHandle As Integer)
            If IsDataRow(rowHandle) Then GridControl.Rows(rowHandle).Selected = False
        End Sub

        ''' <summary>Removes the selected rows from the data source list and shows the rest.</summary>
        Public Sub DeleteSelectedRows()
            If mList.IsFixedSize OrElse mList.IsReadOnly Then Return
            For Each i As Integer In GetSelectedRows().Select(Function(h) mIndex(h)).OrderByDescending(Function(k) k).ToList()
                mList.RemoveAt(i)
            Next
            RefreshData()
        End Sub

        ''' <summary>
        ''' The condition argument is ignored here. A filtered column keeps only the rows whose
        ''' value equals the given value by Object.Equals, so Like or Contains work as an exact
        ''' match. Filters on several columns combine with AND, and setting the same column again
        ''' replaces its value.
        ''' </summary>
        Public Sub SetAutoFilterValue(column As GridColumn, value As Object, condition As AutoFilterCondition)
            mFilters(column) = value
            RefreshData()
        End Sub

        Public Sub ResetAutoFilterConditions()
            mFilters.Clear()
            RefreshData()
        End Sub

        ''' <summary>Ends a cell edit; the value is in the row already.</summary>
        Public Function PostEditor() As Boolean
            If GridControl IsNot Nothing AndAlso GridControl.IsCurrentCellInEditMode Then GridControl.EndEdit()
            Return True
        End Function

        ''' <summary>
        ''' Here this only ends the cell edit through PostEditor; it raises no ValidateRow and
        ''' commits no row.
        ''' </summary>
        Public Function UpdateCurrentRow() As Boolean
            Return PostEditor()
        End Function

        ''' <summary>
        ''' BeginUpdate and EndUpdate are empty in this stub, so changes made between them are not
        ''' batched. Each SortInfo change, auto filter or layout restore rebuilds every grid row at
        ''' once.
        ''' </summary>
        Public Sub BeginUpdate()
        End Sub

        Public Sub EndUpdate()
        End Sub

        Public Sub Invalidate()
            GridControl?.Invalidate()
        End Sub

        Public Sub Focus()
            GridControl?.Focus()
        End Sub

        ''' <summary>Saves the columns' visible index and width, one "FieldName;index;width" line each.</summary>
        Public Sub SaveLayoutToStream(stream As Stream)
            Dim writer As New StreamWriter(stream)
            For Each c As GridColumn In Columns
                writer.WriteLine(String.Join(";", c.FieldName, If(c.Visible, c.VisibleIndex, -1), c.Width))
            Next
            writer.Flush()
        End Sub

        ''' <summary>
        ''' Lines without exactly three parts, or naming no known column, are skipped. A non-numeric
        ''' index or width makes CInt throw. For example, "Name;-1;80" hides Name and sets its width
        ''' to 80.
        ''' </summary>
        Public Sub RestoreLayoutFromStream(stream As Stream)
            Dim reader As New StreamReader(stream)
            Do
                Dim line As String = reader.ReadLine()
                If line Is Nothing Then Exit Do
                Dim parts As String() = line.Split(";"c)
                Dim column As GridColumn = If(parts.Length = 3, Columns.ColumnByFieldName(parts(0)), Nothing)
                If column Is Nothing Then Continue Do
                column.Visible = CInt(parts(1)) >= 0
                column.VisibleIndex = CInt(parts(1))
                column.Width = CInt(parts(2))
            Loop
            RefreshData()
        End Sub

        ''' <summary>The column's field; a nested one ("Dto.StartTime") through the outer property's value.</summary>
        Private Function FindProperty(column As GridColumn) As PropertyDescriptor
            If mProps Is Nothing OrElse column Is Nothing Then Return Nothing
            Dim path As String() = If(column.FieldName, "").Split("."c)
            Dim prop As PropertyDescriptor = mProps.Find(path(0), True)
            For Each name As String In path.Skip(1)
                If prop IsNot Nothing Then prop = NestedProperty.Create(prop, name)
            Next
            Return prop
        End Function

        Private Sub SetFocus(rowHandle As Integer)
            Dim prev As Integer = mFocused
            mFocused = rowHandle
            If GridControl IsNot Nothing AndAlso IsDataRow(rowHandle) AndAlso GridControl.ColumnCount > 0 AndAlso rowHandle < GridControl.RowCount Then
                GridControl.CurrentCell = GridControl.Rows(rowHandle).Cells(0)
            End If
            RaiseEvent FocusedRowChanged(Me, New FocusedRowChangedEventArgs(prev, rowHandle))
        End Sub

        Friend Function IsCellEditable(rowHandle As Integer, column As GridColumn) As Boolean
            Return IsEditable AndAlso column.OptionsColumn.AllowEdit AndAlso Not column.OptionsColumn.ReadOnly AndAlso FindProperty(column) IsNot Nothing AndAlso
                Not FindProperty(column).IsReadOnly AndAlso Not TypeOf GetRowCellValue(rowHandle, column) Is Boolean
        End Function

        ''' <summary>
        ''' A click focuses the row and raises RowCellClick; on an editable check box cell it also
        ''' toggles the value (raising the column editor's CheckedChanged before CellValueChanged).
        ''' </summary>
        Friend Sub ClickCell(rowHandle As Integer, column As GridColumn, e As MouseEventArgs)
            FocusedRowHandle = rowHandle
            If mFocused <> rowHandle Then Return
            FocusedColumn = column
            RaiseEvent RowCellClick(Me, New RowCellClickEventArgs(e, rowHandle, column, GetRowCellValue(rowHandle, column)))
            RaiseEvent Click(Me, e)
            If e.Button = MouseButtons.Left AndAlso IsEditable AndAlso column.OptionsColumn.AllowEdit AndAlso Not column.OptionsColumn.ReadOnly AndAlso
                TypeOf GetRowCellValue(rowHandle, column) Is Boolean Then
                Dim value As Boolean = Not CBool(GetRowCellValue(rowHandle, column))
                Dim prop As PropertyDescriptor = FindProperty(column)
                prop.SetValue(GetRow(rowHandle), value)
                TryCast(column.ColumnEdit, RepositoryItemCheckEdit)?.RaiseChanged(Me)
                SetRowCellValue(rowHandle, column, value)
            End If
        End Sub

        Friend Property AddingRow As Boolean

        ''' <summary>The empty row under the rows that adds one to a binding list when a cell of it is edited.</summary>
        Private ReadOnly Property ShowsNewItemRow As Boolean
            Get
                Return OptionsView.NewItemRowPosition <> NewItemRowPosition.None AndAlso IsEditable AndAlso TypeOf mList Is IBindingList AndAlso DirectCast(mList, IBindingList).AllowNew
            End Get
        End Property

        ''' <summary>Takes an edited grid cell's text into the row (a lookup's text as its value); in the new-item row into a new row.</summary>
        Friend Sub PostCell(gridRow As Integer, gridColumn As Integer)
            Dim newRow As Boolean = gridRow = mIndex.Count AndAlso ShowsNewItemRow
            If Not IsDataRow(gridRow) AndAlso Not newRow Then Return
            Dim column As GridColumn = DirectCast(GridControl.Columns(gridColumn).Tag, GridColumn)
            Dim prop As PropertyDescriptor = FindProperty(column)
            If prop Is Nothing Then Return
            Dim cell As Object = GridControl.Rows(gridRow).Cells(gridColumn).Value
            Dim value As Object = cell
            Dim lookUp As RepositoryItemLookUpEdit = TryCast(column.ColumnEdit, RepositoryItemLookUpEdit)
            Try
                Dim target As Type = If(Nullable.GetUnderlyingType(prop.PropertyType), prop.PropertyType)
                If cell Is Nothing OrElse cell.ToString() = "" Then
                    value = Nothing
                ElseIf lookUp IsNot Nothing Then
                    value = lookUp.GetRows().Cast(Of Object).Select(Function(r) lookUp.GetValue(r)).FirstOrDefault(Function(v) lookUp.GetDisplayText(v) = cell.ToString())
                    If value Is Nothing Then Return
                ElseIf Not target.IsInstanceOfType(cell) Then
                    value = TypeDescriptor.GetConverter(target).ConvertFromString(cell.ToString())
                End If
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex.InnerException Is FormatException
                Return
            End Try
            If newRow Then
                If value Is Nothing Then Return
                AddingRow = True
                Dim item As Object = DirectCast(mList, IBindingList).AddNew()
                TryCast(mList, ICancelAddNew)?.EndNew(mList.Count - 1)
                AddingRow = False
                prop.SetValue(item, value)
                GridControl.BeginInvoke(New MethodInvoker(Sub()
                                                              RefreshData()
                                                              FocusedRowHandle = mIndex.IndexOf(mList.IndexOf(item))
                                                          End Sub))
                Return
            End If
            SetRowCellValue(gridRow, column, value)
        End Sub

        Friend Sub ShowMenu(pt As Point)
            Dim hit As GridHitInfo = CalcHitInfo(pt)
            If hit.InRow AndAlso IsDataRow(hit.RowHandle) Then FocusedRowHandle = hit.RowHandle
            Dim e As New PopupMenuShowingEventArgs(hit, pt) With {.MenuType = If(hit.InColumn, GridMenuType.Column, GridMenuType.Row)}
            RaiseEvent PopupMenuShowing(Me, e)
        End Sub

        Friend Sub RaiseDoubleClick(e As EventArgs)
            RaiseEvent DoubleClick(Me, e)
        End Sub

        Friend Sub RaiseGotFocus()
            RaiseEvent GotFocus(Me, EventArgs.Empty)
        End Sub

        Friend Sub RaiseSelectionChanged()
            RaiseEvent SelectionChanged(Me, New Data.SelectionChangedEventArgs(CollectionChangeAction.Refresh, mFocused))
        End Sub

        Friend Sub RaiseCustomDrawEmptyForeground(g As Graphics, bounds As Rectangle)
            RaiseEvent CustomDrawEmptyForeground(Me, New CustomDrawEventArgs(g, bounds))
        End Sub

        Public Overrides Sub EndInit()
            RefreshData()
        End Sub

        Private Function DisplayText(column As GridColumn, listIndex As Integer, value As Object) As String
            Dim text As String
            Dim lookUp As RepositoryItemLookUpEdit = TryCast(column.ColumnEdit, RepositoryItemLookUpEdit)
            If lookUp IsNot Nothing Then
                text = lookUp.GetDisplayText(value)
            ElseIf column.ColumnEdit IsNot Nothing AndAlso column.ColumnEdit.DisplayFormat.FormatString <> "" Then
                text = column.ColumnEdit.DisplayFormat.GetDisplayText(value)
            Else
                text = column.DisplayFormat.GetDisplayText(value)
            End If
            Dim e As New CustomColumnDisplayTextEventArgs(column, listIndex, value, text)
            RaiseEvent CustomColumnDisplayText(Me, e)
            Return e.DisplayText
        End Function

        Private Function CellValue(column As GridColumn, prop As PropertyDescriptor, listIndex As Integer) As Object
            Dim value As Object = If(prop Is Nothing, Nothing, prop.GetValue(mList(listIndex)))
            If TypeOf value Is Boolean OrElse TypeOf value Is Image Then Return value
            Return DisplayText(column, listIndex, value)
        End Function

        ''' <summary>Colours the cells (or the row) for which a rule's expression "[Field] = value" holds.</summary>
        Private Sub ApplyFormatRules(gridRow As DataGridViewRow, row As Object)
            ' Only expressions of the form [Field] = value (value optionally quoted) are
            ' recognised. They are compared as strings, ignoring case. DevExpress evaluates the
            ' full criteria language, so any other expression never colours anything here.
            For Each rule As GridFormatRule In FormatRules.Where(Function(r) r.Enabled AndAlso TypeOf r.Rule Is XtraEditors.FormatConditionRuleValue)
                Dim value As XtraEditors.FormatConditionRuleValue = DirectCast(rule.Rule, XtraEditors.FormatConditionRuleValue)
                Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(If(value.Expression, ""), "^\s*\[(\w+)\]\s*=\s*'?([^']*?)'?\s*$")
                Dim prop As PropertyDescriptor = If(m.Success, mProps?.Find(m.Groups(1).Value, True), Nothing)
                If prop Is Nothing OrElse Not String.Equals(Convert.ToString(prop.GetValue(row)), m.Groups(2).Value, StringComparison.OrdinalIgnoreCase) Then Continue For
                For Each cell As DataGridViewCell In gridRow.Cells
                    If Not rule.ApplyToRow AndAlso cell.OwningColumn.Tag IsNot rule.Column Then Continue For
                    If Not value.Appearance.ForeColor.IsEmpty Then cell.Style.ForeColor = value.Appearance.ForeColor
                    If Not value.Appearance.BackColor.IsEmpty Then cell.Style.BackColor = value.Appearance.BackColor
                Next
            Next
        End Sub

        ''' <summary>Reads the rows from the data source again and builds the grid's columns and rows.</summary>
        Public Sub RefreshData()
            If GridControl Is Nothing Then Return
            Dim source As Object = GridControl.DataSource
            mList = If(TryCast(ListBindingHelper.GetList(source), IList), New Object() {})
            mProps = ListBindingHelper.GetListItemProperties(source)
            Dim rows As IEnumerable(Of Integer) = Enumerable.Range(0, mList.Count)
            For Each filter As KeyValuePair(Of GridColumn, Object) In mFilters
                Dim prop As PropertyDescriptor = FindProperty(filter.Key)
                If prop IsNot Nothing Then rows = rows.Where(Function(i) Equals(prop.GetValue(mList(i)), filter.Value)).ToList()
            Next
            For Each sort As GridColumnSortInfo In SortInfo
                Dim prop As PropertyDescriptor = FindProperty(sort.Column)
                If prop Is Nothing Then Continue For
                Dim key As Func(Of Integer, Object) = Function(i) prop.GetValue(mList(i))
                Dim sorted As IOrderedEnumerable(Of Integer) = TryCast(rows, IOrderedEnumerable(Of Integer))
                If sort.SortOrder = Data.ColumnSortOrder.Descending Then
                    rows = If(sorted Is Nothing, rows.OrderByDescending(key), sorted.ThenByDescending(key))
                Else
                    rows = If(sorted Is Nothing, rows.OrderBy(key), sorted.ThenBy(key))
                End If
            Next
            mIndex = rows.ToList()

            Dim grid As GridControl = GridControl
            grid.Rows.Clear()
            grid.Columns.Clear()
            grid.ColumnHeadersVisible = OptionsView.ShowColumnHeaders
            grid.MultiSelect = OptionsSelection.MultiSelect
            grid.ReadOnly = Not IsEditable
            Dim shown As List(Of GridColumn) = Columns.Where(Function(c) c.Visible AndAlso c.VisibleIndex >= 0).OrderBy(Function(c) c.VisibleIndex).ToList()
            For Each column As GridColumn In shown
                Dim prop As PropertyDescriptor = FindProperty(column)
                Dim type As Type = If(prop Is Nothing, GetType(String), prop.PropertyType)
                Dim c As DataGridViewColumn
                If type Is GetType(Boolean) Then
                    c = New DataGridViewCheckBoxColumn()
                ElseIf GetType(Image).IsAssignableFrom(type) Then
                    c = New DataGridViewImageColumn()
                    c.DefaultCellStyle.NullValue = New Bitmap(1, 1)
                Else
                    c = New DataGridViewTextBoxColumn()
                End If
                c.HeaderText = If(column.OptionsColumn.ShowCaption, column.Caption, "")
                c.Tag = column
                ' Header clicks never sort in this stub; sorting comes only from SortInfo, unlike
                ' DevExpress, where the user can sort by clicking a header.
                c.SortMode = DataGridViewColumnSortMode.NotSortable
                c.ReadOnly = type Is GetType(Boolean) OrElse Not column.OptionsColumn.AllowEdit OrElse column.OptionsColumn.ReadOnly OrElse prop Is Nothing OrElse prop.IsReadOnly
                c.MinimumWidth = Math.Max(column.MinWidth, 2)
                If column.MaxWidth > 0 Then
                    c.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    c.Width = column.MaxWidth
                ElseIf column.Width > 0 Then
                    c.FillWeight = column.Width
                End If
                grid.Columns.Add(c)
            Next
            For Each i As Integer In If(shown.Count > 0, mIndex, New List(Of Integer))
                Dim index As Integer = grid.Rows.Add(shown.Select(Function(column, k) If(CellValue(column, FindProperty(column), i), grid.Columns(k).DefaultCellStyle.NullValue)).ToArray())
                Dim style As New RowStyleEventArgs(index)
                RaiseEvent RowStyle(Me, style)
                If Not style.Appearance.BackColor.IsEmpty Then grid.Rows(index).DefaultCellStyle.BackColor = style.Appearance.BackColor
                If Not style.Appearance.ForeColor.IsEmpty Then grid.Rows(index).DefaultCellStyle.ForeColor = style.Appearance.ForeColor
                ApplyFormatRules(grid.Rows(index), mList(i))
            Next
            ' The trailing empty row for new items appears only for an editable view over an
            ' IBindingList that allows new items. Any other data source shows no new-item row,
            ' whatever NewItemRowPosition says.
            If shown.Count > 0 AndAlso ShowsNewItemRow Then grid.Rows.Add()
            If mIndex.Count > 0 OrElse mFocused <> GridControl.InvalidRowHandle Then
                SetFocus(If(mIndex.Count > 0, Math.Min(Math.Max(mFocused, 0), mIndex.Count - 1), GridControl.InvalidRowHandle))
            End If
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Grid.ViewInfo

    Public Enum GridHitTest
        None
        RowCell
        Column
        RowIndicator
        EmptyRow
    End Enum

    Public Class GridHitInfo
        Public Property RowHandle As Integer = GridControl.InvalidRowHandle
        Public Property InRowCell As Boolean
        Public Property InRow As Boolean
        Public Property InColumn As Boolean
        Public Property Column As GridColumn
        Public Property HitPoint As Point
        Public Property HitTest As GridHitTest

        Public ReadOnly Property IsValid As Boolean
            Get
                Return HitTest <> GridHitTest.None
            End Get
        End Property
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.BandedGrid

    Public Class GridBandOptions
        Public Property AllowHotTrack As Boolean = True
        Public Property AllowMove As Boolean = True
        Public Property AllowPress As Boolean = True
        Public Property AllowSize As Boolean = True
        Public Property ShowInCustomizationForm As Boolean = True
        Public Property ShowCaption As Boolean = True
    End Class

    ''' <summary>A band groups columns under a caption; the grid shows its columns side by side.</summary>
    Public Class GridBand
        Inherits Component

        Public Property Name As String = ""
        Public Property Caption As String = ""
        Public Property Visible As Boolean = True
        Public Property VisibleIndex As Integer
        Public Property Width As Integer
        Public Property Tag As Object
        Public ReadOnly Property AppearanceHeader As New AppearanceObject
        Public ReadOnly Property OptionsBand As New GridBandOptions
        Public ReadOnly Property Children As New GridBandCollection
        Public ReadOnly Property Columns As New BandedGridColumnCollection(Me)
    End Class

    Public Class GridBandCollection
        Inherits List(Of GridBand)
    End Class

    Public Class BandedGridColumnCollection
        Inherits List(Of BandedGridColumn)

        Private ReadOnly mBand As GridBand

        Friend Sub New(band As GridBand)
            mBand = band
        End Sub

        Public Shadows Sub Add(column As BandedGridColumn)
            MyBase.Add(column)
            column.OwnerBand = mBand
        End Sub

        Public Shadows Sub AddRange(columns As BandedGridColumn())
            For Each c As BandedGridColumn In columns
                Add(c)
            Next
        End Sub
    End Class

    Public Class BandedGridColumn
        Inherits GridColumn

        Public Property OwnerBand As GridBand
    End Class

    Public Class BandedGridView
        Inherits GridView

        Public ReadOnly Property Bands As New GridBandCollection
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Base

    ''' <summary>A nested field of a grid column: the inner property of the outer property's value.</summary>
    Friend Class NestedProperty
        Inherits PropertyDescriptor

        Private ReadOnly mOuter As PropertyDescriptor
        Private ReadOnly mInner As PropertyDescriptor

        Public Shared Function Create(outer As PropertyDescriptor, name As String) As PropertyDescriptor
            Dim inner As PropertyDescriptor = TypeDescriptor.GetProperties(outer.PropertyType).Find(name, True)
            Return If(inner Is Nothing, Nothing, New NestedProperty(outer, inner))
        End Function

        Private Sub New(outer As PropertyDescriptor, inner As PropertyDescriptor)
            MyBase.New(outer.Name & "." & inner.Name, Nothing)
            mOuter = outer
            mInner = inner
        End Sub

        Public Overrides ReadOnly Property ComponentType As Type
            Get
                Return mOuter.ComponentType
            End Get
        End Property

        Public Overrides ReadOnly Property IsReadOnly As Boolean
            Get
                Return mInner.IsReadOnly
            End Get
        End Property

        Public Overrides ReadOnly Property PropertyType As Type
            Get
                Return mInner.PropertyType
            End Get
        End Property

        Public Overrides Function GetValue(component As Object) As Object
            Dim outer As Object = mOuter.GetValue(component)
            Return If(outer Is Nothing, Nothing, mInner.GetValue(outer))
        End Function

        Public Overrides Sub SetValue(component As Object, value As Object)
            mInner.SetValue(mOuter.GetValue(component), value)
        End Sub

        Public Overrides Function CanResetValue(component As Object) As Boolean
            Return False
        End Function

        Public Overrides Sub ResetValue(component As Object)
        End Sub

        Public Overrides Function ShouldSerializeValue(component As Object) As Boolean
            Return False
        End Function
    End Class

End Namespace
