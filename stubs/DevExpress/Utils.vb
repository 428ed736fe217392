' Stand-in for DevExpress.Utils and DevExpress.Data: appearance and format settings (kept, not
' drawn), image options, the tool tip controller and small helpers.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace DevExpress.Utils

    Public Enum DefaultBoolean
        [True]
        [False]
        [Default]
    End Enum

    Public Enum HorzAlignment
        [Default]
        Near
        Center
        Far
    End Enum

    Public Enum VertAlignment
        [Default]
        Top
        Center
        Bottom
    End Enum

    Public Enum WordWrap
        [Default]
        Wrap
        NoWrap
    End Enum

    Public Enum FormatType
        None
        Numeric
        DateTime
        Custom
    End Enum

    Public Enum Locations
        [Default]
        Left
        Top
        Right
        Bottom
    End Enum

    Public Enum EditorShowMode
        [Default]
        MouseDown
        MouseUp
        Click
        MouseDownFocused
    End Enum

    Public Class TextOptions
        Public Property HAlignment As HorzAlignment
        Public Property VAlignment As VertAlignment
        Public Property WordWrap As WordWrap
    End Class

    Public Class AppearanceOptions
        Public Property UseBackColor As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseFont As Boolean
        Public Property UseTextOptions As Boolean
        Public Property UseImage As Boolean
        Public Property UseBorderColor As Boolean
    End Class

    Public Class AppearanceObject
        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public Property ForeColor As Color
        Public Property ForeColor2 As Color
        Public Property BorderColor As Color
        Public Property Font As Font = Control.DefaultFont
        Public Property Image As Image
        Public Property GradientMode As Drawing2D.LinearGradientMode
        Public ReadOnly Property TextOptions As New TextOptions
        Public ReadOnly Property Options As New AppearanceOptions
    End Class

    ''' <summary>A display format: FormatString applied through String.Format or ToString.</summary>
    Public Class FormatInfo
        Public Property FormatString As String = ""
        Public Property FormatType As FormatType

        ''' <summary>
        ''' FormatType is not read here, so a FormatString is applied whatever the FormatType is.
        ''' DevExpress performs no formatting for FormatType None.
        ''' </summary>
        Public Function GetDisplayText(value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            If FormatString = "" Then Return value.ToString()
            If FormatString.Contains("{") Then Return String.Format(FormatString, value)
            Dim formattable As IFormattable = TryCast(value, IFormattable)
            Return If(formattable Is Nothing, value.ToString(), formattable.ToString(FormatString, Nothing))
        End Function
    End Class

    ''' <summary>Image settings; the owner is told of each change.</summary>
    Public Class ImageOptions
        Private ReadOnly mChanged As Action
        Private mImage As Image
        Private mLargeImage As Image

        Public Sub New(Optional changed As Action = Nothing)
            mChanged = changed
        End Sub

        Public Property Image As Image
            Get
                Return mImage
            End Get
            Set(value As Image)
                mImage = value
                mChanged?.Invoke()
            End Set
        End Property

        Public Property LargeImage As Image
            Get
                Return mLargeImage
            End Get
            Set(value As Image)
                mLargeImage = value
                mChanged?.Invoke()
            End Set
        End Property

        Public Property SmallImage As Image
            Get
                Return Image
            End Get
            Set(value As Image)
                Image = value
            End Set
        End Property

        Public Property Location As XtraEditors.ImageLocation
        Public Property Alignment As ContentAlignment
    End Class

    Public Structure PointFloat
        Public Sub New(x As Single, y As Single)
            Me.X = x
            Me.Y = y
        End Sub

        Public Property X As Single
        Public Property Y As Single
    End Structure

    Public Class ToolTipItem
        Public Property Text As String
    End Class

    Public Class SuperToolTip
        Public ReadOnly Property Items As New List(Of ToolTipItem)
    End Class

    Public Class ImageCollectionStreamer
    End Class

    Public Class ToolTipControlInfo
        Public Sub New(obj As Object, text As String)
            Me.Object = obj
            Me.Text = text
        End Sub

        Public Property [Object] As Object
        Public Property Text As String
    End Class

    Public Class ToolTipControllerGetActiveObjectInfoEventArgs
        Inherits EventArgs

        Public Sub New(control As Control)
            SelectedControl = control
        End Sub

        Public ReadOnly Property SelectedControl As Control
        Public Property Info As ToolTipControlInfo
    End Class

    ''' <summary>Asks GetActiveObjectInfo while the mouse moves over an attached control and shows the text.</summary>
    Public Class ToolTipController
        Inherits Component

        ''' <summary>Shown also over a form that is not active, as DevExpress does.</summary>
        Private ReadOnly mToolTip As New ToolTip With {.ShowAlways = True}

        Public Event GetActiveObjectInfo As EventHandler(Of ToolTipControllerGetActiveObjectInfoEventArgs)

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Friend Sub Attach(control As Control)
            AddHandler control.MouseMove, AddressOf ControlMouseMove
        End Sub

        Private Sub ControlMouseMove(sender As Object, e As MouseEventArgs)
            Dim args As New ToolTipControllerGetActiveObjectInfoEventArgs(DirectCast(sender, Control))
            RaiseEvent GetActiveObjectInfo(Me, args)
            Dim text As String = If(args.Info Is Nothing, "", args.Info.Text)
            If text <> mToolTip.GetToolTip(args.SelectedControl) Then mToolTip.SetToolTip(args.SelectedControl, text)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then mToolTip.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace

