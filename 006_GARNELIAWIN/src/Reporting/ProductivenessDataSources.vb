' Flattens productiveness report rows into plain rows for xlsx export, in a detail form and a
' total form. Both functions in ProductivenessExportToolBox walk the same input list of
' ProductivenessDetailDataRow items, drop those not flagged as data rows and build new export row
' objects, whose XlsxExportColumnAttribute markings give each column's header, cell type and
' format. The detail conversion can emit several rows per machine, one per tier plus three
' performance rows, while the total conversion emits one row per machine and moves the
' total-productivity row to the end. Machines whose values cannot be shown become rows with NoData
' set and an explanatory annotation.
Imports DevExpress.XtraPrinting

Namespace Reporting

Public Class ProductivenessDetailExportDataRow
    Implements IReportDataRow

    Public Sub New()
        ' Rows start as data rows with NoData False, and the converter sets NoData only for
        ' machines it cannot report values for.
        IsDataRow = True
        NoData = False
    End Sub

    Public Property IsDataRow As Boolean Implements IReportDataRow.IsDataRow

    <XlsxExportColumnAttribute("Maschine", XlsxExportCellType.Text)>
    Public Property SlaveName As String

    <XlsxExportColumnAttribute("Zustand", XlsxExportCellType.Text)>
    Public Property Description As String

    <XlsxExportColumnAttribute("Dauer (Sek.)", XlsxExportCellType.Number, XlsxExportCellFormat.Seconds)>
    Public Property DurationInSeconds As Double?

    <XlsxExportColumnAttribute("Dauer (%)", XlsxExportCellType.Number, XlsxExportCellFormat.NumberPercent)>
    Public Property DurationPercentage As Double?

    <XlsxExportColumnAttribute("Taktzeit (Sek.)", XlsxExportCellType.Number, XlsxExportCellFormat.Second1Decimal)>
    Public Property TimePerSignal As Double?

    <XlsxExportColumnAttribute("Produktivität (%)", XlsxExportCellType.Number, XlsxExportCellFormat.NumberPercent)>
    Public Property Productivity As Double?

    <XlsxExportColumnAttribute("Keine Daten", XlsxExportCellType.Bool)>
    Public Property NoData As Boolean

    <XlsxExportColumnAttribute("Anmerkung", XlsxExportCellType.Text)>
    Public Property Annotation As String

End Class

