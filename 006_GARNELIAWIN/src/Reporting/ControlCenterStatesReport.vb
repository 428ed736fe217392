Namespace Reporting
Partial Public Class ControlCenterStatesReport

    ''' <summary>Each tier's box and text show the row's state, in the state's colour (its blink colour while it blinks).</summary>
    Private Sub Detail_BeforePrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles Detail.BeforePrint
        ' Runs before each detail band prints, copying the current row's four tier states, colours
        ' and texts onto the matching image and label controls by position.
        Dim row = TryCast(GetCurrentRow(), ControlCenterStatesDataRow)
        ' With no row, or a row of another type, all four tiers are skipped and left unchanged.
        If row Is Nothing Then Return
        ' These arrays are parallel: index i in each belongs to tier i+1.
        Dim states = {row.State1, row.State2, row.State3, row.State4}
        Dim colors = {row.StateColor1, row.StateColor2, row.StateColor3, row.StateColor4}
        Dim blinkColors = {row.StateColor1Blink, row.StateColor2Blink, row.StateColor3Blink, row.StateColor4Blink}
        Dim texts = {row.Tier1StateDisplayText, row.Tier2StateDisplayText, row.Tier3StateDisplayText, row.Tier4StateDisplayText}
        Dim images = {Tier1StateImage, Tier2StateImage, Tier3StateImage, Tier4StateImage}
        Dim labels = {Tier1StateLabel, Tier2StateLabel, Tier3StateLabel, Tier4StateLabel}
        ' The fixed bound of 3 assumes every array holds exactly four entries.
        For i = 0 To 3
            images(i).Color = If(states(i) = DTO.SlaveTierState.Blink, blinkColors(i), colors(i))
            images(i).State = states(i)
            labels(i).Text = texts(i)
        Next
    End Sub
End Class

End Namespace