Namespace DevExpress.Utils.Drawing

    Public Class GraphicsInfo
        Private mBitmap As Bitmap

        Public Property Graphics As Graphics

        Public Sub AddGraphics(g As Graphics)
            If g Is Nothing Then
                mBitmap = New Bitmap(1, 1)
                g = Graphics.FromImage(mBitmap)
            End If
            Graphics = g
        End Sub

        Public Sub ReleaseGraphics()
            If mBitmap IsNot Nothing Then
                Graphics.Dispose()
                mBitmap.Dispose()
                mBitmap = Nothing
            End If
            Graphics = Nothing
        End Sub
    End Class

End Namespace

Namespace DevExpress.Utils.Behaviors

    ''' <summary>Behaviours (drag and drop, tool tips) are not attached here.</summary>
    Public Class BehaviorManager
        Inherits Component
        Implements ISupportInitialize

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace DevExpress.Utils.Win

    Public Interface IPopupControl
        ReadOnly Property PopupWindow As Control
    End Interface

End Namespace

Namespace DevExpress.Utils.Animation

    Public Enum WaitingAnimatorType
        [Default]
        Ring
        Line
        Bar
    End Enum

End Namespace

Namespace DevExpress.Data

    Public Enum ColumnSortOrder
        None
        Ascending
        Descending
    End Enum

    Public Class SelectionChangedEventArgs
        Inherits EventArgs

        Public Sub New(action As CollectionChangeAction, controllerRow As Integer)
            Me.Action = action
            Me.ControllerRow = controllerRow
        End Sub

        Public ReadOnly Property Action As CollectionChangeAction
        Public ReadOnly Property ControllerRow As Integer
    End Class

    Public Delegate Sub SelectionChangedEventHandler(sender As Object, e As SelectionChangedEventArgs)

End Namespace

Namespace DevExpress.Data.Linq

    ''' <summary>Entity Framework server mode has no data here; the list stays empty.</summary>
    Public Class EntityServerModeSource
        Inherits Component
        Implements ISupportInitialize, IListSource

        Public Property ElementType As Type
        Public Property KeyExpression As String

        Public ReadOnly Property ContainsListCollection As Boolean Implements IListSource.ContainsListCollection
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Nothing is queried, whatever ElementType and KeyExpression hold. DevExpress instead
        ''' loads rows from its query source on demand.
        ''' </summary>
        Public Function GetList() As IList Implements IListSource.GetList
            Return New Object() {}
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace DevExpress.DataAccess.ObjectBinding

    ''' <summary>Names the row type of a report; DataSource is a type (schema only) or a list.</summary>
    Public Class ObjectDataSource
        Inherits Component
        Implements ISupportInitialize

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property Name As String = ""
        Public Property DataSource As Object
        Public Property DataMember As String

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