''' <summary>
''' Groups the conversion functions; the private constructor keeps the class from being
''' instantiated, and the Partial declaration further down adds the total conversion to this same
''' class.
''' </summary>
Friend NotInheritable Class ProductivenessExportToolBox

    Private Sub New()

    End Sub

    ''' <summary>
    ''' Builds the detail export list. Every element of originalData must be a
    ''' ProductivenessDetailDataRow, because the For Each loop casts each one to that type and an
    ''' element of another type raises an InvalidCastException. For a performance machine with two
    ''' tiers, the result holds five rows: two tier rows, followed by the target time, real time and
    ''' productivity rows.
    ''' </summary>
    Public Shared Function ConvertDetailReportDataSource(originalData As IList(Of IReportDataRow)) As List(Of IReportDataRow)
        Dim list As IList(Of IReportDataRow) = New System.Collections.Generic.List(Of IReportDataRow)

        ' Nur die tatsächlichen Daten (die als Werte im Report angezeigt werden) aufnehmen
        For Each item As ProductivenessDetailDataRow In originalData
            If Not item.IsDataRow Then
                Continue For
            End If
            ' Without shift-selection support, no values are exported for the machine, only a
            ' single NoData row that carries the header's unsupported-shift detail message.
            If Not item.IsShiftSelectionSupported Then
                Dim infoRow = New ProductivenessDetailExportDataRow()
                infoRow.SlaveName = item.SlaveName
                infoRow.NoData = True
                infoRow.Annotation = item.HeaderInfo.ShiftSelectionUnsupportedDetailMessage
                list.Add(infoRow)
            Else
                If item.TierInfoList.Any() Then
                    For Each tier In item.TierInfoList
                        Dim raw = New ProductivenessDetailExportDataRow()
                        raw.SlaveName = item.SlaveName
                        raw.Description = tier.Name
                        raw.DurationInSeconds = Convert.ToDouble(tier.ActiveTime)
                        raw.DurationPercentage = Convert.ToDouble(tier.ActiveTimePercentage)
                        list.Add(raw)
                    Next
                Else
                    Dim raw = New ProductivenessDetailExportDataRow()
                    raw.SlaveName = item.SlaveName
                    raw.NoData = True
                    raw.Annotation = item.HeaderInfo.NoSlaveStateDataDetailMessage
                    list.Add(raw)
                    ' Also skips the performance rows, so a machine without any tier data yields
                    ' exactly one row.
                    Continue For
                End If

                ' Only performance machines get the three extra rows. Each one fills a different
                ' value column (TimePerSignal twice, then Productivity) and leaves the others
                ' empty.
                If item.DeviceType = DeviceTypeEnum.PerformanceSlave Then
                    Dim timePerSignalRaw = New ProductivenessDetailExportDataRow()
                    timePerSignalRaw.SlaveName = item.SlaveName
                    timePerSignalRaw.Description = item.TargetTimePerPiecesLegendText
                    timePerSignalRaw.TimePerSignal = Convert.ToDouble(item.TargetTimePerPiecesValue)
                    list.Add(timePerSignalRaw)
                    timePerSignalRaw = New ProductivenessDetailExportDataRow()
                    timePerSignalRaw.SlaveName = item.SlaveName
                    timePerSignalRaw.Description = item.RealTimePerPiecesLegendText
                    timePerSignalRaw.TimePerSignal = Convert.ToDouble(item.RealTimePerPiecesValue)
                    list.Add(timePerSignalRaw)
                    timePerSignalRaw = New ProductivenessDetailExportDataRow()
                    timePerSignalRaw.SlaveName = item.SlaveName
                    timePerSignalRaw.Description = WIN.Translate._T("Produktivität (%)")
                    ' Dividing by 100 turns a productivity of 85 into 0.85 for the
                    ' percent-formatted column.
                    timePerSignalRaw.Productivity = Convert.ToDouble(item.Productivity / 100)
                    list.Add(timePerSignalRaw)
                End If
            End If
        Next
        ' The cast succeeds because list is created as a List(Of IReportDataRow) and is only
        ' declared through the interface.
        Return CType(list, List(Of IReportDataRow))
    End Function

End Class

#Region " Total "
Public Class ProductivenessTotalExportDataRaw
    Implements IReportDataRow

    Public Sub New()
        IsDataRow = True
        NoData = False
    End Sub

    Public Property IsDataRow As Boolean Implements IReportDataRow.IsDataRow

    <XlsxExportColumnAttribute("Maschine", XlsxExportCellType.Text)>
    Public Property SlaveName As String

    <XlsxExportColumnAttribute("Produktiv (Sek.)", XlsxExportCellType.Number, XlsxExportCellFormat.Seconds)>
    Public Property TotalProductiveTimeInSeconds As Double?

    <XlsxExportColumnAttribute("Nicht produktiv (Sek.)", XlsxExportCellType.Number, XlsxExportCellFormat.Seconds)>
    Public Property TotalUnproductiveTimeInSeconds As Double?

    <XlsxExportColumnAttribute("Nicht definiert (Sek.)", XlsxExportCellType.Number, XlsxExportCellFormat.Seconds)>
    Public Property TotalUndefinedTimeInSeconds As Double?

    <XlsxExportColumnAttribute("Produktiv (%)", XlsxExportCellType.Number, XlsxExportCellFormat.NumberPercent)>
    Public Property TotalProductiveTimePercentage As Double?

    <XlsxExportColumnAttribute("Nicht produktiv (%)", XlsxExportCellType.Number, XlsxExportCellFormat.NumberPercent)>
    Public Property TotalUnproductiveTimePercentage As Double?

    <XlsxExportColumnAttribute("Nicht definiert (%)", XlsxExportCellType.Number, XlsxExportCellFormat.NumberPercent)>
    Public Property TotalUndefinedTimePercentage As Double?

    <XlsxExportColumnAttribute("Gesamtzeit (Sek.)", XlsxExportCellType.Number, XlsxExportCellFormat.Seconds)>
    Public Property TotalTimeInSeconds As Integer?

    <XlsxExportColumnAttribute("Keine Daten", XlsxExportCellType.Bool)>
    Public Property NoData As Boolean

    <XlsxExportColumnAttribute("Anmerkung", XlsxExportCellType.Text)>
    Public Property Annotation As String

