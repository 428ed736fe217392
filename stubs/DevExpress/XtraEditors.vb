' Stand-in for DevExpress.XtraEditors: each editor is the nearest Windows Forms control, and its
' Properties (repository item) pass the settings that matter on to it. Text editors derive from
' BaseEdit (a text box); drop-down editors open their list or calendar under the box.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Globalization
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    Public Enum ImageLocation
        [Default]
        TopLeft
        TopCenter
        TopRight
        MiddleLeft
        MiddleCenter
        MiddleRight
        BottomLeft
        BottomCenter
        BottomRight
    End Enum

    Public Enum DateTimeCulture
        [Default]
        CurrentCulture
        CurrentUICulture
    End Enum

    Public Enum Alignment
        [Default]
        Near
        Center
        Far
    End Enum

    Public Enum LineLocation
        [Default]
        Top
        Bottom
        Left
        Right
        Center
    End Enum

    Public Enum ImageAlignToText
        None
        LeftTop
        LeftCenter
        LeftBottom
        RightTop
        RightCenter
        RightBottom
        TopLeft
        TopCenter
        TopRight
        BottomLeft
        BottomCenter
        BottomRight
    End Enum

    Public Enum HighlightStyle
        [Default]
        Standard
        Skinned
    End Enum

    Public Enum SplitCollapsePanel
        None
        Panel1
        Panel2
    End Enum

    Public Enum SplitFixedPanel
        None
        Panel1
        Panel2
    End Enum

    Public Enum TileItemContentAlignment
        [Default]
        TopLeft
        TopCenter
        TopRight
        MiddleLeft
        MiddleCenter
        MiddleRight
        BottomLeft
        BottomCenter
        BottomRight
        Manual
    End Enum

    Public Enum TileItemImageScaleMode
        [Default]
        NoScale
        Stretch
        ZoomInside
        ZoomOutside
        Squeeze
    End Enum

    Public Enum FormatCondition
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

    Public NotInheritable Class WindowsFormsSettings
        Public Shared Property AllowDefaultSvgImages As DefaultBoolean = DefaultBoolean.Default
        Public Shared Property PreferredDateTimeCulture As DateTimeCulture
    End Class

    Public Class XtraForm
        Inherits Form

        Public ReadOnly Property LookAndFeel As New LookAndFeel.UserLookAndFeel
    End Class

    Public Class XtraUserControl
        Inherits UserControl

        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property LookAndFeel As New LookAndFeel.UserLookAndFeel
    End Class

    Public Class LabelControl
        Inherits Label

        Public Sub New()
            ImageOptions = New ImageOptions(Sub() Image = ImageOptions.Image)
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property ImageOptions As ImageOptions
        Public Shadows Property BorderStyle As BorderStyles
        Public Property ShowLineShadow As Boolean = True
        Public Property ShowToolTips As Boolean = True
        Public Property LineLocation As LineLocation
        ''' <summary>
        ''' LineVisible, LineLocation, ShowLineShadow and the image alignment settings are stored
        ''' but never drawn here. The DevExpress label draws its line when LineVisible is set.
        ''' </summary>
        Public Property LineVisible As Boolean
        Public Property ImageAlignToText As ImageAlignToText
        Public Property IndentBetweenImageAndText As Integer

        Public Function CalcBestSize() As Size
            Return GetPreferredSize(Size.Empty)
        End Function
    End Class

    Public Class SimpleButton
        Inherits Button

        Public Sub New()
            ImageOptions = New ImageOptions(Sub() Image = ImageOptions.Image)
            TextImageRelation = TextImageRelation.ImageBeforeText
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property ImageOptions As ImageOptions
        Public Property ButtonStyle As BorderStyles
        Public Property AllowFocus As Boolean = True
        Public ReadOnly Property LookAndFeel As New LookAndFeel.UserLookAndFeel

        ''' <summary>As on Windows, the Click handlers run before the DialogResult closes a modal form (Mono's Button closes it first).</summary>
        Protected Overrides Sub OnClick(e As EventArgs)
            Dim result As DialogResult = DialogResult
            DialogResult = DialogResult.None
            MyBase.OnClick(e)
            DialogResult = result
            Dim form As Form = FindForm()
            If result <> DialogResult.None AndAlso form IsNot Nothing AndAlso form.Visible Then form.DialogResult = result
        End Sub
    End Class

    ''' <summary>A button that opens its popup menu under itself when clicked.</summary>
    Public Class DropDownButton
        Inherits SimpleButton

        Public Property DropDownControl As XtraBars.PopupMenu

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            DropDownControl?.ShowPopup(PointToScreen(New Point(0, Height)))
        End Sub
    End Class

    ''' <summary>A horizontal (or vertical) line.</summary>
    Public Class SeparatorControl
        Inherits Control
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Property LineColor As Color = SystemColors.ControlDark
        Public Property LineThickness As Integer = 1
        Public Property LineOrientation As Orientation
        Public Property LineAlignment As Alignment
        Public Property AutoSizeMode As Boolean

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Using pen As New Pen(LineColor, LineThickness)
                If LineOrientation = Orientation.Horizontal Then
                    e.Graphics.DrawLine(pen, 0, Height \ 2, Width, Height \ 2)
                Else
                    e.Graphics.DrawLine(pen, Width \ 2, 0, Width \ 2, Height)
                End If
            End Using
        End Sub
    End Class

    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize

        Public Shadows Property BorderStyle As BorderStyles
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property LookAndFeel As New LookAndFeel.UserLookAndFeel

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class GroupControl
        Inherits GroupBox
        Implements ISupportInitialize

        Public ReadOnly Property AppearanceCaption As New AppearanceObject
        Public Property ShowCaption As Boolean = True

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A panel of a split container; it fills the split container's own panel.</summary>
    Public Class SplitGroupPanel
        Inherits Panel

        Private ReadOnly mOwner As SplitContainerControl
        Private ReadOnly mFirst As Boolean

        Friend Sub New(owner As SplitContainerControl, first As Boolean)
            mOwner = owner
            mFirst = first
            Dock = DockStyle.Fill
        End Sub

        Public Property ShowCaption As Boolean

        Public Property MinSize As Integer
            Get
                Return If(mFirst, mOwner.Panel1MinSize, mOwner.Panel2MinSize)
            End Get
            Set(value As Integer)
                If mFirst Then mOwner.Panel1MinSize = value Else mOwner.Panel2MinSize = value
            End Set
        End Property
    End Class

    ''' <summary>A split container; Horizontal means the panels stand side by side.</summary>
    Public Class SplitContainerControl
        Inherits SplitContainer

        Private mCollapsePanel As SplitCollapsePanel
        Private mCollapsed As Boolean
        Private mSplitterPosition As Integer

        Public Event SplitGroupPanelCollapsed As SplitGroupPanelCollapsedEventHandler

        Public Sub New()
            Panel1 = New SplitGroupPanel(Me, True)
            Panel2 = New SplitGroupPanel(Me, False)
            MyBase.Panel1.Controls.Add(Panel1)
            MyBase.Panel2.Controls.Add(Panel2)
        End Sub

        Public Shadows ReadOnly Property Panel1 As SplitGroupPanel
        Public Shadows ReadOnly Property Panel2 As SplitGroupPanel

        Public Property Horizontal As Boolean
            Get
                Return Orientation = Orientation.Vertical
            End Get
            Set(value As Boolean)
                Orientation = If(value, Orientation.Vertical, Orientation.Horizontal)
            End Set
        End Property

        Public Shadows Property FixedPanel As SplitFixedPanel
            Get
                Return CType(MyBase.FixedPanel, SplitFixedPanel)
            End Get
            Set(value As SplitFixedPanel)
                MyBase.FixedPanel = CType(value, FixedPanel)
            End Set
        End Property

        ''' <summary>The position is kept until the control has a size that holds both panels' minimum sizes (the designer sets it before the control is docked), and then applied within them.</summary>
        Public Property SplitterPosition As Integer
            Get
                Return SplitterDistance
            End Get
            Set(value As Integer)
                mSplitterPosition = value
                If value <= SplitterLimit() Then ApplySplitterPosition()
            End Set
        End Property

        ''' <summary>The largest position that leaves Panel2 its minimum size.</summary>
        Private Function SplitterLimit() As Integer
            Return If(Horizontal, Width, Height) - SplitterWidth - Panel2MinSize
        End Function

        Private Sub ApplySplitterPosition()
            If mSplitterPosition <= 0 OrElse SplitterLimit() < Panel1MinSize Then Return
            SplitterDistance = Math.Max(Panel1MinSize, Math.Min(mSplitterPosition, SplitterLimit()))
            mSplitterPosition = 0
        End Sub

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            ApplySplitterPosition()
        End Sub

        Public ReadOnly Property SplitterBounds As Rectangle
            Get
                Return SplitterRectangle
            End Get
        End Property

        Public Property CollapsePanel As SplitCollapsePanel
            Get
                Return mCollapsePanel
            End Get
            Set(value As SplitCollapsePanel)
                mCollapsePanel = value
                ApplyCollapsed()
            End Set
        End Property

        Public Property Collapsed As Boolean
            Get
                Return mCollapsed
            End Get
            Set(value As Boolean)
                If value = mCollapsed Then Return
                mCollapsed = value
                ApplyCollapsed()
                RaiseEvent SplitGroupPanelCollapsed(Me, New SplitGroupPanelCollapsedEventArgs(If(mCollapsePanel = SplitCollapsePanel.Panel1, Panel1, Panel2), value))
            End Set
        End Property

        Private Sub ApplyCollapsed()
            Panel1Collapsed = mCollapsed AndAlso mCollapsePanel = SplitCollapsePanel.Panel1
            Panel2Collapsed = mCollapsed AndAlso mCollapsePanel = SplitCollapsePanel.Panel2
        End Sub
    End Class

    Public Class SplitGroupPanelCollapsedEventArgs
        Inherits EventArgs

        Public Sub New(panel As SplitGroupPanel, collapsed As Boolean)
            Me.Panel = panel
            Me.Collapsed = collapsed
        End Sub

        Public ReadOnly Property Panel As SplitGroupPanel
        Public ReadOnly Property Collapsed As Boolean
    End Class

    Public Delegate Sub SplitGroupPanelCollapsedEventHandler(sender As Object, e As SplitGroupPanelCollapsedEventArgs)

    ''' <summary>The base of the text editors: EditValue is the text (or the value a subclass keeps).</summary>
    Public Class BaseEdit
        Inherits TextBox

        Private mProperties As RepositoryItem
        Private mSetting As Boolean

        Public Event EditValueChanged As EventHandler
        Public Event EditValueChanging As ChangingEventHandler

        Public Sub New()
            mProperties = CreateProperties()
        End Sub

        Protected Overridable Function CreateProperties() As RepositoryItem
            Return New RepositoryItemTextEdit(Me)
        End Function

        Protected ReadOnly Property BaseProperties As RepositoryItem
            Get
                Return mProperties
            End Get
        End Property

        Public Property ShowToolTips As Boolean = True
        Public Property MenuManager As Object
        Public Property ErrorText As String
        Public Property IsModified As Boolean
        Public ReadOnly Property LookAndFeel As New LookAndFeel.UserLookAndFeel

        ''' <summary>
        ''' EditValue reads back the box's text as a string, so a number set here comes back as its
        ''' text and Nothing or DBNull comes back as an empty string. The DevExpress editor keeps
        ''' the object that was assigned and returns that object.
        ''' </summary>
        Public Overridable Property EditValue As Object
            Get
                Return Text
            End Get
            Set(value As Object)
                SetText(FormatValue(value))
            End Set
        End Property

        Protected Overridable Function FormatValue(value As Object) As String
            ' An empty value shows as an empty box in this stub. Properties.NullText is never
            ' displayed, whereas the DevExpress editor shows NullText while its value is null or
            ' DBNull.
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            Return value.ToString()
        End Function

        ''' <summary>Sets the text from code: no IsModified, no EditValueChanging.</summary>
        Protected Sub SetText(value As String)
            mSetting = True
            Try
                Text = value
            Finally
                mSetting = False
            End Try
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            If Not mSetting Then IsModified = True
            MyBase.OnTextChanged(e)
            OnEditValueChanged()
        End Sub

        Protected Sub OnEditValueChanged()
            RaiseEvent EditValueChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Asks EditValueChanging; False when a handler cancels.</summary>
        Protected Function OnEditValueChanging(oldValue As Object, newValue As Object) As Boolean
            Dim e As New ChangingEventArgs(oldValue, newValue)
            RaiseEvent EditValueChanging(Me, e)
            Return Not e.Cancel
        End Function
    End Class

    Public Class TextEdit
        Inherits BaseEdit

        Public ReadOnly Property Properties As RepositoryItemTextEdit
            Get
                Return DirectCast(BaseProperties, RepositoryItemTextEdit)
            End Get
        End Property
    End Class

    Public Class MemoEdit
        Inherits TextEdit

        Public Sub New()
            Multiline = True
            ScrollBars = ScrollBars.Vertical
        End Sub

        Protected Overrides Function CreateProperties() As RepositoryItem
            Return New RepositoryItemMemoEdit(Me)
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemMemoEdit
            Get
                Return DirectCast(BaseProperties, RepositoryItemMemoEdit)
            End Get
        End Property
    End Class

    ''' <summary>A text box with a push button (docked right) for each editor button.</summary>
    Public Class ButtonEdit
        Inherits TextEdit

        Public Event ButtonClick As ButtonPressedEventHandler

        Protected Overrides Function CreateProperties() As RepositoryItem
            Return New RepositoryItemButtonEdit(Me)
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemButtonEdit
            Get
                Return DirectCast(BaseProperties, RepositoryItemButtonEdit)
            End Get
        End Property

        Friend Sub AddButton(button As EditorButton)
            Dim isDrop As Boolean = button.Kind = ButtonPredefines.Combo OrElse button.Kind = ButtonPredefines.DropDown
            ' The push button always shows "v" or "..." and takes only Visible, read once when the
            ' button is added. Caption, Enabled and ToolTip of the EditorButton have no effect
            ' here, unlike DevExpress, where a disabled editor button cannot be clicked.
            Dim push As New Button With {.Text = If(isDrop, "v", "..."), .Width = 20, .Dock = DockStyle.Right, .Cursor = Cursors.Default,
                .Font = New Font(Font.FontFamily, 6.0F), .Visible = button.Visible}
            AddHandler push.Click, Sub() PerformClick(button)
            Controls.Add(push)
        End Sub

        Public Sub PerformClick(button As EditorButton)
            RaiseEvent ButtonClick(Me, New ButtonPressedEventArgs(button))
            OnButtonClick(button)
        End Sub

        Protected Overridable Sub OnButtonClick(button As EditorButton)
        End Sub
    End Class

    ''' <summary>A button edit with a drop-down form under the box, opened by its combo button, F4 or Alt+Down.</summary>
    Public MustInherit Class PopupBaseEdit
        Inherits ButtonEdit
        Implements Utils.Win.IPopupControl

        Private mPopup As Popup.PopupBaseForm

        Public Event Popup As EventHandler
        Public Event Closed As EventHandler

        Public Sub New()
            Properties.Buttons.Add(New EditorButton(ButtonPredefines.Combo))
        End Sub

        Public Shadows ReadOnly Property Properties As RepositoryItemPopupBase
            Get
                Return DirectCast(BaseProperties, RepositoryItemPopupBase)
            End Get
        End Property

        Protected MustOverride Function CreatePopupControl() As Control

        Protected Friend Overridable Function CreatePopupForm() As Popup.PopupBaseForm
            Return New Popup.PopupBaseForm(Me, CreatePopupControl())
        End Function

        Public ReadOnly Property PopupWindow As Control Implements Utils.Win.IPopupControl.PopupWindow
            Get
                Return mPopup
            End Get
        End Property

        Public Sub ShowPopup()
            If Properties.ReadOnly OrElse Not Enabled Then Return
            ClosePopup()
            mPopup = CreatePopupForm()
            mPopup.Location = PointToScreen(New Point(0, Height))
            AddHandler mPopup.FormClosed, Sub() RaiseEvent Closed(Me, EventArgs.Empty)
            mPopup.Show(FindForm())
            RaiseEvent Popup(Me, EventArgs.Empty)
        End Sub

        Public Sub ClosePopup()
            If mPopup Is Nothing Then Return
            Dim popupForm As Popup.PopupBaseForm = mPopup
            mPopup = Nothing
            popupForm.Close()
        End Sub

        Protected Overrides Sub OnButtonClick(button As EditorButton)
            If button.Kind = ButtonPredefines.Combo OrElse button.Kind = ButtonPredefines.DropDown Then ShowPopup()
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If e.KeyCode = Keys.F4 OrElse (e.Alt AndAlso e.KeyCode = Keys.Down) Then
                ShowPopup()
                e.Handled = True
            End If
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            If Properties.TextEditStyle <> TextEditStyles.Standard Then ShowPopup()
        End Sub
    End Class

    Public Class ListBoxDrawItemEventArgs
        Inherits EventArgs

        Public Sub New(graphics As Graphics, bounds As Rectangle, item As Object, index As Integer, state As DrawItemState)
            Me.Graphics = graphics
            Me.Bounds = bounds
            Me.Item = item
            Me.Index = index
            Me.State = state
            Cache = New Drawing.GraphicsCache(graphics)
        End Sub

        Public ReadOnly Property Graphics As Graphics
        Public ReadOnly Property Cache As Drawing.GraphicsCache
        Public ReadOnly Property Bounds As Rectangle
        Public ReadOnly Property Item As Object
        Public ReadOnly Property Index As Integer
        Public ReadOnly Property State As DrawItemState
        Public ReadOnly Property Appearance As New AppearanceObject
        Public Property Handled As Boolean

        Public Sub DefaultDraw()
            Dim selected As Boolean = (State And DrawItemState.Selected) <> 0
            Graphics.FillRectangle(If(selected, SystemBrushes.Highlight, SystemBrushes.Window), Bounds)
            TextRenderer.DrawText(Graphics, If(Item, "").ToString(), Control.DefaultFont, Bounds,
                                  If(selected, SystemColors.HighlightText, SystemColors.WindowText), TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
        End Sub
    End Class

    Public Delegate Sub ListBoxDrawItemEventHandler(sender As Object, e As ListBoxDrawItemEventArgs)

    ''' <summary>A combo box: the items of Properties.Items in a list under the box; EditValue is the item.</summary>
    Public Class ComboBoxEdit
        Inherits PopupBaseEdit

        Private mValue As Object
        Private mIndex As Integer = -1

        Public Event SelectedIndexChanged As EventHandler
        Public Event DrawItem As ListBoxDrawItemEventHandler

        Protected Overrides Function CreateProperties() As RepositoryItem
            Return New RepositoryItemComboBox(Me)
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemComboBox
            Get
                Return DirectCast(BaseProperties, RepositoryItemComboBox)
            End Get
        End Property

        Public Overrides Property EditValue As Object
            Get
                Return If(mValue, If(Text = "", Nothing, Text))
            End Get
            Set(value As Object)
                SelectValue(value, False)
            End Set
        End Property

        Public Property SelectedIndex As Integer
            Get
                Return If(mIndex < Properties.Items.Count, mIndex, -1)
            End Get
            Set(value As Integer)
                SelectValue(If(value >= 0 AndAlso value < Properties.Items.Count, Properties.Items(value), Nothing), False)
            End Set
        End Property

        Public Property SelectedItem As Object
            Get
                Return If(SelectedIndex >= 0, Properties.Items(SelectedIndex), Nothing)
            End Get
            Set(value As Object)
                SelectValue(value, False)
            End Set
        End Property

        ''' <summary>Takes a value (by the user: after EditValueChanging allows it) and raises the change events.</summary>
        Friend Sub SelectValue(value As Object, byUser As Boolean)
            If byUser AndAlso Not OnEditValueChanging(mValue, value) Then Return
            Dim oldIndex As Integer = mIndex
            Dim changed As Boolean = Not Equals(value, mValue)
            mValue = value
            mIndex = Properties.Items.IndexOf(value)
            If byUser Then IsModified = True
            SetText(FormatValue(value))
            If changed Then OnEditValueChanged()
            If mIndex <> oldIndex Then
                RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
            End If
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            If mValue IsNot Nothing AndAlso FormatValue(mValue) <> Text Then
                mValue = Nothing
                mIndex = -1
            End If
        End Sub

        Protected Overrides Function CreatePopupControl() As Control
            Dim list As New ListBox With {.Width = Math.Max(Width, 80), .IntegralHeight = False, .DrawMode = DrawMode.OwnerDrawFixed}
            list.Items.AddRange(Properties.Items.ToArray())
            list.Height = Math.Min(Math.Max(Properties.Items.Count, 1), 12) * list.ItemHeight + 4
            list.SelectedIndex = SelectedIndex
            AddHandler list.DrawItem, Sub(s, de) DrawListItem(list, de)
            AddHandler list.MouseClick, Sub() PickFrom(list)
            AddHandler list.KeyDown, Sub(s, ke) If ke.KeyCode = Keys.Enter Then PickFrom(list)
            Return list
        End Function

        Private Sub DrawListItem(list As ListBox, e As DrawItemEventArgs)
            If e.Index < 0 Then Return
            Dim args As New ListBoxDrawItemEventArgs(e.Graphics, e.Bounds, list.Items(e.Index), e.Index, e.State)
            RaiseEvent DrawItem(Me, args)
            If Not args.Handled Then args.DefaultDraw()
        End Sub

        Private Sub PickFrom(list As ListBox)
            Dim item As Object = list.SelectedItem
            ClosePopup()
            If item IsNot Nothing Then SelectValue(item, True)
        End Sub
    End Class

    ''' <summary>A combo of check boxes; EditValue is the checked values joined by the separator.</summary>
    Public Class CheckedComboBoxEdit
        Inherits PopupBaseEdit

        Protected Overrides Function CreateProperties() As RepositoryItem
            Return New RepositoryItemCheckedComboBoxEdit(Me)
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemCheckedComboBoxEdit
            Get
                Return DirectCast(BaseProperties, RepositoryItemCheckedComboBoxEdit)
            End Get
        End Property

        Public Overrides Property EditValue As Object
            Get
                Return String.Join(Properties.SeparatorChar & " ", Properties.Items.Where(Function(i) i.CheckState = CheckState.Checked).Select(Function(i) Convert.ToString(i.Value)))
            End Get
            Set(value As Object)
                Dim values As String() = Convert.ToString(value).Split(Properties.SeparatorChar).Select(Function(v) v.Trim()).ToArray()
                For Each item As CheckedListBoxItem In Properties.Items
                    item.CheckState = If(values.Contains(Convert.ToString(item.Value)), CheckState.Checked, CheckState.Unchecked)
                Next
                RefreshEditValue()
            End Set
        End Property

        Private Sub SetAll(state As CheckState)
            For Each item As CheckedListBoxItem In Properties.Items
                item.CheckState = state
            Next
            RefreshEditValue()
        End Sub

        Friend Sub RefreshEditValue()
            IsModified = True
            SetText(String.Join(Properties.SeparatorChar & " ", Properties.Items.Where(Function(i) i.CheckState = CheckState.Checked).Select(Function(i) i.ToString())))
            OnEditValueChanged()
        End Sub

        Protected Overrides Function CreatePopupControl() As Control
            Dim list As New CheckedListBox With {.Width = Math.Max(Width, 120), .CheckOnClick = True, .IntegralHeight = False}
            list.Items.Add(Properties.SelectAllItemCaption, Properties.Items.All(Function(i) i.CheckState = CheckState.Checked))
            Dim offset As Integer = list.Items.Count
            For Each item As CheckedListBoxItem In Properties.Items
                list.Items.Add(item, item.CheckState)
            Next
            list.Height = Math.Min(Math.Max(list.Items.Count, 1), 12) * list.ItemHeight + 6
            AddHandler list.ItemCheck,
                Sub(s, e)
                    If e.Index < offset Then
                        SetAll(e.NewValue)
                        For i As Integer = offset To list.Items.Count - 1
                            list.SetItemCheckState(i, e.NewValue)
                        Next
                    Else
                        Properties.Items(e.Index - offset).CheckState = e.NewValue
                        RefreshEditValue()
                    End If
                End Sub
            Return list
        End Function
    End Class

    ''' <summary>A date box with a calendar drop-down; DateTime and EditValue hold the date (Nothing when empty).</summary>
    Public Class DateEdit
        Inherits PopupBaseEdit

        Private mValue As Date?

        Protected Overrides Function CreateProperties() As RepositoryItem
            Return New RepositoryItemDateEdit(Me)
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemDateEdit
            Get
                Return DirectCast(BaseProperties, RepositoryItemDateEdit)
            End Get
        End Property

        Public Overrides Property EditValue As Object
            Get
                Return If(mValue.HasValue, CType(mValue.Value, Object), Nothing)
            End Get
            Set(value As Object)
                SetValue(If(value Is Nothing OrElse IsDBNull(value), Nothing, CType(CDate(value), Date?)), False)
            End Set
        End Property

        Public Property DateTime As Date
            Get
                Return If(mValue, Date.MinValue)
            End Get
            Set(value As Date)
                SetValue(value, False)
            End Set
        End Property

        Private Sub SetValue(value As Date?, byUser As Boolean)
            If Nullable.Equals(value, mValue) Then Return
            mValue = value
            If byUser Then IsModified = True
            SetText(If(value.HasValue, value.Value.ToString(Properties.DisplayFormatString), ""))
            OnEditValueChanged()
        End Sub

        ''' <summary>A typed date takes effect when the box is left.</summary>
        Protected Overrides Sub OnValidating(e As CancelEventArgs)
            MyBase.OnValidating(e)
            Dim typed As Date
            If Text = "" Then
                SetValue(Nothing, True)
            ElseIf Date.TryParse(Text, typed) Then
                SetValue(typed, True)
            End If
        End Sub

        Protected Overrides Function CreatePopupControl() As Control
            Dim calendar As New Popup.PopupCalendarControl With {.MaxSelectionCount = 1}
            If Properties.MinValue > Date.MinValue Then calendar.MinDate = Properties.MinValue
            If Properties.MaxValue > Date.MinValue Then calendar.MaxDate = Properties.MaxValue
            If mValue.HasValue Then calendar.SetDate(mValue.Value)
            AddHandler calendar.DateSelected,
                Sub(s, e)
                    ClosePopup()
                    SetValue(e.Start.Date + If(mValue, Date.MinValue).TimeOfDay, True)
                End Sub
            Return calendar
        End Function

        Protected Friend Overrides Function CreatePopupForm() As Popup.PopupBaseForm
            Return New Popup.PopupDateEditForm(Me, DirectCast(CreatePopupControl(), Popup.PopupCalendarControl))
        End Function
    End Class

    ''' <summary>A time box; the text is read with the edit mask (default HH:mm) into Time.</summary>
    Public Class TimeEdit
        Inherits ButtonEdit

        Private mValue As Date = Date.Today

        Protected Overrides Function CreateProperties() As RepositoryItem
            Return New RepositoryItemTimeEdit(Me)
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemTimeEdit
            Get
                Return DirectCast(BaseProperties, RepositoryItemTimeEdit)
            End Get
        End Property

        Private ReadOnly Property TimeFormat As String
            Get
                Return If(Properties.Mask.EditMask = "", "HH:mm", Properties.Mask.EditMask)
            End Get
        End Property

        Public Property Time As Date
            Get
                Return mValue
            End Get
            Set(value As Date)
                Dim changed As Boolean = value <> mValue
                mValue = value
                SetText(value.ToString(TimeFormat))
                If changed Then OnEditValueChanged()
            End Set
        End Property

        Public Overrides Property EditValue As Object
            Get
                Return mValue
            End Get
            Set(value As Object)
                Time = If(value Is Nothing OrElse IsDBNull(value), Date.Today, CDate(value))
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            Dim typed As Date
            If Date.TryParseExact(Text, TimeFormat, CultureInfo.CurrentCulture, DateTimeStyles.None, typed) Then mValue = mValue.Date + typed.TimeOfDay
            MyBase.OnTextChanged(e)
        End Sub
    End Class

    ''' <summary>A numeric up-down box; MinValue and MaxValue both 0 mean no limits.</summary>
    Public Class SpinEdit
        Inherits NumericUpDown

        Public Event EditValueChanged As EventHandler

        Public Sub New()
            Properties = New RepositoryItemSpinEdit(Me)
            ApplyLimits()
        End Sub

        Public ReadOnly Property Properties As RepositoryItemSpinEdit
        Public Property IsModified As Boolean

        Public Property EditValue As Object
            Get
                Return Value
            End Get
            Set(v As Object)
                Value = If(v Is Nothing OrElse IsDBNull(v), 0D, Math.Min(Math.Max(CDec(v), Minimum), Maximum))
            End Set
        End Property

        ''' <summary>A number set as text is the value at once, as in the DevExpress editor.</summary>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                Dim number As Decimal
                If Decimal.TryParse(value, number) AndAlso number >= Minimum AndAlso number <= Maximum Then Me.Value = number
                MyBase.Text = value
            End Set
        End Property

        Friend Sub ApplyLimits()
            Dim unlimited As Boolean = Properties.MinValue = 0 AndAlso Properties.MaxValue = 0
            Minimum = If(unlimited, Decimal.MinValue, Properties.MinValue)
            Maximum = If(unlimited, Decimal.MaxValue, Properties.MaxValue)
            DecimalPlaces = If(Properties.IsFloatValue, Math.Max(DecimalPlaces, Properties.MaskDecimals), 0)
        End Sub

        Protected Overrides Sub OnValueChanged(e As EventArgs)
            If Focused Then IsModified = True
            MyBase.OnValueChanged(e)
            RaiseEvent EditValueChanged(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>A check box; with a RadioGroupIndex it checks like a radio button among its siblings of that index.</summary>
    Public Class CheckEdit
        Inherits CheckBox

        Public Event EditValueChanged As EventHandler

        Public Sub New()
            Properties = New RepositoryItemCheckEdit(Me)
        End Sub

        Private mRaisedState As CheckState

        Public ReadOnly Property Properties As RepositoryItemCheckEdit
        Public Property IsModified As Boolean

        Public Property EditValue As Object
            Get
                Return If(CheckState = CheckState.Indeterminate, Nothing, CType(Checked, Object))
            End Get
            Set(value As Object)
                If value Is Nothing OrElse IsDBNull(value) Then CheckState = CheckState.Indeterminate Else Checked = CBool(value)
            End Set
        End Property

        Protected Overrides Sub OnClick(e As EventArgs)
            ' A checked radio of a group stays checked, with no uncheck in between that a handler would see.
            If Properties.RadioGroupIndex >= 0 AndAlso Checked Then
                AutoCheck = False
                MyBase.OnClick(e)
                AutoCheck = True
                Return
            End If
            MyBase.OnClick(e)
        End Sub

        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            ' The group's other radios are unchecked first, so a handler sees one checked radio.
            If Checked AndAlso Properties.RadioGroupIndex >= 0 AndAlso Parent IsNot Nothing Then
                For Each other As CheckEdit In Parent.Controls.OfType(Of CheckEdit)()
                    If other IsNot Me AndAlso other.Properties.RadioGroupIndex = Properties.RadioGroupIndex Then other.Checked = False
                Next
            End If
            MyBase.OnCheckedChanged(e)
            OnStateChanged()
        End Sub

        Protected Overrides Sub OnCheckStateChanged(e As EventArgs)
            MyBase.OnCheckStateChanged(e)
            OnStateChanged()
        End Sub

        ''' <summary>Raises the value events once per new check state (Windows Forms and Mono call the two overrides differently).</summary>
        Private Sub OnStateChanged()
            If CheckState = mRaisedState Then Return
            mRaisedState = CheckState
            If Focused Then IsModified = True
            RaiseEvent EditValueChanged(Me, EventArgs.Empty)
            Properties.RaiseChanged(Me)
        End Sub

        Public Function CalcBestSize() As Size
            ' The box and its text on one line.
            Dim measured As Size = TextRenderer.MeasureText(Text, Font)
            Return New Size(measured.Width + 24, Math.Max(measured.Height, 17) + 4)
        End Function
    End Class

    ''' <summary>A column of radio buttons, one per Properties.Items entry; EditValue is the chosen item's Value.</summary>
    Public Class RadioGroup
        Inherits Panel

        Private mIndex As Integer = -1

        Public Event SelectedIndexChanged As EventHandler
        Public Event EditValueChanged As EventHandler

        Public Sub New()
            Properties = New RepositoryItemRadioGroup(Me)
        End Sub

        Public ReadOnly Property Properties As RepositoryItemRadioGroup

        Public Property SelectedIndex As Integer
            Get
                Return mIndex
            End Get
            Set(value As Integer)
                If value = mIndex Then Return
                mIndex = value
                For Each button As RadioButton In Controls.OfType(Of RadioButton)()
                    button.Checked = CInt(button.Tag) = value
                Next
                RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
                RaiseEvent EditValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property EditValue As Object
            Get
                Return If(mIndex >= 0 AndAlso mIndex < Properties.Items.Count, Properties.Items(mIndex).Value, Nothing)
            End Get
            Set(value As Object)
                SelectedIndex = Properties.Items.FindIndex(Function(i) Equals(i.Value, value))
            End Set
        End Property

        Friend Sub BuildButtons()
            Controls.Clear()
            Dim top As Integer = 2
            For i As Integer = 0 To Properties.Items.Count - 1
                Dim button As New RadioButton With {.Text = Properties.Items(i).Description, .Tag = i, .Top = top, .Left = 4, .AutoSize = True, .Checked = i = mIndex}
                AddHandler button.CheckedChanged, Sub(s, e) If DirectCast(s, RadioButton).Checked Then SelectedIndex = CInt(DirectCast(s, RadioButton).Tag)
                Controls.Add(button)
                top += button.PreferredSize.Height + 2
            Next
        End Sub
    End Class

    Public Class PictureEdit
        Inherits PictureBox

        Public Event EditValueChanged As EventHandler

        Public Sub New()
            Properties = New RepositoryItemPictureEdit(Me)
            SizeMode = PictureBoxSizeMode.CenterImage
        End Sub

        Public ReadOnly Property Properties As RepositoryItemPictureEdit

        Public Property EditValue As Object
            Get
                Return Image
            End Get
            Set(value As Object)
                Image = TryCast(value, Image)
                RaiseEvent EditValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public WriteOnly Property ToolTipController As ToolTipController
            Set(value As ToolTipController)
                value.Attach(Me)
            End Set
        End Property
    End Class

    ''' <summary>A progress bar; Position is the value, Properties.Minimum and Maximum the range.</summary>
    Public Class ProgressBarControl
        Inherits ProgressBar

        Public Sub New()
            Properties = New RepositoryItemProgressBar(Me)
        End Sub

        Public ReadOnly Property Properties As RepositoryItemProgressBar

        Public Property Position As Integer
            Get
                Return Value
            End Get
            Set(v As Integer)
                Value = Math.Min(Math.Max(v, Minimum), Maximum)
            End Set
        End Property

        Public Property EditValue As Object
            Get
                Return Position
            End Get
            Set(v As Object)
                Position = If(v Is Nothing, 0, CInt(v))
            End Set
        End Property

        Public Sub Increment(value As Integer)
            Position += value
        End Sub
    End Class

    Public Class MarqueeProgressBarControl
        Inherits ProgressBar

        Public Sub New()
            Style = ProgressBarStyle.Marquee
            Properties = New RepositoryItemMarqueeProgressBar(Me)
        End Sub

        Public ReadOnly Property Properties As RepositoryItemMarqueeProgressBar
    End Class

    Public Class ListBoxControl
        Inherits ListBox
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Sub New()
            FormattingEnabled = True
        End Sub

        Public ReadOnly Property AppearanceSelected As New AppearanceObject
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property LookAndFeel As New LookAndFeel.UserLookAndFeel
        Public ReadOnly Property Templates As New List(Of TableLayout.ItemTemplateBase)
        Public Property HighlightedItemStyle As HighlightStyle
        Public Property ItemAutoHeight As Boolean
        Public Property ShowFocusRect As Boolean = True

        Public Function GetItem(index As Integer) As Object
            Return Items(index)
        End Function

        Public ReadOnly Property ItemCount As Integer
            Get
                Return Items.Count
            End Get
        End Property

        ''' <summary>Without a DisplayMember an item shows the field of its template's first element.</summary>
        Protected Overrides Sub OnFormat(e As ListControlConvertEventArgs)
            Dim field As String = Templates.SelectMany(Function(t) t.Elements).Select(Function(el) el.FieldName).FirstOrDefault()
            If DisplayMember = "" AndAlso field <> "" AndAlso e.ListItem IsNot Nothing Then
                e.Value = TypeDescriptor.GetProperties(e.ListItem).Find(field, True)?.GetValue(e.ListItem)
            End If
            MyBase.OnFormat(e)
        End Sub

        ''' <summary>An index outside the list selects nothing.</summary>
        Public Overrides Property SelectedIndex As Integer
            Get
                Return MyBase.SelectedIndex
            End Get
            Set(value As Integer)
                MyBase.SelectedIndex = If(value >= 0 AndAlso value < Items.Count, value, -1)
            End Set
        End Property

        Public Sub MakeItemVisible(index As Integer)
            If index >= 0 AndAlso index < Items.Count AndAlso (index < TopIndex OrElse index >= TopIndex + Math.Max(ClientSize.Height \ Math.Max(ItemHeight, 1), 1)) Then TopIndex = index
        End Sub
    End Class

    ''' <summary>
    ''' A checked list of CheckedListBoxItem: Items (or DataSource) holds them, each item keeps its
    ''' check state, and ItemCheck reports a change after it took effect.
    ''' </summary>
    Public Class CheckedListBoxControl
        Inherits CheckedListBox
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private mDataSource As Object

        Public Shadows Event ItemCheck As Controls.ItemCheckEventHandler

        Public Sub New()
            Items = New CheckedListBoxItemCollection(Me)
        End Sub

        Public Shadows ReadOnly Property Items As CheckedListBoxItemCollection
        Public ReadOnly Property Appearance As New AppearanceObject

        Friend ReadOnly Property BaseItems As ObjectCollection
            Get
                Return MyBase.Items
            End Get
        End Property

        Public Shadows Property DataSource As Object
            Get
                Return mDataSource
            End Get
            Set(value As Object)
                mDataSource = value
                Items.Clear()
                For Each row As Object In If(TryCast(ListBindingHelper.GetList(value), IEnumerable), New Object() {})
                    Items.Add(If(TryCast(row, CheckedListBoxItem), New CheckedListBoxItem(row)))
                Next
            End Set
        End Property

        Public ReadOnly Property ItemCount As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Public Function GetItem(index As Integer) As CheckedListBoxItem
            Return Items(index)
        End Function

        Protected Overrides Sub OnItemCheck(ice As Windows.Forms.ItemCheckEventArgs)
            MyBase.OnItemCheck(ice)
            If ice.Index < 0 OrElse ice.Index >= Items.Count Then Return
            Items(ice.Index).SetState(ice.NewValue)
            BeginInvokeIfCreated(Sub() RaiseEvent ItemCheck(Me, New Controls.ItemCheckEventArgs(ice.Index, ice.NewValue)))
        End Sub

        Private Sub BeginInvokeIfCreated(action As Action)
            If IsHandleCreated Then BeginInvoke(action) Else action()
        End Sub
    End Class

    Public Class CheckedListBoxItemCollection
        Inherits ObjectModel.Collection(Of CheckedListBoxItem)

        Private ReadOnly mOwner As CheckedListBoxControl

        Friend Sub New(owner As CheckedListBoxControl)
            mOwner = owner
        End Sub

        Public Overloads Sub Add(value As Object, state As CheckState)
            Add(New CheckedListBoxItem(value, state))
        End Sub

        Public Sub AddRange(items As CheckedListBoxItem())
            For Each item As CheckedListBoxItem In items
                Add(item)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As CheckedListBoxItem)
            MyBase.InsertItem(index, item)
            item.Owner = mOwner
            mOwner.BaseItems.Insert(index, item)
            mOwner.SetItemCheckState(index, item.CheckState)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            mOwner.BaseItems.RemoveAt(index)
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            mOwner.BaseItems.Clear()
        End Sub
    End Class

    Public Class VScrollBar
        Inherits Windows.Forms.VScrollBar
    End Class

    Public Class HScrollBar
        Inherits Windows.Forms.HScrollBar
    End Class

    ''' <summary>DevExpress.Utils.Text.TextUtils; kept here, as a namespace Utils.Text would hide System.Text wherever DevExpress.Utils is imported.</summary>
    Public NotInheritable Class TextUtils
        Public Shared Function GetStringSize(g As Graphics, text As String, font As Font) As Size
            Return Size.Ceiling(g.MeasureString(text, font))
        End Function

        Public Shared Function GetStringSize(g As Graphics, text As String, font As Font, format As StringFormat, maxWidth As Integer, maxHeight As Integer, ByRef isCropped As Boolean) As Size
            Dim fitted As Integer
            Dim lines As Integer
            Dim size As SizeF = g.MeasureString(text, font, New SizeF(maxWidth, maxHeight), format, fitted, lines)
            isCropped = fitted < If(text, "").Length
            Return System.Drawing.Size.Ceiling(size)
        End Function
    End Class

    Public Class FormatConditionRuleValue
        Public Property Condition As FormatCondition
        Public Property Value1 As Object
        Public Property Expression As String
        Public ReadOnly Property Appearance As New AppearanceObject
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Popup

    ''' <summary>The borderless drop-down form of a popup editor; it closes when it loses the focus.</summary>
    Public Class PopupBaseForm
        Inherits Form

        Public Sub New(ownerEdit As PopupBaseEdit, content As Control)
            Me.OwnerEdit = ownerEdit
            FormBorderStyle = FormBorderStyle.None
            ShowInTaskbar = False
            StartPosition = FormStartPosition.Manual
            ClientSize = content.Size
            content.Dock = DockStyle.Fill
            Controls.Add(content)
        End Sub

        Public ReadOnly Property OwnerEdit As PopupBaseEdit

        Public Sub ClosePopup()
            OwnerEdit.ClosePopup()
        End Sub

        Protected Overrides Sub OnDeactivate(e As EventArgs)
            MyBase.OnDeactivate(e)
            If Not IsDisposed Then ClosePopup()
        End Sub

        Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
            MyBase.OnFormClosed(e)
            If OwnerEdit.PopupWindow Is Me Then OwnerEdit.ClosePopup()
        End Sub
    End Class

    Public Class PopupCalendarControl
        Inherits MonthCalendar

        Public Event TodayClick As EventHandler

        Friend Sub PerformTodayClick()
            RaiseEvent TodayClick(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>The calendar of a date edit and a button for today.</summary>
    Public Class PopupDateEditForm
        Inherits PopupBaseForm

        Public Sub New(ownerEdit As DateEdit, calendar As PopupCalendarControl)
            MyBase.New(ownerEdit, calendar)
            Me.Calendar = calendar
            ' The today button has a fixed caption in this stub. DevExpress takes the calendar's
            ' captions from its localizer.
            Dim today As New Button With {.Text = "Heute", .Dock = DockStyle.Bottom}
            AddHandler today.Click, Sub() calendar.PerformTodayClick()
            Controls.Add(today)
            ClientSize = New Size(calendar.Width, calendar.Height + today.Height)
        End Sub

        Public ReadOnly Property Calendar As PopupCalendarControl
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Drawing

    Public Class GraphicsCache
        Implements IDisposable

        Public Sub New(graphics As Graphics)
            Me.Graphics = graphics
        End Sub

        Public ReadOnly Property Graphics As Graphics

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraEditors.TableLayout

    Public Class ItemTemplateBase
        Public Property Name As String
        Public ReadOnly Property Columns As New List(Of TableColumnDefinition)
        Public ReadOnly Property Rows As New List(Of TableRowDefinition)
        Public ReadOnly Property Elements As New List(Of TemplatedItemElement)
    End Class

    Public Class TableDefinitionLength
        Public Property Value As Double
    End Class

    Public Class TableColumnDefinition
        Public ReadOnly Property Length As New TableDefinitionLength
    End Class

    Public Class TableRowDefinition
        Public ReadOnly Property Length As New TableDefinitionLength
    End Class

    Public Class TemplatedItemElementImageOptions
        Inherits ImageOptions

        Public Property ImageAlignment As TileItemContentAlignment
        Public Property ImageScaleMode As TileItemImageScaleMode
    End Class

    Public Class TemplatedItemElement
        Public Property FieldName As String
        Public Property StretchHorizontal As Boolean
        Public ReadOnly Property ImageOptions As New TemplatedItemElementImageOptions
        Public Property TextAlignment As TileItemContentAlignment
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Mask

    Public Enum MaskType
        None
        DateTime
        DateTimeAdvancingCaret
        Numeric
        RegEx
        Regular
        Simple
        Custom
        TimeSpan
    End Enum

End Namespace

Namespace DevExpress.XtraEditors.Controls

    Public Enum BorderStyles
        NoBorder
        Simple
        Flat
        HotFlat
        UltraFlat
        Style3D
        Office2003
        [Default]
    End Enum

    Public Enum TextEditStyles
        Standard
        DisableTextEditor
        HideTextEditor
    End Enum

    Public Enum ButtonPredefines
        Glyph
        Close
        Right
        Left
        Up
        Down
        Ellipsis
        Combo
        SpinRight
        SpinLeft
        SpinUp
        SpinDown
        Minus
        Plus
        Redo
        Undo
        Delete
        OK
        DropDown
        Search
        Clear
        Separator
    End Enum

    Public Enum CheckStyles
        Standard
        Radio
        UserDefined
    End Enum

    Public Enum EditValueChangedFiringMode
        [Default]
        Buffered
    End Enum

    Public Enum ProgressViewStyle
        [Default]
        Solid
        Broken
    End Enum

    Public Enum ExceptionMode
        DisplayError
        ThrowException
        NoAction
        Ignore
    End Enum

    Public Enum StyleIndeterminate
        Inactive
        Gray
        InactiveChecked
    End Enum

    Public Class EditorButton
        Public Sub New(Optional kind As ButtonPredefines = ButtonPredefines.Ellipsis)
            Me.Kind = kind
        End Sub

        Public Property Kind As ButtonPredefines
        Public Property Caption As String
        Public Property Visible As Boolean = True
        Public Property Enabled As Boolean = True
        Public Property Tag As Object
        Public Property ToolTip As String
    End Class

    Public Class EditorButtonCollection
        Inherits List(Of EditorButton)

        Private ReadOnly mOwner As ButtonEdit

        Friend Sub New(owner As ButtonEdit)
            mOwner = owner
        End Sub

        ''' <summary>A drop-down editor has its combo button already; the designer's second one is left out.</summary>
        Public Shadows Sub Add(button As EditorButton)
            Dim isDrop As Func(Of EditorButton, Boolean) = Function(b) b.Kind = ButtonPredefines.Combo OrElse b.Kind = ButtonPredefines.DropDown
            If isDrop(button) AndAlso Exists(Function(b) isDrop(b)) Then Return
            MyBase.Add(button)
            If mOwner IsNot Nothing Then mOwner.AddButton(button)
        End Sub

        Public Shadows Sub AddRange(buttons As EditorButton())
            For Each b As EditorButton In buttons
                Add(b)
            Next
        End Sub
    End Class

    Public Class ButtonPressedEventArgs
        Inherits EventArgs

        Public Sub New(button As EditorButton)
            Me.Button = button
        End Sub

        Public ReadOnly Property Button As EditorButton
    End Class

    Public Delegate Sub ButtonPressedEventHandler(sender As Object, e As ButtonPressedEventArgs)

    Public Class ChangingEventArgs
        Inherits CancelEventArgs

        Public Sub New(oldValue As Object, newValue As Object)
            Me.OldValue = oldValue
            Me.NewValue = newValue
        End Sub

        Public ReadOnly Property OldValue As Object
        Public Property NewValue As Object
    End Class

    Public Delegate Sub ChangingEventHandler(sender As Object, e As ChangingEventArgs)

    Public Class ItemCheckEventArgs
        Inherits EventArgs

        Public Sub New(index As Integer, state As CheckState)
            Me.Index = index
            Me.State = state
        End Sub

        Public ReadOnly Property Index As Integer
        Public ReadOnly Property State As CheckState
    End Class

    Public Delegate Sub ItemCheckEventHandler(sender As Object, e As ItemCheckEventArgs)

    ''' <summary>An item of a checked list; its check state follows the list it is in.</summary>
    Public Class CheckedListBoxItem
        Private mState As CheckState

        Public Sub New()
        End Sub

        Public Sub New(value As Object)
            Me.Value = value
        End Sub

        Public Sub New(value As Object, state As CheckState)
            Me.Value = value
            mState = state
        End Sub

        Public Sub New(value As Object, isChecked As Boolean)
            Me.New(value, If(isChecked, CheckState.Checked, CheckState.Unchecked))
        End Sub

        Public Sub New(value As Object, description As String)
            Me.Value = value
            Me.Description = description
        End Sub

        Public Sub New(value As Object, description As String, state As CheckState)
            Me.New(value, description)
            mState = state
        End Sub

        Friend Property Owner As CheckedListBoxControl
        Public Property Value As Object
        Public Property Description As String
        Public Property Enabled As Boolean = True
        Public Property Tag As Object

        Public Property CheckState As CheckState
            Get
                Return mState
            End Get
            Set(value As CheckState)
                mState = value
                If Owner IsNot Nothing Then
                    Dim i As Integer = Owner.Items.IndexOf(Me)
                    If i >= 0 Then Owner.SetItemCheckState(i, value)
                End If
            End Set
        End Property

        Friend Sub SetState(value As CheckState)
            mState = value
        End Sub

        Public Overrides Function ToString() As String
            Return If(Description, Convert.ToString(Value))
        End Function
    End Class

    Public Class ComboBoxItemCollection
        Inherits List(Of Object)

        Public Sub BeginUpdate()
        End Sub

        Public Sub EndUpdate()
        End Sub
    End Class

    Public Class RadioGroupItem
        Public Sub New()
        End Sub

        Public Sub New(value As Object, description As String)
            Me.Value = value
            Me.Description = description
        End Sub

        Public Property Value As Object
        Public Property Description As String
        Public Property Enabled As Boolean = True
    End Class

    Public Class LookUpColumnInfo
        Public Sub New()
        End Sub

        Public Sub New(fieldName As String, Optional caption As String = Nothing)
            Me.FieldName = fieldName
            Me.Caption = caption
        End Sub

        Public Sub New(fieldName As String, caption As String, width As Integer)
            Me.New(fieldName, caption)
            Me.Width = width
        End Sub

        Public Sub New(fieldName As String, caption As String, width As Integer, formatType As FormatType, formatString As String, visible As Boolean, alignment As HorzAlignment, sortOrder As Data.ColumnSortOrder, allowSort As DefaultBoolean)
            Me.New(fieldName, caption, width)
            Me.Visible = visible
        End Sub

        Public Property FieldName As String
        Public Property Caption As String
        Public Property Width As Integer
        Public Property Visible As Boolean = True
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Repository

    Public Enum ScrollThumbStyle
        Rectangle
        ArrowDownRight
    End Enum

    Public Class MaskProperties
        Public Property EditMask As String = ""
        Public Property UseMaskAsDisplayFormat As Boolean
        Public Property MaskType As Mask.MaskType
    End Class

    ''' <summary>An editor's settings; those that the control can show are passed on to it.</summary>
    Public Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize

        Private mReadOnly As Boolean

        Public Sub New()
        End Sub

        Public Sub New(owner As Control)
            Me.Owner = owner
        End Sub

        Protected ReadOnly Property Owner As Control
        Public Property Name As String = ""
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property AppearanceReadOnly As New AppearanceObject
        Public ReadOnly Property DisplayFormat As New FormatInfo
        Public ReadOnly Property LookAndFeel As New LookAndFeel.UserLookAndFeel
        Public Property BorderStyle As BorderStyles = BorderStyles.Default
        Public Property AllowNullInput As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowFocused As Boolean = True
        Public Property AllowMouseWheel As Boolean = True
        Public Property NullText As String = ""
        Public Property EditValueChangedFiringMode As EditValueChangedFiringMode
        Public Property ContextMenuStrip As ContextMenuStrip
        Public Property Tag As Object

        Public Property [ReadOnly] As Boolean
            Get
                Return mReadOnly
            End Get
            Set(value As Boolean)
                ' Only text boxes, numeric up-downs and check boxes pass ReadOnly on to the
                ' control. A RadioGroup, PictureEdit or ProgressBar just stores the flag and can
                ' still be changed, unlike the DevExpress editors, which refuse edits when
                ' read-only.
                mReadOnly = value
                If TypeOf Owner Is TextBoxBase Then DirectCast(Owner, TextBoxBase).ReadOnly = value
                If TypeOf Owner Is NumericUpDown Then DirectCast(Owner, NumericUpDown).ReadOnly = value
                If TypeOf Owner Is CheckBox Then DirectCast(Owner, CheckBox).AutoCheck = Not value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Sub BeginUpdate()
        End Sub

        Public Sub EndUpdate()
        End Sub
    End Class

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem

        Private mMaxLength As Integer
        Private mPasswordChar As Char
        Private mUseSystemPasswordChar As Boolean

        Public Sub New()
        End Sub

        Public Sub New(owner As Control)
            MyBase.New(owner)
        End Sub

        Public ReadOnly Property Mask As New MaskProperties

        Public Property MaxLength As Integer
            Get
                Return mMaxLength
            End Get
            Set(value As Integer)
                mMaxLength = value
                ' A MaxLength of 0 leaves the text box at its Windows Forms default cap of 32767
                ' characters. In DevExpress, 0 means no limit.
                If TypeOf Owner Is TextBox Then DirectCast(Owner, TextBox).MaxLength = If(value > 0, value, 32767)
            End Set
        End Property

        Public Property PasswordChar As Char
            Get
                Return mPasswordChar
            End Get
            Set(value As Char)
                mPasswordChar = value
                If TypeOf Owner Is TextBox Then DirectCast(Owner, TextBox).PasswordChar = value
            End Set
        End Property

        Public Property UseSystemPasswordChar As Boolean
            Get
                Return mUseSystemPasswordChar
            End Get
            Set(value As Boolean)
                mUseSystemPasswordChar = value
                If TypeOf Owner Is TextBox Then DirectCast(Owner, TextBox).UseSystemPasswordChar = value
            End Set
        End Property
    End Class

    Public Class RepositoryItemMemoEdit
        Inherits RepositoryItemTextEdit

        Public Sub New()
        End Sub

        Public Sub New(owner As Control)
            MyBase.New(owner)
        End Sub

        ''' <summary>
        ''' WordWrap is stored but never passed to the text box, which keeps wrapping. A DevExpress
        ''' memo stops wrapping when this is False.
        ''' </summary>
        Public Property WordWrap As Boolean = True
    End Class

    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit

        Private mTextEditStyle As TextEditStyles

        Public Sub New()
            Buttons = New EditorButtonCollection(Nothing)
        End Sub

        Public Sub New(owner As Control)
            MyBase.New(owner)
            Buttons = New EditorButtonCollection(TryCast(owner, ButtonEdit))
        End Sub

        Public ReadOnly Property Buttons As EditorButtonCollection

        ''' <summary>A style other than Standard leaves the text to the buttons: the box is read-only.</summary>
        Public Property TextEditStyle As TextEditStyles
            Get
                Return mTextEditStyle
            End Get
            Set(value As TextEditStyles)
                mTextEditStyle = value
                If TypeOf Owner Is TextBoxBase Then DirectCast(Owner, TextBoxBase).ReadOnly = [ReadOnly] OrElse value <> TextEditStyles.Standard
            End Set
        End Property
    End Class

    Public Class RepositoryItemPopupBase
        Inherits RepositoryItemButtonEdit

        Public Sub New()
        End Sub

        Public Sub New(owner As Control)
            MyBase.New(owner)
        End Sub

        Public Property ImmediatePopup As Boolean
    End Class

    Public Class RepositoryItemComboBox
        Inherits RepositoryItemPopupBase

        Public Sub New()
        End Sub

        Public Sub New(owner As Control)
            MyBase.New(owner)
        End Sub

        Public ReadOnly Property Items As New ComboBoxItemCollection
    End Class

    Public Class RepositoryItemCheckedComboBoxEdit
        Inherits RepositoryItemPopupBase

        Public Sub New()
        End Sub

        Public Sub New(owner As Control)
            MyBase.New(owner)
        End Sub

        Public ReadOnly Property Items As New List(Of CheckedListBoxItem)
        ''' <summary>
        ''' The default caption of the select-all entry is a fixed string here. DevExpress takes it
        ''' from its localizer.
        ''' </summary>
        Public Property SelectAllItemCaption As String = "(Alle auswählen)"
        Public Property SeparatorChar As Char = ","c
    End Class

    Public Class RepositoryItemDateEdit
        Inherits RepositoryItemPopupBase

        Public Sub New()
        End Sub

        Public Sub New(owner As Control)
            MyBase.New(owner)
        End Sub

        Public Property MinValue As Date
        Public Property MaxValue As Date
        Public ReadOnly Property CalendarTimeProperties As New RepositoryItemTimeEdit

        Friend ReadOnly Property DisplayFormatString As String
            Get
                If Mask.EditMask <> "" AndAlso Mask.UseMaskAsDisplayFormat Then Return Mask.EditMask
                Return If(DisplayFormat.FormatString = "", "d", DisplayFormat.FormatString)
            End Get
        End Property
    End Class

    Public Class RepositoryItemTimeEdit
        Inherits RepositoryItemButtonEdit

        Public Sub New()
        End Sub

        Public Sub New(owner As Control)
            MyBase.New(owner)
        End Sub
    End Class

    Public Class RepositoryItemSpinEdit
        Inherits RepositoryItemButtonEdit

        Private mMinValue As Decimal
        Private mMaxValue As Decimal
        Private mIsFloatValue As Boolean = True

        Public Sub New()
        End Sub

        Public Sub New(owner As SpinEdit)
            MyBase.New(owner)
        End Sub

        ''' <summary>
        ''' Increment is not passed to the NumericUpDown, so the arrows and keys always step by that
        ''' control's own increment. In DevExpress, Increment sets the step.
        ''' </summary>
        Public Property Increment As Decimal = 1

        Public Property IsFloatValue As Boolean
            Get
                Return mIsFloatValue
            End Get
            Set(value As Boolean)
                mIsFloatValue = value
                ApplyLimits()
            End Set
        End Property

        Public Property MinValue As Decimal
            Get
                Return mMinValue
            End Get
            Set(value As Decimal)
                mMinValue = value
                ApplyLimits()
            End Set
        End Property

        Public Property MaxValue As Decimal
            Get
                Return mMaxValue
            End Get
            Set(value As Decimal)
                mMaxValue = value
                ApplyLimits()
            End Set
        End Property

        ''' <summary>Decimal places from a numeric edit mask such as "n2".</summary>
        Friend ReadOnly Property MaskDecimals As Integer
            Get
                Dim digits As Integer
                Dim m As String = Mask.EditMask
                Return If(m.Length > 1 AndAlso Char.IsLetter(m(0)) AndAlso Integer.TryParse(m.Substring(1), digits), digits, If(m.Contains("."), m.Length - m.IndexOf("."c) - 1, 0))
            End Get
        End Property

        Private Sub ApplyLimits()
            If TypeOf Owner Is SpinEdit Then DirectCast(Owner, SpinEdit).ApplyLimits()
        End Sub
    End Class

    Public Class RepositoryItemCheckEdit
        Inherits RepositoryItem

        Private mCaption As String
        Private mAllowGrayed As Boolean

        Public Event CheckedChanged As EventHandler
        Public Event EditValueChanged As EventHandler

        Public Sub New()
        End Sub

        Public Sub New(owner As CheckEdit)
            MyBase.New(owner)
        End Sub

        Public Property CheckStyle As CheckStyles
        Public Property RadioGroupIndex As Integer = -1
        Public Property AutoWidth As Boolean
        Public Property FullFocusRect As Boolean
        Public Property GlyphAlignment As HorzAlignment
        Public Property NullStyle As StyleIndeterminate

        Public Property Caption As String
            Get
                Return If(Owner Is Nothing, mCaption, Owner.Text)
            End Get
            Set(value As String)
                mCaption = value
                If Owner IsNot Nothing Then Owner.Text = value
            End Set
        End Property

        Public Property AllowGrayed As Boolean
            Get
                Return mAllowGrayed
            End Get
            Set(value As Boolean)
                mAllowGrayed = value
                If TypeOf Owner Is CheckBox Then DirectCast(Owner, CheckBox).ThreeState = value
            End Set
        End Property

        Friend Sub RaiseChanged(editor As Object)
            RaiseEvent CheckedChanged(editor, EventArgs.Empty)
            RaiseEvent EditValueChanged(editor, EventArgs.Empty)
        End Sub
    End Class

    Public Class RepositoryItemRadioGroup
        Inherits RepositoryItem

        Public Sub New()
            Items = New RadioGroupItemCollection(Nothing)
        End Sub

        Public Sub New(owner As RadioGroup)
            MyBase.New(owner)
            Items = New RadioGroupItemCollection(owner)
        End Sub

        Public ReadOnly Property Items As RadioGroupItemCollection
        Public Property Columns As Integer
    End Class

    Public Class RadioGroupItemCollection
        Inherits List(Of RadioGroupItem)

        Private ReadOnly mOwner As RadioGroup

        Friend Sub New(owner As RadioGroup)
            mOwner = owner
        End Sub

        Public Shadows Sub Add(item As RadioGroupItem)
            MyBase.Add(item)
            mOwner?.BuildButtons()
        End Sub

        Public Shadows Sub AddRange(items As RadioGroupItem())
            MyBase.AddRange(items)
            mOwner?.BuildButtons()
        End Sub
    End Class

    ''' <summary>Look-up settings: rows from DataSource, shown by DisplayMember, valued by ValueMember.</summary>
    Public Class RepositoryItemLookUpEdit
        Inherits RepositoryItemPopupBase

        Public Sub New()
        End Sub

        Public Sub New(owner As Control)
            MyBase.New(owner)
        End Sub

        Public Property DataSource As Object
        Public Property DisplayMember As String = ""
        Public Property ValueMember As String = ""
        Public Property AutoSearchColumnIndex As Integer
        Public Property ShowFooter As Boolean = True
        Public Property ShowHeader As Boolean = True
        Public ReadOnly Property Columns As New List(Of LookUpColumnInfo)

        Friend Function GetRows() As IList
            Return If(TryCast(ListBindingHelper.GetList(DataSource), IList), New Object() {})
        End Function

        Private Shared Function Member(row As Object, name As String) As Object
            If row Is Nothing OrElse name = "" Then Return row
            Dim prop As PropertyDescriptor = TypeDescriptor.GetProperties(row).Find(name, True)
            Return If(prop Is Nothing, Nothing, prop.GetValue(row))
        End Function

        Friend Function GetValue(row As Object) As Object
            Return Member(row, ValueMember)
        End Function

        Public Function GetDisplayText(value As Object) As String
            For Each row As Object In GetRows()
                If Equals(GetValue(row), value) Then Return Convert.ToString(Member(row, DisplayMember))
            Next
            Return If(value Is Nothing OrElse IsDBNull(value), NullText, "")
        End Function
    End Class

    Public Class RepositoryItemColorEdit
        Inherits RepositoryItemPopupBase

        Public Sub New()
        End Sub

        Public Sub New(owner As Control)
            MyBase.New(owner)
        End Sub

        Public Property ColorAlignment As HorzAlignment
    End Class

    Public Class RepositoryItemPictureEdit
        Inherits RepositoryItem

        Public Sub New()
        End Sub

        Public Sub New(owner As Control)
            MyBase.New(owner)
        End Sub

    End Class

    Public Class RepositoryItemProgressBar
        Inherits RepositoryItem

        Private mMinimum As Integer
        Private mMaximum As Integer = 100

        Public Sub New()
        End Sub

        Public Sub New(owner As ProgressBar)
            MyBase.New(owner)
        End Sub

        Public Property StartColor As Color
        Public Property EndColor As Color
        Public Property PercentView As Boolean = True
        Public Property ShowTitle As Boolean
        Public Property ProgressViewStyle As ProgressViewStyle
        Public Property [Step] As Integer = 10

        Public Property Minimum As Integer
            Get
                Return mMinimum
            End Get
            Set(value As Integer)
                mMinimum = value
                If TypeOf Owner Is ProgressBar Then DirectCast(Owner, ProgressBar).Minimum = value
            End Set
        End Property

        Public Property Maximum As Integer
            Get
                Return mMaximum
            End Get
            Set(value As Integer)
                mMaximum = value
                If TypeOf Owner Is ProgressBar Then DirectCast(Owner, ProgressBar).Maximum = value
            End Set
        End Property
    End Class

    Public Class RepositoryItemMarqueeProgressBar
        Inherits RepositoryItemProgressBar

        Public Sub New()
        End Sub

        Public Sub New(owner As ProgressBar)
            MyBase.New(owner)
        End Sub

        Public Property Stopped As Boolean
    End Class

    Public Class RepositoryItemZoomTrackBar
        Inherits RepositoryItem

        Public Property Alignment As HorzAlignment
        Public Property Maximum As Integer = 10
        Public Property Minimum As Integer
        Public Property Middle As Integer
        Public Property ScrollThumbStyle As ScrollThumbStyle
    End Class

End Namespace

Namespace DevExpress.XtraWaitForm

    ''' <summary>A wait indicator: caption and description over a marquee bar.</summary>
    Public Class ProgressPanel
        Inherits Panel

        Private ReadOnly mLabel As New Label With {.Dock = DockStyle.Fill, .TextAlign = System.Drawing.ContentAlignment.MiddleCenter}
        ''' <summary>
        ''' The default caption is a fixed string in this stub. DevExpress takes it from its
        ''' localizer.
        ''' </summary>
        Private mCaption As String = "Bitte warten"
        Private mDescription As String = ""

        Public Sub New()
            Controls.Add(mLabel)
            Controls.Add(New ProgressBar With {.Style = ProgressBarStyle.Marquee, .Dock = DockStyle.Bottom, .Height = 8})
            UpdateText()
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property AppearanceCaption As New AppearanceObject
        Public ReadOnly Property AppearanceDescription As New AppearanceObject
        Public Property BarAnimationElementThickness As Integer
        Public Property RingAnimationDiameter As Integer
        Public Property ContentAlignment As HorzAlignment
        ''' <summary>
        ''' ShowCaption and ShowDescription are read only when Caption or Description is set, so
        ''' changing them alone leaves the label as it was. The DevExpress panel redraws at once.
        ''' </summary>
        Public Property ShowCaption As Boolean = True
        Public Property ShowDescription As Boolean = True
        Public Property ShowToolTips As Boolean
        Public Property WaitAnimationType As Animation.WaitingAnimatorType

        Public Property Caption As String
            Get
                Return mCaption
            End Get
            Set(value As String)
                mCaption = value
                UpdateText()
            End Set
        End Property

        Public Property Description As String
            Get
                Return mDescription
            End Get
            Set(value As String)
                mDescription = value
                UpdateText()
            End Set
        End Property

        Private Sub UpdateText()
            mLabel.Text = If(ShowCaption, mCaption, "") & If(ShowDescription AndAlso mDescription <> "", vbCrLf & mDescription, "")
        End Sub
    End Class

End Namespace
