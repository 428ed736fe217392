' Stand-in for DevExpress.XtraBars: the bar manager builds a Windows Forms menu strip from its bars
' (in the top dock control, else on the form); each bar item is a tool strip item that raises ItemClick.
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

    Public Class ItemClickEventArgs
        Inherits EventArgs

        Public Sub New(item As BarItem, link As Object)
            Me.Item = item
            Me.Link = link
        End Sub

        Public ReadOnly Property Item As BarItem
        Public ReadOnly Property Link As Object
    End Class

    Public Class BarItemAppearances
        Public ReadOnly Property Normal As New AppearanceObject
    End Class

    Public MustInherit Class BarItem
        Inherits Component

        Private mVisibility As BarItemVisibility
        Private mAlignment As BarItemLinkAlignment

        Public Event ItemClick As EventHandler(Of ItemClickEventArgs)

        Protected Sub New(tool As ToolStripItem)
            Me.Tool = tool
            ImageOptions = New ImageOptions(Sub(img) tool.Image = img)
            AddHandler tool.Click, Sub() PerformClick()
        End Sub

        Friend ReadOnly Property Tool As ToolStripItem
        Public Property Id As Integer
        Public Property Name As String = ""
        Public ReadOnly Property ImageOptions As ImageOptions
        Public ReadOnly Property ItemAppearance As New BarItemAppearances

        Public Property Caption As String
            Get
                Return Tool.Text
            End Get
            Set(value As String)
                Tool.Text = value
            End Set
        End Property

        Public Property Visibility As BarItemVisibility
            Get
                Return mVisibility
            End Get
            Set(value As BarItemVisibility)
                mVisibility = value
                Tool.Available = value <> BarItemVisibility.Never
            End Set
        End Property

        Public Property Alignment As BarItemLinkAlignment
            Get
                Return mAlignment
            End Get
            Set(value As BarItemLinkAlignment)
                mAlignment = value
                Tool.Alignment = If(value = BarItemLinkAlignment.Right, ToolStripItemAlignment.Right, ToolStripItemAlignment.Left)
            End Set
        End Property

        Public Sub PerformClick()
            RaiseEvent ItemClick(Me, New ItemClickEventArgs(Me, Nothing))
        End Sub
    End Class

    Public Class BarButtonItem
        Inherits BarItem

        Public Sub New()
            MyBase.New(New ToolStripMenuItem)
        End Sub
    End Class

    Public Class BarStaticItem
        Inherits BarItem

        Public Sub New()
            MyBase.New(New ToolStripLabel)
        End Sub
    End Class

    Public Class LinkPersistInfo
        Public Sub New(item As BarItem, Optional beginGroup As Boolean = False)
            Me.Item = item
            Me.BeginGroup = beginGroup
        End Sub

        Public Sub New(userDefine As BarLinkUserDefines, item As BarItem, paintStyle As BarItemPaintStyle)
            Me.New(item)
        End Sub

        Public ReadOnly Property Item As BarItem
        Public ReadOnly Property BeginGroup As Boolean

        ''' <summary>Puts the linked items into a tool strip item collection.</summary>
        Friend Shared Sub Fill(links As List(Of LinkPersistInfo), target As ToolStripItemCollection)
            For Each link As LinkPersistInfo In links
                If link.BeginGroup AndAlso target.Count > 0 Then target.Add(New ToolStripSeparator)
                target.Add(link.Item.Tool)
            Next
        End Sub
    End Class

    ''' <summary>A menu item whose links make its drop-down.</summary>
    Public Class BarSubItem
        Inherits BarItem

        Public Sub New()
            MyBase.New(New ToolStripMenuItem)
        End Sub

        Public ReadOnly Property LinksPersistInfo As New List(Of LinkPersistInfo)
    End Class

    Public Class BarLinkContainerItem
        Inherits BarSubItem
    End Class

    Public Class OptionsBar
        Public Property AllowQuickCustomization As Boolean = True
        Public Property DisableCustomization As Boolean
        Public Property DrawDragBorder As Boolean = True
        Public Property UseWholeRow As Boolean
    End Class

    Public Class Bar
        Inherits Component

        Public Property BarName As String = ""
        Public Property Text As String = ""
        Public Property DockCol As Integer
        Public Property DockRow As Integer
        Public Property DockStyle As BarDockStyle
        Public ReadOnly Property OptionsBar As New OptionsBar
        Public ReadOnly Property LinksPersistInfo As New List(Of LinkPersistInfo)
    End Class

    Public Class BarDockControl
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
        Public Property MaxItemId As Integer

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>Builds the sub-menus and one strip per bar docked at the top; dock controls without a strip take no room.</summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            For Each item As BarSubItem In Items.OfType(Of BarSubItem)()
                LinkPersistInfo.Fill(item.LinksPersistInfo, DirectCast(item.Tool, ToolStripMenuItem).DropDownItems)
            Next
            For Each dock As BarDockControl In DockControls
                dock.Size = Size.Empty
            Next
            For Each bar As Bar In Bars.Where(Function(b) b.DockStyle = BarDockStyle.Top)
                Dim strip As ToolStrip = If(bar Is MainMenu, New MenuStrip, New ToolStrip)
                strip.Text = bar.Text
                LinkPersistInfo.Fill(bar.LinksPersistInfo, strip.Items)
                Dim host As Control = DockControls.FirstOrDefault(Function(d) d.Dock = Windows.Forms.DockStyle.Top)
                If host Is Nothing Then host = Form
                strip.Dock = Windows.Forms.DockStyle.Top
                host.Controls.Add(strip)
                If host IsNot Form Then host.Height = strip.PreferredSize.Height
            Next
        End Sub
    End Class

End Namespace
