' Shows a counter's value and, when an order is attached, its progress toward that order's target
' amount, with order and reset icons that raise events for the hosting form to handle. Callers
' supply data through SetPerformanceInfo. That method and every property setter call into the
' chain of SetDialogState overloads, which choose one of three layouts: no counter, a counter
' without an order, or a counter with an order. Hovering over the progress bar opens a separate
' tooltip form, placed inside the screen's working area and updated while it stays open.
Imports System.Drawing
Imports GARNELIA.WIN.DTO


Public Class CounterInfoPanel
    ''' <summary>
    ''' Decimal places used to format amounts when no order is set, because AmountDecimals falls
    ''' back to this value.
    ''' </summary>
    Private Const DEFAULT_AMOUNT_DECIMALS As Integer = 0
    Private mSlaveStateErr As Boolean = False
    Public Event JumpToOrder(ByVal slaveId As Integer)
    Public Event CreateOrder()
    Public Event ResetCounter(ByVal slaveId As Integer)
    Private mShowJumpToButton As Boolean = False
    Private mShowOrderButton As Boolean = True
    ''' <summary>
    ''' The last values passed to SetPerformanceInfo, kept so the property setters can redraw
    ''' without the caller sending the data again.
    ''' </summary>
    Private mCounterInfo As CounterInfo = Nothing
    Private mOrderInfo As OrderProperties = Nothing
    Private mCounterTextColor As Color = SystemColors.ControlText
    Private mCounterTextColorError As Color = Color.Red
    ''' <summary>
    ''' Set only while the hover form is open; HideInfoToolTip closes it and resets this field to
    ''' Nothing.
    ''' </summary>
    Private fToolTip As frmCounterInfoPanelToolTip = Nothing


    Property SlaveStateErr() As Boolean
        Get
            Return mSlaveStateErr
        End Get
        Set(ByVal value As Boolean)
            mSlaveStateErr = value
            SetDialogState()
        End Set
    End Property


    Property ShowJumpToButton() As Boolean
        Get
            Return mShowJumpToButton
        End Get
        Set(ByVal value As Boolean)
            mShowJumpToButton = value
            SetDialogState()
        End Set
    End Property


    Property CounterTextColor() As Color
        Get
            Return mCounterTextColor
        End Get
        Set(ByVal value As Color)
            ' An unchanged color skips the redraw.
            If mCounterTextColor = value Then Exit Property
            mCounterTextColor = value
            SetDialogState()
        End Set
    End Property


    Property CounterTextColorError() As Color
        Get
            Return mCounterTextColorError
        End Get
        Set(ByVal value As Color)
            If mCounterTextColorError = value Then Exit Property
            mCounterTextColorError = value
            SetDialogState()
        End Set
    End Property


    Private ReadOnly Property AmountDecimals() As Integer
        Get
            ' With an order whose AmountDecimals is 2, amounts show two decimals; with no order
            ' they show 0.
            Return (If(mOrderInfo?.AmountDecimals, DEFAULT_AMOUNT_DECIMALS))
        End Get
    End Property


    Property ShowOrderButton() As Boolean
        Get
            Return mShowOrderButton
        End Get
        Set(ByVal value As Boolean)
            mShowOrderButton = value
            SetDialogState()
        End Set
    End Property


    Public Sub SetPerformanceInfo(ByVal counterInfo As CounterInfo, ByVal orderInfo As OrderProperties)
        mCounterInfo = counterInfo
        mOrderInfo = orderInfo
        SetDialogState()
        ' Pushes the new data to an open hover form so it matches the panel.
        If fToolTip IsNot Nothing Then fToolTip.SetPerformanceInfo(counterInfo, orderInfo)
    End Sub


    Private Sub SetDialogState()
        ' Setters and SetPerformanceInfo can run after the control is disposed, so this check
        ' stops them from touching disposed child controls.
        If IsDisposed Then Exit Sub
        If mCounterInfo Is Nothing Then
            txtOrderNumber.Text = ""
            txtRealAmount.Text = ""
            prgState.Visible = False
            Exit Sub
        End If
        SetDialogState(mCounterInfo)
    End Sub


    ''' <summary>
    ''' Applies the settings that hold with or without an order (icon image, icon visibility, text
    ''' color), then either draws the no-order layout or passes the work to the two-argument
    ''' overload.
    ''' </summary>
    Private Sub SetDialogState(ByVal counterInfo As CounterInfo)
        If counterInfo Is Nothing Then Throw New ArgumentNullException(NameOf(counterInfo))
        If ShowJumpToButton Then
            Me.picOrder.Image = UIImageCache.Instance.Redo
        Else
            picOrder.Image = UIImageCache.Instance.picOrderImage
        End If
        picOrder.Visible = GetPicOrderVisibility()
        If SlaveStateErr Then
            txtRealAmount.ForeColor = CounterTextColorError
        Else
            txtRealAmount.ForeColor = CounterTextColor
        End If

        If mOrderInfo Is Nothing Then
            prgState.Visible = False
            txtOrderNumber.Text = Translate._T("<Kein laufender Auftrag>")
            ' Without an order this layout shows CounterValue; the order layout shows
            ' RawCounterValue.
            txtRealAmount.Text = Util.FormatDecimals(counterInfo.CounterValue, AmountDecimals)
            ' Narrower than the 213 used in the order layout; only this layout shows the reset
            ' icon.
            txtRealAmount.Width = 183
            picReset.Visible = True
            Exit Sub
        End If

        SetDialogState(counterInfo, mOrderInfo)
    End Sub


    Private Sub SetDialogState(ByVal counterInfo As CounterInfo, ByVal orderInfo As OrderProperties)
        If counterInfo Is Nothing Then Throw New ArgumentNullException(NameOf(counterInfo))
        If orderInfo Is Nothing Then Throw New ArgumentNullException(NameOf(orderInfo))

        Dim percentRaw As Integer = 0
        txtRealAmount.Text = Util.FormatDecimals(counterInfo.RawCounterValue, AmountDecimals)
        ' Example: RawCounterValue 50 and TargetAmount 200 give 25. A value of 300 against a
        ' target of 200 gives 150.
        percentRaw = Convert.ToInt32((counterInfo.RawCounterValue / orderInfo.TargetAmount) * 100)
        ' Raising the maximum to percentRaw keeps Position within range when the count passes the
        ' target, so 150 draws a full bar instead of exceeding the maximum.
        prgState.Properties.Maximum = Math.Max(100, percentRaw)
        prgState.Position = percentRaw
        prgState.Visible = True
        ' The description takes priority; the order number is shown only when the description is
        ' empty.
        If orderInfo.Description <> "" Then
            txtOrderNumber.Text = CStr(orderInfo.Description)
        Else
            txtOrderNumber.Text = CStr(orderInfo.Number)
        End If
        txtRealAmount.Width = 213
        picReset.Visible = False
    End Sub


    Private Function GetPicOrderVisibility() As Boolean
        Dim visible As Boolean = False

        ' The icon needs both ShowOrderButton and order-module permission. In jump mode that is
        ' enough; in create mode CanAddOrder is also required.
        If Me.mShowOrderButton AndAlso Configuration.UserPermission.CanOpenOrderModul Then
            visible = Me.mShowJumpToButton OrElse Configuration.UserPermission.CanAddOrder
        End If

        Return visible
    End Function


    Private Sub picOrder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picOrder.Click
        ' Hides the hint tooltip before raising the event, so it does not stay on screen while the
        ' handler runs.
        ttNotify.Hide(picOrder)
        If mCounterInfo Is Nothing Then Exit Sub
        If Me.ShowJumpToButton Then
            RaiseEvent JumpToOrder(mCounterInfo.SlaveId)
        Else
            RaiseEvent CreateOrder()
        End If
    End Sub


    Private Sub picReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picReset.Click
        ttNotify.Hide(picReset)
        If mCounterInfo Is Nothing Then Exit Sub
        RaiseEvent ResetCounter(mCounterInfo.SlaveId)
    End Sub


    Private Sub prgState_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles prgState.MouseEnter
        ShowInfoToolTip()
    End Sub


    Private Sub prgState_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles prgState.MouseLeave
        HideInfoToolTip()
    End Sub


    Private Sub ShowInfoToolTip()
        Dim offset As Integer = 1
        ' Closes any form that is still open, so only one hover form exists at a time.
        If fToolTip IsNot Nothing Then HideInfoToolTip()
        If mCounterInfo Is Nothing Then Exit Sub

        Dim workingArea = Screen.GetWorkingArea(Me)

        fToolTip = New frmCounterInfoPanelToolTip
        fToolTip.SetPerformanceInfo(mCounterInfo, Me.mOrderInfo)

        Dim tt_width As Integer = fToolTip.Width
        Dim tt_height As Integer = fToolTip.Height + offset
        Dim pt As Point = Me.PointToScreen(New Point(prgState.Location.X, prgState.Location.Y))

        ' #6245 Prgbar außerhalb anzeigen
        If pt.X + tt_width > workingArea.X + workingArea.Width Then pt.X = workingArea.X + workingArea.Width - tt_width
        If pt.X < workingArea.X Then pt.X = workingArea.X

        ' When there is no room below the bar, the form goes above it with a 1-pixel gap;
        ' otherwise it goes 1 pixel below the bar's bottom edge.
        If pt.Y + tt_height + prgState.Height > workingArea.Y + workingArea.Height Then
            pt.Y = pt.Y - tt_height
        Else
            pt.Y = pt.Y + prgState.Height + offset
        End If

        fToolTip.Location = pt
        ' Passing Me as owner keeps the form tied to this panel's window.
        fToolTip.Show(Me)
    End Sub


    Private Sub HideInfoToolTip()
        If fToolTip Is Nothing Then Exit Sub
        fToolTip.Close()
        fToolTip = Nothing
    End Sub


    Private Sub picOrder_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles picOrder.MouseEnter
        Dim message As String
        Dim offsetNotify As New Point(picOrder.Width, picOrder.Height)
        If Me.ShowJumpToButton Then
            message = Translate._T("Gehe zu Auftragsübersicht")
        Else
            message = Translate._T("Auftrag erfassen")
        End If
        UtilOld.ShowTooltipAtPosition(picOrder, ttNotify, offsetNotify, message, False)
    End Sub


    Private Sub picOrder_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles picOrder.MouseLeave
        ttNotify.Hide(picOrder)
    End Sub


    Private Sub picReset_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles picReset.MouseEnter
        Dim offsetNotify As New Point(picReset.Width, picReset.Height)
        Dim message As String = Translate._T("Zählerstand zurücksetzen")
        UtilOld.ShowTooltipAtPosition(picReset, ttNotify, offsetNotify, message, False)
    End Sub


    Private Sub picReset_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles picReset.MouseLeave
        ttNotify.Hide(picReset)
    End Sub

End Class
