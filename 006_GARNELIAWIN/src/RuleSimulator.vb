''' <summary>
''' Shows how a control rule works: two input lamps, the operator that links them and the output lamp. The
''' red mark frames the part that the wizard page is about.
''' </summary>
Public Class RuleSimulator
    Inherits UserControl

    Public Enum MarkerPositionEnum
        Hidden
        Input
        Logic
        Output
        InputAndLogic
    End Enum

    ''' <summary>
    ''' The mark is a child control, so OnLayout places it and it is drawn over this control's own
    ''' painting.
    ''' </summary>
    Private ReadOnly mMark As New RuleSimulatorMark()
    Private mMarkerPosition As MarkerPositionEnum
    Private mSimulatedOperator As RuleOperatorTypeEnum
    Private mShowTitle As Boolean

    Public Sub New()
        DoubleBuffered = True
        Controls.Add(mMark)
    End Sub

    Public Property MarkerPosition As MarkerPositionEnum
        Get
            Return mMarkerPosition
        End Get
        Set(value As MarkerPositionEnum)
            mMarkerPosition = value
            ' PerformLayout makes OnLayout move or hide the mark.
            PerformLayout()
        End Set
    End Property

    Public Property ShowTitle As Boolean
        Get
            Return mShowTitle
        End Get
        Set(value As Boolean)
            mShowTitle = value
            ' Repaints to add or remove the heading row.
            Invalidate()
        End Set
    End Property

    Public Property SimulatedOperator As RuleOperatorTypeEnum
        Get
            Return mSimulatedOperator
        End Get
        Set(value As RuleOperatorTypeEnum)
            mSimulatedOperator = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Three equal columns with a 4-pixel margin; a title moves the top from 4 to 20. With a 300 by
    ''' 100 client and no title, w is 100 and column 1 is (104, 4, 92, 92); with the title, it is
    ''' (104, 20, 92, 76).
    ''' </summary>
    Private Function GetArea(n As Integer) As Rectangle
        Dim w = ClientSize.Width \ 3
        Return New Rectangle(n * w + 4, If(mShowTitle, 20, 4), w - 8, ClientSize.Height - If(mShowTitle, 24, 8))
    End Function

    Protected Overrides Sub OnLayout(e As LayoutEventArgs)
        MyBase.OnLayout(e)
        ' Hidden only hides the mark, whose bounds then stay as they were.
        mMark.Visible = mMarkerPosition <> MarkerPositionEnum.Hidden
        Select Case mMarkerPosition
            Case MarkerPositionEnum.Input
                mMark.Bounds = GetArea(0)
            Case MarkerPositionEnum.Logic
                mMark.Bounds = GetArea(1)
            Case MarkerPositionEnum.Output
                mMark.Bounds = GetArea(2)
            Case MarkerPositionEnum.InputAndLogic
                ' Covers the first two columns: in the 300 by 100 example without a title, from
                ' (4, 4) to (196, 96).
                mMark.Bounds = Rectangle.Union(GetArea(0), GetArea(1))
        End Select
    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        ' The columns depend on ClientSize, so a resize moves the mark and repaints.
        PerformLayout()
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim flags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter
        If mShowTitle Then
            For n = 0 To 2
                Dim area = GetArea(n)
                ' The heading of column n is taken by index from a three-element array.
                TextRenderer.DrawText(e.Graphics, {Translate._T("Eingang"), Translate._T("Verknüpfung"), Translate._T("Ausgang")}(n), Font, New Rectangle(area.Left, 2, area.Width, 16), ForeColor, flags)
            Next
        End If
        Dim input = GetArea(0)
        For i = 0 To 1
            ' Two 16-pixel lamps centred at one and two thirds of the column height. With top 4
            ' and height 92, the centres lie at Y 34 and 65, because * binds before \ (92 \ 3 =
            ' 30, 184 \ 3 = 61).
            e.Graphics.FillEllipse(Brushes.Orange, input.Left + input.Width \ 2 - 8, input.Top + (i + 1) * input.Height \ 3 - 8, 16, 16)
        Next
        Dim logic = GetArea(1)
        e.Graphics.DrawRectangle(Pens.Black, logic.Left + 8, logic.Top + 8, logic.Width - 16, logic.Height - 16)
        ' The operator's enum name, upper-cased, is drawn in the middle of its box.
        TextRenderer.DrawText(e.Graphics, mSimulatedOperator.ToString().ToUpper(), Font, logic, ForeColor, flags)
        Dim output = GetArea(2)
        ' The output lamp, 20 pixels across, centred in the third column.
        e.Graphics.FillEllipse(Brushes.LimeGreen, output.Left + output.Width \ 2 - 10, output.Top + output.Height \ 2 - 10, 20, 20)
    End Sub
End Class
