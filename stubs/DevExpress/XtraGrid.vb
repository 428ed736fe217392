' Stand-in for DevExpress.XtraGrid: a DataGridView that shows the rows of its main view. The view
' keeps the rows (sorted by SortInfo), the focused row and the events; clicks and navigation keys
' on the grid go through the view.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.Utils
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

    Public Class GridControl
        Inherits DataGridView
        Implements ISupportInitialize

        Public Const InvalidRowHandle As Integer = Integer.MinValue

        Private mDataSource As Object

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

        Public Shadows Property DataSource As Object
            Get
                Return mDataSource
            End Get
            Set(value As Object)
                mDataSource = value
                If MainView IsNot Nothing Then MainView.RefreshData()
            End Set
        End Property

        Public WriteOnly Property ToolTipController As ToolTipController
            Set(value As ToolTipController)
                value.Attach(Me)
            End Set
        End Property

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Dim hit As HitTestInfo = HitTest(e.X, e.Y)
            If MainView Is Nothing OrElse hit.Type <> DataGridViewHitTestType.Cell Then
                MyBase.OnMouseDown(e)
                Return
            End If
            Focus()
            MainView.ClickCell(hit.RowIndex, DirectCast(Columns(hit.ColumnIndex).Tag, GridColumn))
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If MainView Is Nothing OrElse MainView.RowCount = 0 Then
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

    Public Class OptionsColumn
        Public Property AllowEdit As Boolean = True
        Public Property ShowCaption As Boolean = True
    End Class

    ''' <summary>A column shows the row property FieldName; it is shown while Visible (by default).</summary>
    Public Class GridColumn
        Inherits Component

        Public Property Name As String = ""
        Public Property Caption As String = ""
        Public Property FieldName As String = ""
        Public Property Visible As Boolean = True
        Public Property VisibleIndex As Integer
        Public Property Width As Integer
        Public Property MinWidth As Integer
        Public Property MaxWidth As Integer
        Public ReadOnly Property OptionsColumn As New OptionsColumn
    End Class

    Public Class GridColumnSortInfoCollection
        Inherits List(Of KeyValuePair(Of GridColumn, Data.ColumnSortOrder))

        Private ReadOnly mView As GridView

        Friend Sub New(view As GridView)
            mView = view
        End Sub

        Public Shadows Sub Add(column As GridColumn, order As Data.ColumnSortOrder)
            MyBase.Add(New KeyValuePair(Of GridColumn, Data.ColumnSortOrder)(column, order))
            mView.RefreshData()
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Base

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

    Public Class FocusedRowChangedEventArgs
        Inherits EventArgs

        Public Sub New(prevFocusedRowHandle As Integer, focusedRowHandle As Integer)
            Me.PrevFocusedRowHandle = prevFocusedRowHandle
            Me.FocusedRowHandle = focusedRowHandle
        End Sub

        Public ReadOnly Property PrevFocusedRowHandle As Integer
        Public ReadOnly Property FocusedRowHandle As Integer
    End Class

    Public Class RowAllowEventArgs
        Inherits EventArgs

        Public Sub New(rowHandle As Integer, allow As Boolean)
            Me.RowHandle = rowHandle
            Me.Allow = allow
        End Sub

        Public ReadOnly Property RowHandle As Integer
        Public Property Allow As Boolean
    End Class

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

    Public Class GridViewAppearances
        Public ReadOnly Property FocusedRow As New AppearanceObject
    End Class

    Public Class GridOptionsBehavior
        Public Property AllowAddRows As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowDeleteRows As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowFixedGroups As DefaultBoolean = DefaultBoolean.Default
        Public Property Editable As Boolean = True
        Public Property [ReadOnly] As Boolean
    End Class

    Public Class GridOptionsCustomization
        Public Property AllowColumnMoving As Boolean = True
        Public Property AllowFilter As Boolean = True
        Public Property AllowGroup As Boolean = True
        Public Property AllowQuickHideColumns As Boolean = True
        Public Property AllowRowSizing As Boolean
    End Class

    Public Class GridOptionsMenu
        Public Property EnableColumnMenu As Boolean = True
    End Class

    Public Class GridOptionsSelection
        Public Property EnableAppearanceFocusedCell As Boolean = True
        Public Property EnableAppearanceHideSelection As Boolean = True
    End Class

    Public Class GridOptionsView
        Public Property ShowGroupPanel As Boolean = True
    End Class

    ''' <summary>
    ''' The rows of GridControl.DataSource in SortInfo order; a row handle is the row's place in that
    ''' order. A new data source focuses the first row.
    ''' </summary>
    Public Class GridView
        Inherits BaseView

        Private mList As IList = New Object() {}
        Private mProps As PropertyDescriptorCollection
        Private mIndex As New List(Of Integer)
        Private mFocused As Integer = GridControl.InvalidRowHandle

        Public Event CellValueChanged As EventHandler(Of CellValueChangedEventArgs)
        Public Event FocusedRowChanged As EventHandler(Of FocusedRowChangedEventArgs)
        Public Event BeforeLeaveRow As EventHandler(Of RowAllowEventArgs)

        Public Sub New()
            SortInfo = New GridColumnSortInfoCollection(Me)
        End Sub

        Public Property Name As String = ""
        Public Property GridControl As GridControl
        Public ReadOnly Property Columns As New List(Of GridColumn)
        Public ReadOnly Property FormatConditions As New List(Of StyleFormatCondition)
        Public ReadOnly Property SortInfo As GridColumnSortInfoCollection
        Public ReadOnly Property Appearance As New GridViewAppearances
        Public Property FocusRectStyle As DrawFocusRectStyle
        Public ReadOnly Property OptionsBehavior As New GridOptionsBehavior
        Public ReadOnly Property OptionsCustomization As New GridOptionsCustomization
        Public ReadOnly Property OptionsMenu As New GridOptionsMenu
        Public ReadOnly Property OptionsSelection As New GridOptionsSelection
        Public ReadOnly Property OptionsView As New GridOptionsView

        Public ReadOnly Property RowCount As Integer
            Get
                Return mIndex.Count
            End Get
        End Property

        Private Function IsDataRow(rowHandle As Integer) As Boolean
            Return rowHandle >= 0 AndAlso rowHandle < mIndex.Count
        End Function

        ''' <summary>Moving to another row raises BeforeLeaveRow first; a handle that is no row is ignored.</summary>
        Public Property FocusedRowHandle As Integer
            Get
                Return mFocused
            End Get
            Set(value As Integer)
                If value = mFocused OrElse Not IsDataRow(value) Then Return
                Dim e As New RowAllowEventArgs(mFocused, True)
                If IsDataRow(mFocused) Then RaiseEvent BeforeLeaveRow(Me, e)
                If e.Allow AndAlso value <> mFocused AndAlso IsDataRow(value) Then SetFocus(value)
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
                If c.Tag Is column Then GridControl.Rows(rowHandle).Cells(c.Index).Value = value
            Next
            RaiseEvent CellValueChanged(Me, New CellValueChangedEventArgs(rowHandle, column, value))
        End Sub

        Public Function CalcHitInfo(pt As Point) As GridHitInfo
            Dim hit As DataGridView.HitTestInfo = GridControl.HitTest(pt.X, pt.Y)
            Dim info As New GridHitInfo
            If hit.Type = DataGridViewHitTestType.Cell Then
                info.RowHandle = hit.RowIndex
                info.Column = DirectCast(GridControl.Columns(hit.ColumnIndex).Tag, GridColumn)
                info.InRowCell = True
            End If
            Return info
        End Function

        Private Function FindProperty(column As GridColumn) As PropertyDescriptor
            Return If(mProps Is Nothing OrElse column Is Nothing, Nothing, mProps.Find(column.FieldName, True))
        End Function

        Private Sub SetFocus(rowHandle As Integer)
            Dim prev As Integer = mFocused
            mFocused = rowHandle
            If GridControl IsNot Nothing AndAlso IsDataRow(rowHandle) AndAlso GridControl.ColumnCount > 0 Then
                GridControl.CurrentCell = GridControl.Rows(rowHandle).Cells(0)
            End If
            RaiseEvent FocusedRowChanged(Me, New FocusedRowChangedEventArgs(prev, rowHandle))
        End Sub

        ''' <summary>A click focuses the row; on an editable check box cell it also toggles the value.</summary>
        Friend Sub ClickCell(rowHandle As Integer, column As GridColumn)
            FocusedRowHandle = rowHandle
            If mFocused = rowHandle AndAlso OptionsBehavior.Editable AndAlso Not OptionsBehavior.ReadOnly AndAlso
                column.OptionsColumn.AllowEdit AndAlso TypeOf GetRowCellValue(rowHandle, column) Is Boolean Then
                SetRowCellValue(rowHandle, column, Not CBool(GetRowCellValue(rowHandle, column)))
            End If
        End Sub

        Public Overrides Sub EndInit()
            RefreshData()
        End Sub

        ''' <summary>Reads the rows from the data source again and builds the grid's columns and rows.</summary>
        Public Sub RefreshData()
            If GridControl Is Nothing Then Return
            Dim source As Object = GridControl.DataSource
            mList = If(TryCast(ListBindingHelper.GetList(source), IList), New Object() {})
            mProps = ListBindingHelper.GetListItemProperties(source)
            Dim rows As IEnumerable(Of Integer) = Enumerable.Range(0, mList.Count)
            For Each sort As KeyValuePair(Of GridColumn, Data.ColumnSortOrder) In SortInfo
                Dim prop As PropertyDescriptor = FindProperty(sort.Key)
                If prop Is Nothing Then Continue For
                Dim key As Func(Of Integer, Object) = Function(i) prop.GetValue(mList(i))
                Dim sorted As IOrderedEnumerable(Of Integer) = TryCast(rows, IOrderedEnumerable(Of Integer))
                If sort.Value = Data.ColumnSortOrder.Descending Then
                    rows = If(sorted Is Nothing, rows.OrderByDescending(key), sorted.ThenByDescending(key))
                Else
                    rows = If(sorted Is Nothing, rows.OrderBy(key), sorted.ThenBy(key))
                End If
            Next
            mIndex = rows.ToList()

            Dim grid As GridControl = GridControl
            grid.Rows.Clear()
            grid.Columns.Clear()
            Dim shown As List(Of GridColumn) = Columns.Where(Function(c) c.Visible).OrderBy(Function(c) c.VisibleIndex).ToList()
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
                c.SortMode = DataGridViewColumnSortMode.NotSortable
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
                grid.Rows.Add(shown.Select(Function(column, k) If(FindProperty(column)?.GetValue(mList(i)), grid.Columns(k).DefaultCellStyle.NullValue)).ToArray())
            Next
            If mIndex.Count > 0 OrElse mFocused <> GridControl.InvalidRowHandle Then
                SetFocus(If(mIndex.Count > 0, 0, GridControl.InvalidRowHandle))
            End If
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Grid.ViewInfo

    Public Class GridHitInfo
        Public Property RowHandle As Integer = GridControl.InvalidRowHandle
        Public Property InRowCell As Boolean
        Public Property Column As GridColumn
    End Class

End Namespace