End Class

Partial Friend NotInheritable Class ProductivenessExportToolBox
    ''' <summary>
    ''' Builds one total export row per data item. As in the detail conversion, every element must
    ''' be a ProductivenessDetailDataRow, or the loop's cast fails.
    ''' </summary>
    Public Shared Function ConvertTotalReportDataSource(originalData As IList(Of IReportDataRow)) As List(Of IReportDataRow)
        Dim list As IList(Of IReportDataRow) = New System.Collections.Generic.List(Of IReportDataRow)
        ' Holds the row flagged IsTotalProductivity so it can be appended after all machine rows.
        ' If several items carry the flag, each assignment replaces the previous one and only the
        ' last is kept.
        Dim totalRaw As ProductivenessTotalExportDataRaw = Nothing

        For Each item As ProductivenessDetailDataRow In originalData
            If Not item.IsDataRow Then
                Continue For
            End If

            Dim raw = New ProductivenessTotalExportDataRaw
            raw.SlaveName = item.SlaveName

            ' A missing productivity configuration, missing shift-selection support, or both,
            ' yields a NoData row. The three checks below cover every combination this condition
            ' lets through, so msg always ends up with one header message, or with both joined by
            ' a line break when both apply.
            If Not item.ProductivityConfigured OrElse Not item.IsShiftSelectionSupported Then
                Dim msg As String = ""
                If Not item.IsShiftSelectionSupported AndAlso Not item.ProductivityConfigured Then
                    msg = item.HeaderInfo.ShiftSelectionUnsupportedTotalMessage & vbCrLf & item.HeaderInfo.NoProductiveStatesConfiguredMessage
                End If
                If Not item.IsShiftSelectionSupported AndAlso item.ProductivityConfigured Then
                    msg = item.HeaderInfo.ShiftSelectionUnsupportedTotalMessage
                End If
                If item.IsShiftSelectionSupported AndAlso Not item.ProductivityConfigured Then
                    msg = item.HeaderInfo.NoProductiveStatesConfiguredMessage
                End If
                raw.Annotation = msg
                raw.NoData = True
                list.Add(raw)
            Else
                raw.TotalProductiveTimeInSeconds = item.TotalProductiveTime
                raw.TotalProductiveTimePercentage = item.TotalProductivePercentage
                raw.TotalUndefinedTimeInSeconds = item.TotalUndefinedTime
                raw.TotalUndefinedTimePercentage = item.TotalUndefinedPercentage
                raw.TotalUnproductiveTimeInSeconds = item.TotalUnproductiveTime
                raw.TotalUnproductiveTimePercentage = item.TotalUnproductivePercentage
                ' The total time is the sum of the three time parts converted with CInt, for
                ' example 3600 + 1200 + 300 = 5100 seconds.
                raw.TotalTimeInSeconds = CInt(item.TotalProductiveTime + item.TotalUndefinedTime + item.TotalUnproductiveTime)

                If item.IsTotalProductivity Then : totalRaw = raw : Else : list.Add(raw) : End If
            End If
        Next

        ' Totalzeile nach unten
        If totalRaw IsNot Nothing Then : list.Add(totalRaw) : End If
        Return CType(list, List(Of IReportDataRow))
    End Function

End Class
#End Region
End Namespace
