' Shows order progress for one counter in a small borderless-looking form: order number, target
' amount, remaining amount, amount correction and the remaining net and gross runtimes. The
' constructor records the designer heights first, and SetPerformanceInfo stores the counter and
' order data and then refills every text box through SetDialogState. When the remaining amount is
' zero or below, the hint panel is expanded. Clicking the lower panel toggles the hint panel by
' hand.
Imports GARNELIA.WIN.DTO

Public Class frmCounterInfoPanelToolTip

    Private Sub frmCounterInfoPanelToolTip_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Width - 1 and Height - 1 keep the right and bottom edges of the one-pixel frame inside
        ' the visible area.
        e.Graphics.DrawRectangle(Pens.DarkGray, 0, 0, Me.Width - 1, Me.Height - 1)
    End Sub

    Private mCounterInfo As CounterInfo = Nothing
    Private mOrderInfo As OrderProperties = Nothing
    ''' <summary>
    ''' Set only in the constructor, so both heights are the designer values and serve as the fixed
    ''' base for every later resize.
    ''' </summary>
    Private ReadOnly mInitialHintPanelHeight As Integer
    Private ReadOnly mInitialFormHeight As Integer


    Public Sub SetPerformanceInfo(counterInfo As CounterInfo, orderInfo As OrderProperties)
        mCounterInfo = counterInfo
        mOrderInfo = orderInfo
        Me.SetDialogState()
    End Sub
    Private Sub SetDialogState()
        ' Assigning Nothing to a Decimal gives 0. With no order, every box below ends up empty and
        ' the hint panel keeps its current state.
        Dim remainingAmount As Decimal = Nothing
        Dim remainingAmountText As String = ""
        Dim amountCorrection As String = ""
        Dim orderNo As String = ""
        Dim targetAmount As String = ""
        Dim remainingNettoRuntime As String = ""
        Dim remainingGrossRuntime As String = ""

        If mOrderInfo IsNot Nothing Then

            'calculate remaining amount:
            remainingAmount = mOrderInfo.TargetAmount - mCounterInfo.RawCounterValue
            If remainingAmount <= 0 Then
                ' An overrun amount is shown as zero, not as a negative number. For example, a
                ' target of 100 against a counter of 120 gives -20, so 0 is shown and the hint
                ' opens.
                remainingAmount = Nothing
                Me.ShowHint()
            Else
                Me.HideHint()
            End If

            'determine order no.:
            If String.IsNullOrWhiteSpace(mOrderInfo.Reference) Then
                ' The order number is only a fallback when the reference is empty or whitespace.
                orderNo = mOrderInfo.Number
            Else
                orderNo = mOrderInfo.Reference
            End If

            targetAmount = Util.FormatDecimals(mOrderInfo.TargetAmount, mOrderInfo.AmountDecimals)
            remainingAmountText = Util.FormatDecimals(remainingAmount, mOrderInfo.AmountDecimals)
            'show with right no. of decimal places:
            amountCorrection = Util.FormatDecimals(mOrderInfo.AmountCorrection, mOrderInfo.AmountDecimals)

            ' Runtimes are computed against the current clock, so each refresh gives a fresh
            ' value.
            Dim remainingOrderRuntimes As RemainingOrderRuntime = Me.GetRemainingOrderRuntimes(mOrderInfo, mCounterInfo, Date.Now)

            remainingNettoRuntime = Util.FormatTimeSpanForDisplay(remainingOrderRuntimes.RemainingNetOrderRuntime)
            remainingGrossRuntime = Util.FormatTimeSpanForDisplay(remainingOrderRuntimes.RemainingGrossOrderRuntime)

        End If

        Me.OrderNumberTextBox.Text = orderNo
        Me.TargetAmountTextBox.Text = targetAmount
        Me.RemainingAmountTextBox.Text = remainingAmountText
        Me.AmountCorrectionTextBox.Text = amountCorrection
        Me.RemainingNettoRuntimeTextBox.Text = remainingNettoRuntime
        Me.RemainingGrossRuntimeTextBox.Text = remainingGrossRuntime
    End Sub

    Private Function GetRemainingOrderRuntimes(orderInfo As OrderProperties, counterInfo As CounterInfo, timestamp As DateTime) As RemainingOrderRuntime
        If orderInfo Is Nothing Then Throw New ArgumentNullException("orderInfo")
        If counterInfo Is Nothing Then Throw New ArgumentNullException("counterInfo")
        Return gService.GetRemainingOrderRuntimes(orderInfo, counterInfo, timestamp)
    End Function
    Private Sub HideHint()
        Me.CollapseHintPanel(True)
    End Sub

    Private Sub ShowHint()
        Me.CollapseHintPanel(False)
    End Sub

    Private Sub CollapseHintPanel(collapse As Boolean)
        If collapse Then
            ' Example: with a form height of 200 and a hint height of 60, the collapsed height is
            ' 140 and the expanded height is 200 + 60 - 18 = 242.
            Me.Height = mInitialFormHeight - mInitialHintPanelHeight
        Else

            ' Subtraktion eines Slices ist notwendig, weil das Formular zwischen zwei Slices positioniert wird
            Dim formSubtraction As Integer = 18
            Me.Height = mInitialFormHeight + mInitialHintPanelHeight - formSubtraction
        End If
        ' The height is set before the panel is collapsed or shown.
        Me.SplitContainer.Panel1Collapsed = collapse
    End Sub


    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        Translate.TranslateProperty(lblRestTimeEst.Text)
        Translate.TranslateProperty(lblRestTimeText.Text)
        Translate.TranslateProperty(lblRestAmountText.Text)
        Translate.TranslateProperty(lblRestAmountUnit.Text)
        Translate.TranslateProperty(lblTotalAmountUnit.Text)
        Translate.TranslateProperty(lblTotalAmount.Text)
        Translate.TranslateProperty(lblOrderNo.Text)
        ' Read right after InitializeComponent, before any collapse has changed the layout.
        mInitialHintPanelHeight = Me.SplitContainer.Panel1.Height
        mInitialFormHeight = Me.Height

    End Sub

    Private Sub SplitContainer_Panel2_Click(sender As Object, e As EventArgs) Handles SplitContainer.Panel2.Click
        ' Toggles the hint panel without regard to the remaining amount. The next
        ' SetPerformanceInfo call sets it again from the data.
        If Me.SplitContainer.Panel1Collapsed Then
            ShowHint()
        Else
            HideHint()
        End If
    End Sub
End Class
