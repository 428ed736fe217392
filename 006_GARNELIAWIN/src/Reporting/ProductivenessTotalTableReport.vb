' Decides, before each detail row of a DevExpress report prints, what that row shows. The handler
' hides the band unless the current row is a ProductivenessDetailDataRow marked as a data row.
' Otherwise it shows either an annotation sub-band or a data sub-band, chosen by the row's
' shift-support and productivity-configured flags. For the data sub-band it rebinds the three
' total labels to the report's DataSource, picking percentage fields or time-text fields by the
' row's DisplayTimeInPercent flag.
Imports System.Drawing.Printing
Imports DevExpress.XtraReports.UI

Namespace Reporting
Public Class ProductivenessTotalTableReport
    Private Sub Detail_BeforePrint(sender As Object, e As PrintEventArgs) Handles Detail.BeforePrint
        'Hide invalid detail bands (with times of slaves that are no longer existing)
        Dim currentRow As Object = GetCurrentRow()
        ' A missing row, a row of another type, or a row whose IsDataRow is false each leave the
        ' band hidden.
        If currentRow Is Nothing Then
            Me.Detail.Visible = False
        Else
            Dim dataRow As ProductivenessDetailDataRow = TryCast(currentRow, ProductivenessDetailDataRow)
            If dataRow Is Nothing Then
                Me.Detail.Visible = False
            Else

                If Not dataRow.IsDataRow Then
                    Me.Detail.Visible = False
                Else
                    ' Visible is set back to True explicitly, because an earlier row may have set
                    ' the same band to hidden.
                    Me.Detail.Visible = True
                    Me.SlaveNameLabel.Text = dataRow.SlaveName

                    'Show divier line for total productivity
                    If dataRow.IsTotalProductivity Then
                        ' The divider's visibility is set in both branches so one row's setting
                        ' does not carry over to the next row.
                        Me.TotalProductivityDividerLine.Visible = True
                    Else
                        Me.TotalProductivityDividerLine.Visible = False
                    End If

                    ' The annotation sub-band is used when either flag is false. Only rows with
                    ' both flags true reach the bound totals.
                    If (Not dataRow.IsShiftSelectionSupported) OrElse (Not dataRow.ProductivityConfigured) Then

                        ' At least one flag is false here, so exactly one of the three checks
                        ' below matches and replaces this empty default.
                        Dim LiteralText As String = ""

                        'Hardware with limited capabilities. No shift selection supported and no operations configured. Show Annotation
                        Me.SubBandSlaveData.Visible = False
                        Me.SubBandSlaveWithAnnotation.Visible = True
                        If Not dataRow.IsShiftSelectionSupported AndAlso Not dataRow.ProductivityConfigured Then
                            LiteralText = " {|1,2)|Shifts not supported| zone}{|Activity points not configured| activity}"
                        End If
                        ' Shifts no supported and there are operations
                        If Not dataRow.IsShiftSelectionSupported AndAlso dataRow.ProductivityConfigured Then
                            LiteralText = " {|1)|Shifts not supported| zone}"
                        End If
                        ' Shifts supported but no configured shift
                        If dataRow.IsShiftSelectionSupported AndAlso Not dataRow.ProductivityConfigured Then
                            LiteralText = " {|2)|No shifts configured, set up shifts under 'Master data settings -> Company -> Time tracking -> Shifts'| time tracking}"
                        End If
                        Me.SlaveAnnotationLabel.Text = LiteralText
                    Else
                        Me.SubBandSlaveData.Visible = True
                        Me.SubBandSlaveWithAnnotation.Visible = False

                        ' Bindings are rebuilt for every row because the percent-or-text choice
                        ' can differ between rows.
                        Dim totalProductivetimeBinding As XRBinding
                        If dataRow.DisplayTimeInPercent Then
                            ' The {0:0%} format multiplies by 100 and drops decimals, e.g. 0.256
                            ' prints as 26%.
                            totalProductivetimeBinding = New XRBinding("Text", DataSource, "TotalProductivePercentage", "{0:0%}")
                        Else
                            totalProductivetimeBinding = New XRBinding("Text", DataSource, "TotalProductiveTimeText")
                        End If
                        ' Clearing first keeps the label from holding a stale Text binding from a
                        ' previous row next to the new one.
                        TotalProductiveLabel.DataBindings.Clear()
                        TotalProductiveLabel.DataBindings.Add(totalProductivetimeBinding)

                        Dim totalUnproductivetimeBinding As XRBinding
                        If dataRow.DisplayTimeInPercent Then
                            totalUnproductivetimeBinding = New XRBinding("Text", DataSource, "TotalUnproductivePercentage", "{0:0%}")
                        Else
                            totalUnproductivetimeBinding = New XRBinding("Text", DataSource, "TotalUnproductiveTimeText")
                        End If
                        ' Same clear-then-add step as for the productive label, so only the
                        ' binding chosen for this row remains.
                        TotalUnproductiveLabel.DataBindings.Clear()
                        TotalUnproductiveLabel.DataBindings.Add(totalUnproductivetimeBinding)

                        Dim totalUndefinedtimeBinding As XRBinding
                        If dataRow.DisplayTimeInPercent Then
                            totalUndefinedtimeBinding = New XRBinding("Text", DataSource, "TotalUndefinedPercentage", "{0:0%}")
                        Else
                            totalUndefinedtimeBinding = New XRBinding("Text", DataSource, "TotalUndefinedTimeText")
                        End If
                        ' Same clear-then-add step for the undefined-time label.
                        TotalUndefinedLabel.DataBindings.Clear()
                        TotalUndefinedLabel.DataBindings.Add(totalUndefinedtimeBinding)

                    End If
                End If
            End If
        End If
    End Sub

End Class
End Namespace
