' Adjusts the report's detail band just before it prints, using the current row: non-data rows are
' hidden, clipped dates get an asterisk, and a state error replaces the state labels with
' connection-error text.
Namespace Reporting
Public Class SlaveRuntimeSlaveDataReport

    Private Sub SlaveRuntimeSlaveDataReport_BeforePrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles Detail.BeforePrint

        Dim CurrentTableRow = Me.GetCurrentRow()
        If CurrentTableRow Is Nothing Then Exit Sub

        ' Width is set before the data-row check. A State1 of 3 gives 1145, any other value 280.
        State1Label.Width = If(CurrentTableRow.State1 = 3, 1145, 280)


        If CurrentTableRow.IsDataRow = False Then
            Detail.Visible = False
            Exit Sub
        End If
        ' The band is reused from row to row, so it must be shown again after a non-data row hid
        ' it.
        Detail.Visible = True

        ClipWarningLabel.Visible = CurrentTableRow.AnyClipping
        ' "{0}*" adds an asterisk after the bound date. The else branch resets it for the next
        ' row.
        If CurrentTableRow.ClipStartDate = True Then
            StartDateLabel.DataBindings(Translate._C("Text")).FormatString = Translate._C("{0}*")
        Else
            StartDateLabel.DataBindings(Translate._C("Text")).FormatString = Translate._C("{0}")
        End If

        If CurrentTableRow.ClipEndDate = True Then
            EndDateLabel.DataBindings(Translate._C("Text")).FormatString = Translate._C("{0}*")
        Else
            EndDateLabel.DataBindings(Translate._C("Text")).FormatString = Translate._C("{0}")
        End If

        If CurrentTableRow.StateError = True Then
            State1Label.Text = Global.GARNELIA.WIN.Reporting.Text.ConnectionError
            State2Label.Visible = False
            State3Label.Visible = False
            State4Label.Visible = False
        Else
            State1Label.Visible = True
            ' Each of the states 2 to 4 is hidden when its value equals 3.
            State2Label.Visible = CurrentTableRow.State2 <> 3
            State3Label.Visible = CurrentTableRow.State3 <> 3
            State4Label.Visible = CurrentTableRow.State4 <> 3
        End If
    End Sub

End Class
End Namespace
