' Stand-in for DevExpress.XtraBars: bar items keep their state and show it in one tool strip item
' per link; each container (bar, sub-menu, popup menu, ribbon group, status bar) renders its links
' into a Windows Forms tool strip. Clicking a tool strip item raises the bar item's ItemClick.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.Utils

Namespace DevExpress.XtraBars

    Public Enum BarDockStyle
        None
        Left
        Top
        Right
        Bottom
        Standalone
    End Enum

    Public Enum BarItemVisibility
        Always
        Never
        OnlyInCustomizing
        OnlyInRuntime
    End Enum

    Public Enum BarItemPaintStyle
        Standard
        Caption
        CaptionInMenu
        CaptionGlyph
    End Enum

    Public Enum BarItemLinkAlignment
        [Default]
        Left
        Right
    End Enum

    <Flags>
    Public Enum BarLinkUserDefines
        None = 0
        Caption = 1
        PaintStyle = 2
    End Enum

    Public Enum BarButtonStyle
        [Default]
        Check
        DropDown
        CheckDropDown
    End Enum

    Public Enum CheckBoxVisibility
        None
        BeforeText
        AfterText
    End Enum

    Public Enum BarStaticItemSize
        None
        Content
        Spring
    End Enum

    Public Enum MenuDrawMode
        [Default]
        SmallImagesText
        LargeImagesText
        LargeImagesTextDescription
    End Enum

    Public Delegate Sub ItemClickEventHandler(sender As Object, e As ItemClickEventArgs)

    Public Class ItemClickEventArgs
        Inherits EventArgs

        Public Sub New(item As BarItem, link As BarItemLink)
            Me.Item = item
            Me.Link = link
        End Sub

        Public ReadOnly Property Item As BarItem
        Public ReadOnly Property Link As BarItemLink
    End Class

    Public Class BarItemCustomDrawEventArgs
        Inherits EventArgs

        Public Property Graphics As Graphics
        Public Property Bounds As Rectangle
        Public Property Handled As Boolean
        Public Property RibbonItemInfo As Ribbon.ViewInfo.RibbonItemViewInfo

        ''' <summary>
        ''' DrawText, DrawGlyph and DrawCheckBox have empty bodies in this stub and paint nothing,
        ''' unlike DevExpress, where each one draws that part of the item into the event's Graphics.
        ''' Nothing in this stub raises a custom-draw event with these arguments.
        ''' </summary>
        Public Sub DrawText()
        End Sub

        Public Sub DrawGlyph()
        End Sub

        Public Sub DrawCheckBox()
        End Sub
    End Class

    Public Class BarShortcut
        Public Shared ReadOnly Empty As New BarShortcut(Keys.None)

        Public Sub New(key As Keys)
            Me.Key = key
        End Sub

        Public ReadOnly Property Key As Keys

        Public ReadOnly Property IsExist As Boolean
            Get
                Return Key <> Keys.None
            End Get
        End Property
    End Class

    Public Class BarItemAppearances
        Public ReadOnly Property Normal As New AppearanceObject
        Public ReadOnly Property Hovered As New AppearanceObject
        Public ReadOnly Property Pressed As New AppearanceObject
        Public ReadOnly Property Disabled As New AppearanceObject
    End Class

    ''' <summary>One place where an item is shown; the container renders it as a tool strip item.</summary>
    Public Class BarItemLink
        Implements IDisposable

        Friend Sub New(item As BarItem, beginGroup As Boolean)
            Me.Item = item
            Me.BeginGroup = beginGroup
        End Sub

        Public ReadOnly Property Item As BarItem
        Public Property BeginGroup As Boolean
        Friend Property Owner As BarItemLinkCollection

        ''' <summary>
        ''' In DevExpress, setting a link's Caption gives only that link its own caption and leaves
        ''' the item alone. In this stub, the setter writes the item's Caption, so every link of the
        ''' item shows the new text.
        ''' </summary>
        Public Property Caption As String
            Get
                Return Item.Caption
            End Get
            Set(value As String)
                Item.Caption = value
            End Set
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            If Owner IsNot Nothing Then Owner.Remove(Me)
        End Sub
    End Class

    Public Class BarButtonItemLink
        Inherits BarItemLink

        Friend Sub New(item As BarItem, beginGroup As Boolean)
            MyBase.New(item, beginGroup)
        End Sub

        Public Shadows ReadOnly Property Item As BarButtonItem
            Get
                Return DirectCast(MyBase.Item, BarButtonItem)
            End Get
        End Property
    End Class

    Public Class BarCheckItemLink
        Inherits BarItemLink

        Friend Sub New(item As BarItem, beginGroup As Boolean)
            MyBase.New(item, beginGroup)
        End Sub

        Public Shadows ReadOnly Property Item As BarCheckItem
            Get
                Return DirectCast(MyBase.Item, BarCheckItem)
            End Get
        End Property
    End Class

    ''' <summary>The links of a container; every change renders them again into the attached tool strips.</summary>
    Public Class BarItemLinkCollection
        Inherits Collection(Of BarItemLink)

        Private ReadOnly mTargets As New List(Of ToolStripItemCollection)

        Public Overloads Function Add(item As BarItem) As BarItemLink
            Return Add(item, False)
        End Function

        Public Overloads Function Add(item As BarItem, beginGroup As Boolean) As BarItemLink
            Dim link As BarItemLink = item.CreateLink(beginGroup)
            Add(link)
            Return link
        End Function

        ''' <summary>
        ''' The key tips and the userDefined flag are ignored in this stub. In DevExpress, key tips
        ''' are the letters a ribbon shows for keyboard navigation. Here only the item and
        ''' beginGroup reach the link.
        ''' </summary>
        Public Overloads Function Add(item As BarItem, beginGroup As Boolean, keyTip As String, dropDownKeyTip As String, userDefined As Boolean) As BarItemLink
            Return Add(item, beginGroup)
        End Function

        Public Sub AddRange(items As BarItem())
            For Each item As BarItem In items
                Add(item)
            Next
        End Sub

        Public Overloads Sub Remove(item As BarItem)
            For Each link As BarItemLink In Me.Where(Function(l) l.Item Is item).ToList()
                Remove(link)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, link As BarItemLink)
            link.Owner = Me
            MyBase.InsertItem(index, link)
            Render()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Me(index).Owner = Nothing
            MyBase.RemoveItem(index)
            Render()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each link As BarItemLink In Me
                link.Owner = Nothing
            Next
            MyBase.ClearItems()
            Render()
        End Sub

        Friend Sub Attach(target As ToolStripItemCollection)
            mTargets.Add(target)
            Render(target)
        End Sub

        Friend Sub Detach(target As ToolStripItemCollection)
            mTargets.Remove(target)
        End Sub

        Private Sub Render()
            For Each target As ToolStripItemCollection In mTargets.ToList()
                Render(target)
            Next
        End Sub

        Private Sub Render(target As ToolStripItemCollection)
            For Each old As ToolStripItem In target.Cast(Of ToolStripItem)().ToList()
                target.Remove(old)
                old.Dispose()
            Next
            For Each link As BarItemLink In Me
                If link.BeginGroup AndAlso target.Count > 0 Then target.Add(New ToolStripSeparator)
                target.Add(link.Item.CreateTool(link))
            Next
            ' A strip that grew lays its items out again; else Mono leaves a new item in its overflow.
            target.Cast(Of ToolStripItem)().FirstOrDefault()?.Owner?.PerformLayout()
        End Sub
    End Class

    ''' <summary>An item's state; each link shows it in its own tool strip item.</summary>
    Public MustInherit Class BarItem
        Inherits Component

        Private ReadOnly mTools As New List(Of ToolStripItem)
        Private mCaption As String = ""
        Private mEnabled As Boolean = True
        Private mVisibility As BarItemVisibility
        Private mAlignment As BarItemLinkAlignment
        Private mShortcut As BarShortcut = BarShortcut.Empty

        Public Event ItemClick As ItemClickEventHandler

        Protected Sub New()
            ImageOptions = New ImageOptions(AddressOf UpdateTools)
        End Sub

        Public Property Id As Integer
        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property Hint As String = ""
        Public Property Description As String
        Public Property Manager As BarManager
        Public Property LargeWidth As Integer
        Public Property Width As Integer
        Public Property ShortcutKeyDisplayString As String
        Public Property PaintStyle As BarItemPaintStyle
        Public Property RibbonStyle As Ribbon.RibbonItemStyles
        Public Property CloseSubMenuOnClick As Boolean = True
        Public Property SuperTip As SuperToolTip
        Public ReadOnly Property ImageOptions As ImageOptions
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property ItemAppearance As New BarItemAppearances
        Public ReadOnly Property ItemInMenuAppearance As New BarItemAppearances

        Public Property Caption As String
            Get
                Return mCaption
            End Get
            Set(value As String)
                mCaption = value
                UpdateTools()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return mEnabled
            End Get
            Set(value As Boolean)
                mEnabled = value
                UpdateTools()
            End Set
        End Property

        Public Property Visibility As BarItemVisibility
            Get
                Return mVisibility
            End Get
            Set(value As BarItemVisibility)
                mVisibility = value
                UpdateTools()
            End Set
        End Property

        Public Property Alignment As BarItemLinkAlignment
            Get
                Return mAlignment
            End Get
            Set(value As BarItemLinkAlignment)
                mAlignment = value
                UpdateTools()
            End Set
        End Property

        Public Property Glyph As Image
            Get
                Return ImageOptions.Image
            End Get
            Set(value As Image)
                ImageOptions.Image = value
            End Set
        End Property

        Public Property LargeGlyph As Image
            Get
                Return ImageOptions.LargeImage
            End Get
            Set(value As Image)
                ImageOptions.LargeImage = value
            End Set
        End Property

        Public Property ItemShortcut As BarShortcut
            Get
                Return mShortcut
            End Get
            Set(value As BarShortcut)
                mShortcut = If(value, BarShortcut.Empty)
            End Set
        End Property

        Friend Overridable Function CreateLink(beginGroup As Boolean) As BarItemLink
            Return New BarItemLink(Me, beginGroup)
        End Function

        Protected Overridable Function NewTool() As ToolStripItem
            Return New ToolStripMenuItem
        End Function

        Friend Function CreateTool(link As BarItemLink) As ToolStripItem
            Dim tool As ToolStripItem = NewTool()
            tool.Tag = link
            mTools.Add(tool)
            AddHandler tool.Click, Sub() OnToolClick(link)
            AddHandler tool.Disposed, Sub() mTools.Remove(tool)
            UpdateTool(tool)
            Return tool
        End Function

        Protected ReadOnly Property Tools As IEnumerable(Of ToolStripItem)
            Get
                Return mTools.ToList()
            End Get
        End Property

        Protected Sub UpdateTools()
            For Each tool As ToolStripItem In mTools.ToList()
                UpdateTool(tool)
            Next
        End Sub

        Protected Overridable Sub UpdateTool(tool As ToolStripItem)
            tool.Text = mCaption
            tool.Enabled = mEnabled
            tool.Available = mVisibility <> BarItemVisibility.Never AndAlso mVisibility <> BarItemVisibility.OnlyInCustomizing
            tool.Alignment = If(mAlignment = BarItemLinkAlignment.Right, ToolStripItemAlignment.Right, ToolStripItemAlignment.Left)
            tool.Image = If(ImageOptions.Image, ImageOptions.LargeImage)
            tool.ToolTipText = Hint
        End Sub

        Protected Overridable Sub OnToolClick(link As BarItemLink)
            RaiseItemClick(link)
        End Sub

        Protected Sub RaiseItemClick(link As BarItemLink)
            RaiseEvent ItemClick(Me, New ItemClickEventArgs(Me, link))
        End Sub

        Public Sub PerformClick()
            If mEnabled Then OnToolClick(Nothing)
        End Sub

        Public Sub Refresh()
            UpdateTools()
        End Sub
    End Class

    Public Class BarButtonItem
        Inherits BarItem

        Private mDown As Boolean
        Private mDropDownControl As PopupMenu

        Public Property ButtonStyle As BarButtonStyle
        Public Property ActAsDropDown As Boolean
        Public Property AllowAllUp As Boolean
        Public Property GroupIndex As Integer

        Public Property Down As Boolean
            Get
                Return mDown
            End Get
            Set(value As Boolean)
                mDown = value
                UpdateTools()
            End Set
        End Property

        ''' <summary>The popup's links make the drop-down of each of the button's tool strip items.</summary>
        Public Property DropDownControl As PopupMenu
            Get
                Return mDropDownControl
            End Get
            Set(value As PopupMenu)
                mDropDownControl = value
                For Each tool As ToolStripMenuItem In Tools.OfType(Of ToolStripMenuItem)()
                    If value IsNot Nothing Then value.ItemLinks.Attach(tool.DropDownItems)
                Next
            End Set
        End Property

        Friend Overrides Function CreateLink(beginGroup As Boolean) As BarItemLink
            Return New BarButtonItemLink(Me, beginGroup)
        End Function

        Protected Overrides Function NewTool() As ToolStripItem
            Dim tool As New ToolStripMenuItem
            If mDropDownControl IsNot Nothing Then
                mDropDownControl.ItemLinks.Attach(tool.DropDownItems)
                AddHandler tool.Disposed, Sub() mDropDownControl?.ItemLinks.Detach(tool.DropDownItems)
            End If
            Return tool
        End Function

        Protected Overrides Sub UpdateTool(tool As ToolStripItem)
            MyBase.UpdateTool(tool)
            If TypeOf tool Is ToolStripMenuItem Then DirectCast(tool, ToolStripMenuItem).Checked = mDown
        End Sub

        ''' <summary>
        ''' Pressing a Check button here updates only this button's Down. DevExpress releases the
        ''' other check buttons that share its nonzero GroupIndex, so they act as a radio group. In
        ''' this stub, several buttons of one group can stay down together.
        ''' </summary>
        Protected Overrides Sub OnToolClick(link As BarItemLink)
            ' This toggle applies only to ButtonStyle Check. A CheckDropDown button never changes
            ' Down on click in this stub, whereas in DevExpress that style is also a check button.
            If ButtonStyle = BarButtonStyle.Check Then Down = Not (mDown AndAlso (AllowAllUp OrElse GroupIndex = 0))
            If Not ActAsDropDown Then RaiseItemClick(link)
        End Sub
    End Class

    ''' <summary>Clicking toggles Checked (raising CheckedChanged), then raises ItemClick.</summary>
    Public Class BarCheckItem
        Inherits BarItem

        Private mChecked As Boolean

        Public Event CheckedChanged As ItemClickEventHandler

        Public Property CheckBoxVisibility As CheckBoxVisibility
        Public Property GroupIndex As Integer

        Public Property Checked As Boolean
            Get
                Return mChecked
            End Get
            Set(value As Boolean)
                If value = mChecked Then Return
                mChecked = value
                UpdateTools()
                RaiseEvent CheckedChanged(Me, New ItemClickEventArgs(Me, Nothing))
            End Set
        End Property

        Friend Overrides Function CreateLink(beginGroup As Boolean) As BarItemLink
            Return New BarCheckItemLink(Me, beginGroup)
        End Function

        Protected Overrides Sub UpdateTool(tool As ToolStripItem)
            MyBase.UpdateTool(tool)
            If TypeOf tool Is ToolStripMenuItem Then DirectCast(tool, ToolStripMenuItem).Checked = mChecked
        End Sub

        ''' <summary>
        ''' Every click flips Checked, whatever GroupIndex is. DevExpress treats check items with
        ''' the same nonzero GroupIndex as a radio group, unchecking the others. This stub never
        ''' touches the other items in the group.
        ''' </summary>
        Protected Overrides Sub OnToolClick(link As BarItemLink)
            Checked = Not mChecked
            RaiseItemClick(link)
        End Sub
    End Class

    Public Class BarStaticItem
        Inherits BarItem

        Public Property AutoSize As BarStaticItemSize = BarStaticItemSize.Content
        Public Property Border As XtraEditors.Controls.BorderStyles
        Public Property TextAlignment As StringAlignment
        Public Property LeftIndent As Integer
        Public Property RightIndent As Integer

        Protected Overrides Function NewTool() As ToolStripItem
            Return New ToolStripLabel
        End Function

        Protected Overrides Sub UpdateTool(tool As ToolStripItem)
            MyBase.UpdateTool(tool)
            If AutoSize = BarStaticItemSize.None AndAlso Width > 0 Then
                tool.AutoSize = False
                tool.Width = Width
            End If
        End Sub
    End Class

    ''' <summary>Shows its edit value as text.</summary>
    Public Class BarEditItem
        Inherits BarItem

        Private mEditValue As Object

        Public Property Edit As XtraEditors.Repository.RepositoryItem
        Public Property EditHeight As Integer

        Public Property EditValue As Object
            Get
                Return mEditValue
            End Get
            Set(value As Object)
                mEditValue = value
                UpdateTools()
            End Set
        End Property

        Protected Overrides Function NewTool() As ToolStripItem
            Return New ToolStripLabel
        End Function

        ''' <summary>
        ''' Edit and EditHeight are only stored. DevExpress hosts an in-place editor built from the
        ''' repository item. This stub shows a plain label whose text is EditValue, or the caption
        ''' while EditValue is Nothing.
        ''' </summary>
        Protected Overrides Sub UpdateTool(tool As ToolStripItem)
            MyBase.UpdateTool(tool)
            If mEditValue IsNot Nothing Then tool.Text = mEditValue.ToString()
        End Sub
    End Class

    Public Class LinkPersistInfo
        Public Sub New(item As BarItem, Optional beginGroup As Boolean = False)
            Me.Item = item
            Me.BeginGroup = beginGroup
        End Sub

        ''' <summary>
        ''' The userDefine flags and the paint style are dropped in this stub. In DevExpress, they
        ''' give the link its own paint style and caption. Here the result is the same as New(item).
        ''' </summary>
        Public Sub New(userDefine As BarLinkUserDefines, item As BarItem, paintStyle As BarItemPaintStyle)
            Me.New(item)
        End Sub

        Public ReadOnly Property Item As BarItem
        Public ReadOnly Property BeginGroup As Boolean
    End Class

    ''' <summary>The designer's form of links: each one added becomes a link of the owner.</summary>
    Public Class LinkPersistInfoCollection
        Inherits List(Of LinkPersistInfo)

        Private ReadOnly mLinks As BarItemLinkCollection

        Friend Sub New(links As BarItemLinkCollection)
            mLinks = links
        End Sub

        Public Shadows Sub Add(info As LinkPersistInfo)
            MyBase.Add(info)
            mLinks.Add(info.Item, info.BeginGroup)
        End Sub

        Public Shadows Sub AddRange(infos As LinkPersistInfo())
            For Each info As LinkPersistInfo In infos
                Add(info)
            Next
        End Sub
    End Class

    ''' <summary>A menu item whose links make its drop-down.</summary>
    Public Class BarSubItem
        Inherits BarItem

        Public Sub New()
            LinksPersistInfo = New LinkPersistInfoCollection(ItemLinks)
        End Sub

        Public ReadOnly Property ItemLinks As New BarItemLinkCollection
        Public ReadOnly Property LinksPersistInfo As LinkPersistInfoCollection
        Public Property MenuDrawMode As MenuDrawMode

        Public Function AddItem(item As BarItem) As BarItemLink
            Return ItemLinks.Add(item)
        End Function

        Protected Overrides Function NewTool() As ToolStripItem
            Dim tool As New ToolStripMenuItem
            ItemLinks.Attach(tool.DropDownItems)
            AddHandler tool.Disposed, Sub() ItemLinks.Detach(tool.DropDownItems)
            Return tool
        End Function

        Protected Overrides Sub OnToolClick(link As BarItemLink)
        End Sub
    End Class

    Public Class BarLinkContainerItem
        Inherits BarSubItem
    End Class

    ''' <summary>A context menu strip showing the links; ShowPopup opens it at a screen point.</summary>
    Public Class PopupMenu
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly mMenu As New ContextMenuStrip

        Public Event BeforePopup As CancelEventHandler
        Public Event Popup As EventHandler
        Public Event CloseUp As EventHandler

        Public Sub New()
            LinksPersistInfo = New LinkPersistInfoCollection(ItemLinks)
            ItemLinks.Attach(mMenu.Items)
            AddHandler mMenu.Opened, Sub() RaiseEvent Popup(Me, EventArgs.Empty)
            AddHandler mMenu.Closed, Sub() RaiseEvent CloseUp(Me, EventArgs.Empty)
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            container.Add(Me)
        End Sub

        Public Property Name As String = ""
        Public Property Manager As BarManager
        Public Property Ribbon As Ribbon.RibbonControl
        Public Property MenuDrawMode As MenuDrawMode
        Public ReadOnly Property ItemLinks As New BarItemLinkCollection
        Public ReadOnly Property LinksPersistInfo As LinkPersistInfoCollection

        Public ReadOnly Property Visible As Boolean
            Get
                Return mMenu.Visible
            End Get
        End Property

        Public Function AddItem(item As BarItem) As BarItemLink
            Return ItemLinks.Add(item)
        End Function

        Public Sub ShowPopup(screenPoint As Point)
            Dim e As New CancelEventArgs
            RaiseEvent BeforePopup(Me, e)
            If Not e.Cancel Then mMenu.Show(screenPoint)
        End Sub

        Public Sub ShowPopup(manager As BarManager, screenPoint As Point)
            ShowPopup(screenPoint)
        End Sub

        Public Sub HidePopup()
            mMenu.Close()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then mMenu.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class OptionsBar
        Public Property AllowQuickCustomization As Boolean = True
        Public Property DisableCustomization As Boolean
        Public Property DrawDragBorder As Boolean = True
        Public Property UseWholeRow As Boolean
    End Class

    Public Class Bar
        Inherits Component

        Public Sub New()
            LinksPersistInfo = New LinkPersistInfoCollection(ItemLinks)
        End Sub

        Public Property BarName As String = ""
        Public Property Text As String = ""
        Public Property DockCol As Integer
        Public Property DockRow As Integer
        Public Property DockStyle As BarDockStyle
        Public ReadOnly Property OptionsBar As New OptionsBar
        Public ReadOnly Property ItemLinks As New BarItemLinkCollection
        Public ReadOnly Property LinksPersistInfo As LinkPersistInfoCollection
    End Class

    Public Class BarDockControl
        Inherits Panel

        Public Property Manager As BarManager
    End Class

    Public Class StandaloneBarDockControl
        Inherits Panel

        Public Property Manager As BarManager
    End Class

    Public Class BarManager
        Inherits Component
        Implements ISupportInitialize

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property AllowCustomization As Boolean = True
        Public ReadOnly Property Bars As New List(Of Bar)
        Public ReadOnly Property DockControls As New List(Of BarDockControl)
        Public ReadOnly Property Items As New List(Of BarItem)
        Public Property Form As Control
        Public Property MainMenu As Bar
        Public Property StatusBar As Bar
        Public Property MaxItemId As Integer

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>Builds one strip per bar docked at the top; dock controls without a strip take no room.</summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            For Each dock As BarDockControl In DockControls
                dock.Size = Size.Empty
            Next
            ' Only bars docked at the top get a strip. In DevExpress, a bar docked Left, Right,
            ' Bottom or Standalone is also shown, so such bars stay invisible in this stub. All
            ' the dock controls were shrunk to nothing above, and only the first top-docked one
            ' receives strips.
            For Each bar As Bar In Bars.Where(Function(b) b.DockStyle = BarDockStyle.Top)
                Dim strip As ToolStrip = If(bar Is MainMenu, New MenuStrip, New ToolStrip)
                strip.Text = bar.Text
                bar.ItemLinks.Attach(strip.Items)
                Dim host As Control = DockControls.FirstOrDefault(Function(d) d.Dock = Windows.Forms.DockStyle.Top)
                If host Is Nothing Then host = Form
                strip.Dock = Windows.Forms.DockStyle.Top
                host.Controls.Add(strip)
                If host IsNot Form Then host.Height = strip.PreferredSize.Height
            Next
        End Sub
    End Class

End Namespace
