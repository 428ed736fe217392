Imports System.Drawing.Printing

'This Class is used for the Detailed View in the Product Productiveness Report

Namespace Reporting
Public Class ProductivenessDetailTableReport
	Private Sub Detail_BeforePrint(sender As Object, e As PrintEventArgs) Handles Detail.BeforePrint

		Dim currentRow = GetCurrentRow()

		If currentRow Is Nothing Then
			Detail.Visible = False
			Return
		End If

		Dim dataSource = TryCast(currentRow, ProductivenessDetailDataRow)

		If dataSource Is Nothing Then
			Detail.Visible = False
			Return
		End If

		If Not dataSource.IsDataRow Then
			Detail.Visible = False
			Return
		End If

		' Reset here, since an earlier row may have hidden the band.
		Detail.Visible = True
		SlaveNameTitle.Text = dataSource.SlaveName

		If Not dataSource.IsShiftSelectionSupported Then
			'COMBINATION of TIER and SHIFT selection is not supported because:
			' 'Shift Selection' is LIMITED to only one Tier,
			' in opposite that every single Tier could be LIMITED to a certain shift
			'EXAMPLE:  Shift 1 Production 'Tier 1' AND Shift 2 Production 'Tier 2+3'
			SubBandNoShiftSupport.Visible = True
			SubBandStates.Visible = False
			' Without shift support, the no-tiers note still prints when there are no tiers,
			' alongside the shift notice.
			SubBandNoSlaveStates.Visible = dataSource.TierInfoList.Count = 0
			SubBandTimePerSignal.Visible = False
		Else
			SubBandNoShiftSupport.Visible = False

			If dataSource.TierInfoList.Count > 0 Then
				SubBandStates.Visible = True
				SubBandNoSlaveStates.Visible = False
				' One subreport instance serves every row, so its data source must be set for each
				' row.
				SlaveStateSubreport.ReportSource.DataSource = dataSource.TierInfoList
			Else
				SubBandStates.Visible = False
				SubBandNoSlaveStates.Visible = True
			End If

			If dataSource.DeviceType = DeviceTypeEnum.PerformanceSlave Then
				SubBandTimePerSignal.Visible = True
				RealTimePerSignalValueLabel.Text = dataSource.RealTimePerPiecesValue.ToString("n1")
				TargetTimePerSignalValueLabel.Text = dataSource.TargetTimePerPiecesValue.ToString("n1")
				' The divider shows only when the tier subreport prints above it.
				TimePerSignalDividerLine.Visible = dataSource.TierInfoList.Count > 0
			Else
				SubBandTimePerSignal.Visible = False
			End If
		End If

	End Sub
End Class
End Namespace
