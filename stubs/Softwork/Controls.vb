' Stand-in for the Softwork framework's controls: plain Windows Forms controls with the members
' that the designers set and the code reads.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace Softwork.Controls

    ''' <summary>A panel that draws the borders that are switched on.</summary>
    Public Class SWPan
        Inherits Panel

        Public Property TopVisible As Boolean = True
        Public Property BottomVisible As Boolean = True
        Public Property LeftVisible As Boolean = True
        Public Property RightVisible As Boolean = True

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim r As Rectangle = ClientRectangle
            If TopVisible Then e.Graphics.DrawLine(SystemPens.ControlDark, 0, 0, r.Right - 1, 0)
            If LeftVisible Then e.Graphics.DrawLine(SystemPens.ControlDark, 0, 0, 0, r.Bottom - 1)
            If RightVisible Then e.Graphics.DrawLine(SystemPens.ControlDark, r.Right - 1, 0, r.Right - 1, r.Bottom - 1)
            If BottomVisible Then e.Graphics.DrawLine(SystemPens.ControlDark, 0, r.Bottom - 1, r.Right - 1, r.Bottom - 1)
        End Sub
    End Class

    ''' <summary>A command panel: holds a button and shows a caption and a second line.</summary>
    Public Class SWCmPn
        Inherits Panel

        <Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                Invalidate()
            End Set
        End Property

        Public Property TextBottom As String = ""
        Public Property RightOffset As Integer

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim left As Integer = If(Controls.Count > 0, Controls(0).Right + 4, 0)
            TextRenderer.DrawText(e.Graphics, Text, Font, New Point(left, 2), ForeColor)
            TextRenderer.DrawText(e.Graphics, TextBottom, Font, New Point(left, Height \ 2), ForeColor)
        End Sub
    End Class

    Public Class SWLbl
        Inherits Label
    End Class

    ''' <summary>A list of lines with a header, chosen by click or double click.</summary>
    Public Class SWBro
        Inherits ListBox

        Public Event ItemDblClick(nItemIndex As Integer)

        Public Property AlternateLineColor As Boolean
        Public Property FieldAlign As String
        Public Property FieldX1 As String
        Public Property FieldX2 As String
        Public Property FieldY1 As String
        Public Property FieldY2 As String
        Public Property HeaderAligns As String
        Public Property HeaderColVisible As String
        Public Property HeaderTexts As String
        Public Property HeaderVisible As Boolean
        Public Property HeaderWidths As String
        Public Property LeftOffset As Integer
        Public Property LineSpacing As Integer
        Public Property SelectOnMouseMove As Boolean
        Public Property ShowEmptyRows As Boolean
        Public Property SimpleConfig As Boolean
        Public Property TopLineIndex As Integer
        Public Property TotalItemsCount As Integer

        Public Sub Clear()
            Items.Clear()
        End Sub

        Public Sub AddItem(text As String, data As Integer)
            Items.Add(text)
        End Sub

        Public ReadOnly Property ItemText(index As Integer) As String
            Get
                Return CStr(Items(index))
            End Get
        End Property

        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            MyBase.OnDoubleClick(e)
            If SelectedIndex >= 0 Then RaiseEvent ItemDblClick(SelectedIndex)
        End Sub
    End Class

End Namespace
