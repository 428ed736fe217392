' Stand-in for DevExpress.XtraNavBar: the groups stand one under the other, each a caption bar and,
' while expanded, its control container.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.Utils

Namespace DevExpress.XtraNavBar

    Public Enum NavBarGroupStyle
        [Default]
        LargeIconsText
        SmallIconsText
        LargeIconsList
        SmallIconsList
        ControlContainer
    End Enum

    Public Enum SkinExplorerBarViewScrollStyle
        [Default]
        Buttons
        ScrollBar
    End Enum

    Public Class NavPaneOptions
        Public Property ExpandedWidth As Integer
    End Class

    Public Class NavBarItem
        Inherits Component

        Public Property Name As String = ""
        Public Property Caption As String = ""
        Public Property Visible As Boolean = True
    End Class

    Public Class NavBarGroupControlContainer
        Inherits Panel
    End Class

    ''' <summary>A group: a caption bar that expands or collapses its control container.</summary>
    Public Class NavBarGroup
        Inherits Component

        Private mExpanded As Boolean

        Public Sub New()
            Header = New Label With {.Height = 22, .TextAlign = ContentAlignment.MiddleLeft, .BackColor = SystemColors.ControlDark, .ForeColor = SystemColors.ControlLightLight}
            AddHandler Header.Click, Sub() Expanded = Not Expanded
        End Sub

        Friend ReadOnly Property Header As Label
        Friend Property NavBar As NavBarControl
        Public Property Name As String = ""
        Public Property GroupClientHeight As Integer = 100
        Public Property GroupStyle As NavBarGroupStyle
        Public Property ControlContainer As NavBarGroupControlContainer
        Public Property Visible As Boolean = True
        Public ReadOnly Property ImageOptions As New ImageOptions
        Public ReadOnly Property AppearanceBackground As New AppearanceObject

        Public Property Caption As String
            Get
                Return Header.Text
            End Get
            Set(value As String)
                Header.Text = value
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return mExpanded
            End Get
            Set(value As Boolean)
                mExpanded = value
                NavBar?.PerformLayout()
            End Set
        End Property
    End Class

    Public Class NavBarGroupCollection
        Inherits List(Of NavBarGroup)

        Private ReadOnly mOwner As NavBarControl

        Friend Sub New(owner As NavBarControl)
            mOwner = owner
        End Sub

        Public Shadows Sub Add(group As NavBarGroup)
            MyBase.Add(group)
            group.NavBar = mOwner
            mOwner.Controls.Add(group.Header)
            mOwner.PerformLayout()
        End Sub

        Public Shadows Sub AddRange(groups As NavBarGroup())
            For Each g As NavBarGroup In groups
                Add(g)
            Next
        End Sub
    End Class

    Public Class NavBarControl
        Inherits Panel
        Implements ISupportInitialize

        Public Sub New()
            Groups = New NavBarGroupCollection(Me)
            AutoScroll = True
        End Sub

        Public ReadOnly Property Groups As NavBarGroupCollection
        Public ReadOnly Property Items As New List(Of NavBarItem)
        Public ReadOnly Property OptionsNavPane As New NavPaneOptions
        Public ReadOnly Property LookAndFeel As New LookAndFeel.UserLookAndFeel
        Public Property ActiveGroup As NavBarGroup
        Public Property ExplorerBarGroupInterval As Integer
        ''' <summary>
        ''' Stored only: layout never reads this or LookAndFeel, and scrolling comes from the
        ''' panel's AutoScroll.
        ''' </summary>
        Public Property SkinExplorerBarViewScrollStyle As SkinExplorerBarViewScrollStyle

        ''' <summary>Puts each visible group's caption and (when expanded) its container under the previous one.</summary>
        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim top As Integer = AutoScrollPosition.Y
            Dim width As Integer = ClientSize.Width
            For Each g As NavBarGroup In Groups
                g.Header.Visible = g.Visible
                ' Layout never reads GroupStyle, so a group's container is shown whenever it is
                ' expanded, whatever its style; the real control uses the container only for
                ' groups styled ControlContainer.
                If g.ControlContainer IsNot Nothing Then g.ControlContainer.Visible = g.Visible AndAlso g.Expanded
                If Not g.Visible Then Continue For
                g.Header.SetBounds(0, top, width, g.Header.Height)
                top += g.Header.Height
                If g.Expanded AndAlso g.ControlContainer IsNot Nothing Then
                    g.ControlContainer.SetBounds(0, top, width, g.GroupClientHeight)
                    top += g.GroupClientHeight
                End If
                top += ExplorerBarGroupInterval
            Next
        End Sub

        ''' <summary>
        ''' Empty here, so any change made during initialization still triggers layout at once;
        ''' layout is only redone as a whole in EndInit.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            PerformLayout()
        End Sub
    End Class

End Namespace
