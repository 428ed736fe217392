' Stand-in for DevExpress.XtraBars.Ribbon: the ribbon is a tab control (one tab per visible page,
' one tool strip per page group) under a strip with the application menu; the status bar is a
' status strip; the gallery is a column of buttons. Item shortcuts work on the ribbon form.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.Utils

Namespace DevExpress.XtraBars.Ribbon

    Public Enum RibbonControlStyle
        [Default]
        Office2007
        Office2010
        Office2013
        MacOffice
        TabletOffice
        OfficeUniversal
    End Enum

    Public Enum RibbonMdiMergeStyle
        [Default]
        Always
        OnlyWhenMaximized
        Never
    End Enum

    Public Enum RibbonQuickAccessToolbarLocation
        [Default]
        Above
        Below
        Hidden
    End Enum

    <Flags>
    Public Enum RibbonItemStyles
        [Default] = 0
        Large = 1
        SmallWithText = 2
        SmallWithoutText = 4
        All = 7
    End Enum

    Public Class RibbonCustomizationMenuEventArgs
        Inherits EventArgs

        Public Property ShowCustomizationMenu As Boolean = True
    End Class

    Public Class RibbonQuickAccessToolbar
        Public Property ShowCustomizeItem As Boolean = True
    End Class

    Public Class RibbonExpandCollapseItem
        Inherits BarButtonItem
    End Class

    Public Class RibbonPageGroup
        Inherits Component

        Private mPage As RibbonPage

        Public Sub New()
            Strip = New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden, .Dock = DockStyle.None, .AutoSize = True}
            ItemLinks.Attach(Strip.Items)
        End Sub

        Public Sub New(text As String)
            Me.New()
            Me.Text = text
        End Sub

        Friend ReadOnly Property Strip As ToolStrip
        Public ReadOnly Property ItemLinks As New BarItemLinkCollection
        Public ReadOnly Property ImageOptions As New ImageOptions
        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property ShowCaptionButton As Boolean = True
        Public Property AllowTextClipping As Boolean = True

        ''' <summary>
        ''' A ToolStrip does not draw its Text, so group captions stay hidden here, unlike the
        ''' DevExpress ribbon, which shows each caption under its group.
        ''' </summary>
        Public Property Text As String
            Get
                Return Strip.Text
            End Get
            Set(value As String)
                Strip.Text = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return Strip.Visible
            End Get
            Set(value As Boolean)
                Strip.Visible = value
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return Strip.Enabled
            End Get
            Set(value As Boolean)
                Strip.Enabled = value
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

        Public ReadOnly Property Page As RibbonPage
            Get
                Return mPage
            End Get
        End Property

        Friend Sub SetPage(page As RibbonPage)
            mPage = page
        End Sub
    End Class

    Public Class RibbonPageGroupCollection
        Inherits Collection(Of RibbonPageGroup)

        Private ReadOnly mPage As RibbonPage

        Friend Sub New(page As RibbonPage)
            mPage = page
        End Sub

        Public Sub AddRange(groups As RibbonPageGroup())
            For Each g As RibbonPageGroup In groups
                Add(g)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, group As RibbonPageGroup)
            MyBase.InsertItem(index, group)
            group.SetPage(mPage)
            mPage.Panel.Controls.Add(group.Strip)
            mPage.Panel.Controls.SetChildIndex(group.Strip, index)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            mPage.Panel.Controls.Remove(Me(index).Strip)
            MyBase.RemoveItem(index)
        End Sub
    End Class

    ''' <summary>A ribbon page: its groups' strips side by side on one tab page.</summary>
    Public Class RibbonPage
        Inherits Component

        Private mVisible As Boolean = True

        Public Sub New()
            TabPage = New TabPage
            Panel = New FlowLayoutPanel With {.Dock = DockStyle.Fill}
            TabPage.Controls.Add(Panel)
            Groups = New RibbonPageGroupCollection(Me)
        End Sub

        Public Sub New(text As String)
            Me.New()
            Me.Text = text
        End Sub

        Friend ReadOnly Property TabPage As TabPage
        Friend ReadOnly Property Panel As FlowLayoutPanel
        Friend Property Ribbon As RibbonControl
        Public ReadOnly Property Groups As RibbonPageGroupCollection
        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property Category As RibbonPageCategory
        Public ReadOnly Property ImageOptions As New ImageOptions

        Public Property Text As String
            Get
                Return TabPage.Text
            End Get
            Set(value As String)
                TabPage.Text = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                Ribbon?.SyncTabs()
            End Set
        End Property
    End Class

    Public Class RibbonPageCollection
        Inherits Collection(Of RibbonPage)

        Private ReadOnly mRibbon As RibbonControl

        Friend Sub New(ribbon As RibbonControl)
            mRibbon = ribbon
        End Sub

        Public Sub AddRange(pages As RibbonPage())
            For Each p As RibbonPage In pages
                Add(p)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, page As RibbonPage)
            MyBase.InsertItem(index, page)
            If mRibbon IsNot Nothing Then
                page.Ribbon = mRibbon
                mRibbon.SyncTabs()
            End If
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            mRibbon?.SyncTabs()
        End Sub
    End Class

    Public Class RibbonPageCategory
        Inherits Component

        Public Sub New()
            ' Pages of a category made here belong to no ribbon, so they never get a tab, whereas
            ' DevExpress shows a visible category's pages as contextual tabs.
            Pages = New RibbonPageCollection(Nothing)
        End Sub

        Friend Sub New(pages As RibbonPageCollection)
            Me.Pages = pages
        End Sub

        Public ReadOnly Property Pages As RibbonPageCollection
        Public Property Name As String = ""
        Public Property Text As String
        Public Property Visible As Boolean = True
        Public Property Color As Color

        Public Function GetVisiblePages() As List(Of RibbonPage)
            Return Pages.Where(Function(p) p.Visible).ToList()
        End Function
    End Class

    Public Class RibbonPageCategoryCollection
        Inherits List(Of RibbonPageCategory)
    End Class

    ''' <summary>The ribbon: a strip with the application menu above the tabs of the visible pages.</summary>
    Public Class RibbonControl
        Inherits Panel
        Implements ISupportInitialize

        Private ReadOnly mTabs As New TabControl With {.Dock = DockStyle.Fill}
        Private ReadOnly mAppStrip As New MenuStrip With {.Dock = DockStyle.Top}
        Private ReadOnly mAppButton As New ToolStripMenuItem("Datei")
        Private mAppMenu As PopupMenu
        Private mStatusBar As RibbonStatusBar

        ''' <summary>
        ''' Neither event is raised here; DevExpress raises them when the customization menu opens
        ''' and when an item is drawn.
        ''' </summary>
        Public Event ShowCustomizationMenu As EventHandler(Of RibbonCustomizationMenuEventArgs)
        Public Event CustomDrawItem As EventHandler(Of BarItemCustomDrawEventArgs)

        Public Sub New()
            Pages = New RibbonPageCollection(Me)
            TotalPageCategory = New RibbonPageCategory(Pages)
            Dock = DockStyle.Top
            Height = 125
            mAppStrip.Items.Add(mAppButton)
            mAppStrip.Visible = False
            Controls.Add(mTabs)
            Controls.Add(mAppStrip)
        End Sub

        Public ReadOnly Property Pages As RibbonPageCollection
        Public ReadOnly Property TotalPageCategory As RibbonPageCategory
        Public ReadOnly Property PageCategories As New RibbonPageCategoryCollection
        Public ReadOnly Property MergedCategories As New RibbonPageCategoryCollection
        Public ReadOnly Property Items As New List(Of BarItem)
        Public ReadOnly Property RepositoryItems As New List(Of XtraEditors.Repository.RepositoryItem)
        Public ReadOnly Property ExpandCollapseItem As New RibbonExpandCollapseItem
        Public ReadOnly Property ApplicationButtonImageOptions As New ImageOptions
        Public ReadOnly Property Toolbar As New RibbonQuickAccessToolbar
        Public Property ApplicationIcon As Bitmap
        Public Property AutoHideEmptyItems As Boolean
        Public Property ItemsVertAlign As VertAlignment
        Public Property MaxItemId As Integer
        Public Property MdiMergeStyle As RibbonMdiMergeStyle
        Public Property RibbonStyle As RibbonControlStyle
        Public Property ShowExpandCollapseButton As DefaultBoolean
        Public Property ShowToolbarCustomizeItem As Boolean = True
        Public Property ToolbarLocation As RibbonQuickAccessToolbarLocation
        Public Property TransparentEditors As Boolean
        Public Property AllowMinimizeRibbon As Boolean = True
        ''' <summary>
        ''' Only stored here; a minimized DevExpress ribbon collapses to its tab headers.
        ''' </summary>
        Public Property Minimized As Boolean

        Public Property ApplicationButtonDropDownControl As PopupMenu
            Get
                Return mAppMenu
            End Get
            Set(value As PopupMenu)
                mAppMenu = value
                If value IsNot Nothing Then value.ItemLinks.Attach(mAppButton.DropDownItems)
                mAppStrip.Visible = value IsNot Nothing
            End Set
        End Property

        Public Property StatusBar As RibbonStatusBar
            Get
                Return mStatusBar
            End Get
            Set(value As RibbonStatusBar)
                mStatusBar = value
            End Set
        End Property

        Public Property SelectedPage As RibbonPage
            Get
                Return Pages.FirstOrDefault(Function(p) p.TabPage Is mTabs.SelectedTab)
            End Get
            Set(value As RibbonPage)
                If value IsNot Nothing AndAlso mTabs.TabPages.Contains(value.TabPage) Then mTabs.SelectedTab = value.TabPage
            End Set
        End Property

        ''' <summary>Shows a tab for each visible page, in page order.</summary>
        Friend Sub SyncTabs()
            Dim selected As TabPage = mTabs.SelectedTab
            Dim shown As List(Of TabPage) = Pages.Where(Function(p) p.Visible).Select(Function(p) p.TabPage).ToList()
            For Each tab As TabPage In mTabs.TabPages.Cast(Of TabPage)().Where(Function(t) Not shown.Contains(t)).ToList()
                mTabs.TabPages.Remove(tab)
            Next
            For i As Integer = 0 To shown.Count - 1
                If mTabs.TabPages.IndexOf(shown(i)) <> i Then
                    mTabs.TabPages.Remove(shown(i))
                    mTabs.TabPages.Insert(i, shown(i))
                End If
            Next
            If selected IsNot Nothing AndAlso mTabs.TabPages.Contains(selected) Then mTabs.SelectedTab = selected
        End Sub

        ''' <summary>Clicks the first enabled and visible item with this shortcut.</summary>
        Friend Function ProcessShortcut(keyData As Keys) As Boolean
            Dim item As BarItem = Items.FirstOrDefault(Function(i) i.ItemShortcut.IsExist AndAlso i.ItemShortcut.Key = keyData AndAlso
                                                          i.Enabled AndAlso i.Visibility <> BarItemVisibility.Never)
            If item Is Nothing Then Return False
            item.PerformClick()
            Return True
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RibbonStatusBar
        Inherits StatusStrip

        Public Sub New()
            ItemLinks.Attach(Items)
        End Sub

        Public ReadOnly Property ItemLinks As New BarItemLinkCollection
        Public Property Ribbon As RibbonControl
    End Class

    Public Class ApplicationMenu
        Inherits PopupMenu

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub

        Public Property ShowRightPane As Boolean
    End Class

    ''' <summary>A form whose ribbon items answer their shortcuts.</summary>
    Public Class RibbonForm
        Inherits XtraEditors.XtraForm

        Public Property Ribbon As RibbonControl
        Public Property StatusBar As RibbonStatusBar

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            If Ribbon IsNot Nothing AndAlso Ribbon.Enabled AndAlso Ribbon.ProcessShortcut(keyData) Then Return True
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function
    End Class

    Public Class GalleryItem
        Private mVisible As Boolean = True
        Private mChecked As Boolean
        Private mCaption As String = ""

        Public Sub New()
        End Sub

        Public Sub New(image As Image, caption As String, description As String)
            Me.Image = image
            mCaption = caption
            Me.Description = description
        End Sub

        Friend Property Gallery As GalleryControlGallery
        Public Property Image As Image
        Public Property Description As String
        Public Property Value As Object
        Public Property Tag As Object
        Public Property Hint As String

        Public Property Caption As String
            Get
                Return mCaption
            End Get
            Set(value As String)
                mCaption = value
                Gallery?.Refresh()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                Gallery?.Refresh()
            End Set
        End Property

        Public Property Checked As Boolean
            Get
                Return mChecked
            End Get
            Set(value As Boolean)
                mChecked = value
                ' Every mode but Multiple clears the items of all groups here, including
                ' MultipleInGroup and the InGroup single modes, which DevExpress limits to the
                ' item's own group.
                If value AndAlso Gallery IsNot Nothing AndAlso Gallery.ItemCheckMode <> Global.DevExpress.XtraBars.Ribbon.Gallery.ItemCheckMode.Multiple Then
                    For Each other As GalleryItem In Gallery.GetAllItems().Where(Function(i) i IsNot Me)
                        other.mChecked = False
                    Next
                End If
                Gallery?.Refresh()
            End Set
        End Property
    End Class

    Public Class GalleryItemCollection
        Inherits List(Of GalleryItem)

        Friend Property Owner As GalleryItemGroup

        Public Shadows Sub Add(item As GalleryItem)
            MyBase.Add(item)
            Owner?.Attach(item)
        End Sub

        Public Shadows Sub AddRange(items As GalleryItem())
            For Each item As GalleryItem In items
                Add(item)
            Next
        End Sub
    End Class

    Public Class GalleryItemGroup
        Public Sub New()
            Items.Owner = Me
        End Sub

        Friend Property Gallery As GalleryControlGallery
        Public ReadOnly Property Items As New GalleryItemCollection
        Public Property Caption As String
        Public Property Visible As Boolean = True

        Friend Sub Attach(item As GalleryItem)
            item.Gallery = Gallery
            Gallery?.Refresh()
        End Sub
    End Class

    Public Class GalleryItemGroupCollection
        Inherits List(Of GalleryItemGroup)

        Friend Property Owner As GalleryControlGallery

        Public Shadows Sub Add(group As GalleryItemGroup)
            MyBase.Add(group)
            group.Gallery = Owner
            For Each item As GalleryItem In group.Items
                item.Gallery = Owner
            Next
            Owner.Refresh()
        End Sub

        Public Shadows Sub AddRange(groups As GalleryItemGroup())
            For Each g As GalleryItemGroup In groups
                Add(g)
            Next
        End Sub
    End Class

    Public Class GalleryItemClickEventArgs
        Inherits EventArgs

        Public Sub New(gallery As GalleryControlGallery, item As GalleryItem)
            Me.Gallery = gallery
            Me.Item = item
        End Sub

        Public ReadOnly Property Gallery As GalleryControlGallery
        Public ReadOnly Property Item As GalleryItem
    End Class

    Public Delegate Sub GalleryItemClickEventHandler(sender As Object, e As GalleryItemClickEventArgs)

    ''' <summary>The gallery of a gallery control: its visible items as a column of buttons.</summary>
    Public Class GalleryControlGallery
        Private ReadOnly mControl As GalleryControl

        Public Event ItemClick As GalleryItemClickEventHandler

        Friend Sub New(control As GalleryControl)
            mControl = control
            Groups.Owner = Me
        End Sub

        Public ReadOnly Property Groups As New GalleryItemGroupCollection
        Public Property AutoFitColumns As Boolean = True
        Public Property ColumnCount As Integer
        Public Property FixedImageSize As Boolean = True
        Public Property ItemAutoSizeMode As Gallery.GalleryItemAutoSizeMode
        Public Property ItemCheckMode As Gallery.ItemCheckMode
        Public Property ItemImageLocation As Locations
        Public Property ItemSize As Size = New Size(100, 40)
        Public Property ShowGroupCaption As Boolean = True
        Public Property ShowItemText As Boolean
        Public Property ShowScrollBar As Gallery.ShowScrollBar

        Friend Function GetAllItems() As IEnumerable(Of GalleryItem)
            Return Groups.SelectMany(Function(g) g.Items)
        End Function

        Public Function GetItemByValue(value As Object) As GalleryItem
            Return GetAllItems().FirstOrDefault(Function(i) Equals(i.Value, value))
        End Function

        ''' <summary>
        ''' Rebuilds the buttons from scratch in one column, ignoring ColumnCount, ShowGroupCaption
        ''' and group Visible, unlike DevExpress, which lays items out in columns under group
        ''' captions.
        ''' </summary>
        Friend Sub Refresh()
            mControl.Controls.Clear()
            Dim top As Integer = 0
            For Each item As GalleryItem In GetAllItems().Where(Function(i) i.Visible)
                Dim button As New Button With {.Text = If(ShowItemText, item.Caption, ""), .Image = item.Image, .Bounds = New Rectangle(0, top, ItemSize.Width, ItemSize.Height),
                    .TextImageRelation = TextImageRelation.ImageBeforeText, .FlatStyle = FlatStyle.Flat, .BackColor = If(item.Checked, SystemColors.Highlight, SystemColors.Control)}
                Dim clicked As GalleryItem = item
                AddHandler button.Click, Sub() OnItemClick(clicked)
                mControl.Controls.Add(button)
                top += ItemSize.Height
            Next
        End Sub

        Private Sub OnItemClick(item As GalleryItem)
            ' A click always checks the item here, even in SingleCheck mode, where DevExpress
            ' unchecks an item that is already checked.
            If ItemCheckMode <> Gallery.ItemCheckMode.None Then item.Checked = True
            RaiseEvent ItemClick(Me, New GalleryItemClickEventArgs(Me, item))
        End Sub
    End Class

    Public Class GalleryControl
        Inherits Panel
        Implements ISupportInitialize

        Public Sub New()
            Gallery = New GalleryControlGallery(Me)
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Gallery As GalleryControlGallery
        Public Shadows Property BorderStyle As XtraEditors.Controls.BorderStyles
        Public Property DesignGalleryGroupIndex As Integer
        Public Property DesignGalleryItemIndex As Integer

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>Takes no room; the gallery control shows the items itself.</summary>
    Public Class GalleryControlClient
        Inherits Control

        Public Property GalleryControl As GalleryControl
    End Class

End Namespace

Namespace DevExpress.XtraBars.Ribbon.Gallery

    Public Enum GalleryItemAutoSizeMode
        [Default]
        None
        Vertical
        Both
    End Enum

    Public Enum ItemCheckMode
        None
        SingleCheck
        SingleRadio
        Multiple
        SingleCheckInGroup
        SingleRadioInGroup
        MultipleInGroup
    End Enum

    Public Enum ShowScrollBar
        [Auto]
        Show
        Hide
    End Enum

End Namespace

Namespace DevExpress.XtraBars.Ribbon.ViewInfo

    Public Class RibbonItemViewInfo
        Public Property Item As Object
    End Class

End Namespace
