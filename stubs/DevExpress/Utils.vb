' Stand-in for DevExpress.Utils and DevExpress.Data: appearance settings (kept, not drawn),
' image options and the tool tip controller.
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
    End Class

    Public Class AppearanceObject
        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public Property ForeColor As Color
        Public Property Font As Font
        Public Property GradientMode As Drawing2D.LinearGradientMode
        Public ReadOnly Property TextOptions As New TextOptions
        Public ReadOnly Property Options As New AppearanceOptions
    End Class

    ''' <summary>Image settings; the image goes to the owner when it can show one.</summary>
    Public Class ImageOptions
        Private ReadOnly mSetImage As Action(Of Image)
        Private mImage As Image

        Public Sub New(Optional setImage As Action(Of Image) = Nothing)
            mSetImage = setImage
        End Sub

        Public Property Image As Image
            Get
                Return mImage
            End Get
            Set(value As Image)
                mImage = value
                If mSetImage IsNot Nothing Then mSetImage(value)
            End Set
        End Property

        Public Property Location As XtraEditors.ImageLocation
        Public Property Alignment As ContentAlignment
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

Namespace DevExpress.Data

    Public Enum ColumnSortOrder
        None
        Ascending
        Descending
    End Enum

End Namespace
