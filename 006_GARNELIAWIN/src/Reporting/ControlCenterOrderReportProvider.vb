' Builds the "current orders" control-center report by fetching one view's machine states from the
' service and turning each performance machine that has a running order into a
' ControlCenterOrderDataRow filled from that order's statistics. GetDataSource unpacks the view id
' and hands it to GetCurrentData, which calls FromDataRow for each machine and then adds one
' non-data row that carries the view name. GetDesignerDataSource supplies fixed sample rows of the
' same type, and GetRowType reports that type to the custom Xlsx export.
' ControlCenterStatesDataRow is a separate row shape that holds four tiers of machine state.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Linq
Imports GARNELIA.WIN.Client
Imports GARNELIA.WIN.DB
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.Reporting.Export

Namespace Reporting
#Region "DataRow"
    ''' <summary>
    ''' Row for a state report: each of the four tiers has a name and color plus a blink name and
    ''' color, and a SlaveTierState. Only the view, machine and tier display texts carry Xlsx export
    ''' columns.
    ''' </summary>
    Public Class ControlCenterStatesDataRow
        Implements IReportDataRow

        ''' <summary>
        ''' Every row starts as a data row; callers clear IsDataRow themselves for a summary row.
        ''' </summary>
        Public Sub New()
            IsDataRow = True
        End Sub

        Public Property IsDataRow As Boolean Implements IReportDataRow.IsDataRow
        <XlsxExportColumn("Ansicht", XlsxExportCellType.Text)>
        Public Property ViewName As String
        <XlsxExportColumn("Maschine", XlsxExportCellType.Text)>
        Public Property SlaveName As String
        Public Property StateName1 As String
        Public Property StateName2 As String
        Public Property StateName3 As String
        Public Property StateName4 As String
        Public Property StateColor1 As Color
        Public Property StateColor2 As Color
        Public Property StateColor3 As Color
        Public Property StateColor4 As Color
        Public Property StateName1Blink As String
        Public Property StateName2Blink As String
        Public Property StateName3Blink As String
        Public Property StateName4Blink As String
        Public Property StateColor1Blink As Color
        Public Property StateColor2Blink As Color
        Public Property StateColor3Blink As Color
        Public Property StateColor4Blink As Color
        <XlsxExportColumn("Zustand Stufe 1", XlsxExportCellType.Text)>
        Public Property Tier1StateDisplayText As String
        <XlsxExportColumn("Zustand Stufe 2", XlsxExportCellType.Text)>
        Public Property Tier2StateDisplayText As String
        <XlsxExportColumn("Zustand Stufe 3", XlsxExportCellType.Text)>
        Public Property Tier3StateDisplayText As String
        <XlsxExportColumn("Zustand Stufe 4", XlsxExportCellType.Text)>
        Public Property Tier4StateDisplayText As String
        Public Property StateError As Boolean
        Public Property State1 As SlaveTierState
        Public Property State2 As SlaveTierState
        Public Property State3 As SlaveTierState
        Public Property State4 As SlaveTierState
    End Class
#End Region

    Public Class ControlCenterOrderReportProvider
        Inherits ReportProvider(Of ControlCenterOrderReport)
        Implements IControlCenterReport, IReportSelectionUI, ICustomXlsxExport

#Region "Properties"
        Public Overrides ReadOnly Property ReportDisplayName As String
            Get
                Dim translated As String = _T("Leitstand - Aktuelle Aufträge")
                Return _NT("Leitstand - Aktuelle Aufträge")
            End Get
        End Property

        Public ReadOnly Property DisplayOrder As Integer Implements IReportSelectionUI.DisplayOrder
            Get
                Return 20
            End Get
        End Property

        Public ReadOnly Property Title As String Implements IReportSelectionUI.Title
            Get
                Return _T("Tabellarische Darstellung der laufenden Aufträge")
            End Get
        End Property

        Public ReadOnly Property Description As String Implements IReportSelectionUI.Description
            Get
                Return _T("Übersicht mit den aktuellen Stückzahlen")
            End Get
        End Property

        Public ReadOnly Property Image As Image Implements IReportSelectionUI.Image
            Get
                Return UIImageCache.Instance.ReportControlCenterOrder32x32
            End Get
        End Property
#End Region

#Region "Data source"
        Public Overrides Function GetDataSource(ByVal app As DB.Application, ByVal dataSourceArgument As Object, ByVal progressInfo As IProgress) As Object
            ' CType throws if the argument is another type, so callers must pass a
            ' ControlCenterDataSourceArgument.
            Dim args As ControlCenterDataSourceArgument = CType(dataSourceArgument, ControlCenterDataSourceArgument)
            Return GetCurrentData(app, args.ViewId, progressInfo)
        End Function
#End Region

#Region "Get current data"
        Public Function GetCurrentData(app As DB.Application, view As Integer, ByVal progressInfo As IProgress) As Object
            Dim result As New List(Of ControlCenterOrderDataRow)

            Progress.Report(progressInfo, 0, 0, Nothing, _T("Daten abfragen"))
            ' Service errors go to a handler that does not show dialogs. When the call yields
            ' Nothing, only the fallback summary row is returned.
            Dim silentExceptionHandler = New SilentServiceExceptionHandler(_T("Serverdienst"))
            Dim client = New WinServiceClient(Configuration.Language, silentExceptionHandler)
            Dim viewInfo = client.GetControlCenterViewInfo(view)
            ' The client is closed before the rows are built; FromDataRow queries order statistics
            ' through app.Service, not this client.
            client.Close()

            ' Counts processed performance machines for progress text, including machines skipped
            ' for having no order.
            Dim row As Integer = 0
            If viewInfo IsNot Nothing Then
                ' Only PerformanceSlave devices are listed; other device types in the view never
                ' become rows.
                For Each slaveInfo In viewInfo.SlaveStates.Where(Function(qItem) qItem.Config.DeviceType = DeviceTypeEnum.PerformanceSlave)
                    Progress.Report(progressInfo, 0, 0, Nothing, _T("Verarbeite Datensatz %1", CStr(row + 1)))

                    Dim dataRow = FromDataRow(app, viewInfo.ViewInfo.NameWithoutHotkey, slaveInfo)
                    ' Machines without an order are built but dropped, so the report lists only
                    ' running orders.
                    If dataRow.HaveOrder Then result.Add(dataRow)
                    row += 1
                Next
            End If

            ' One non-data row is always appended. It carries the view name, or a generic label
            ' when no view info came back.
            If viewInfo IsNot Nothing Then
                Dim dataRow As New ControlCenterOrderDataRow()
                dataRow.ViewName = viewInfo.ViewInfo.NameWithoutHotkey
                dataRow.IsDataRow = False
                result.Add(dataRow)
            Else
                Dim dataRow As New ControlCenterOrderDataRow()
                dataRow.ViewName = _T("aktuelle Ansicht")
                dataRow.IsDataRow = False
                result.Add(dataRow)
            End If

            ' The summary row has no SlaveName, and the default string ordering puts Nothing
            ' first, so that row sorts ahead of the machine rows.
            Return result.OrderBy(Function(qItem) qItem.SlaveName).ToList()
        End Function

        Private Function FromDataRow(app As DB.Application, ByVal viewName As String, ByVal row As SlaveStateInfo) As ControlCenterOrderDataRow
            Dim dataRow As New ControlCenterOrderDataRow()
            dataRow.ViewName = viewName
            dataRow.SlaveName = row.Config.Name

            ' Without an order the row takes the raw counter values and HaveOrder stays False, so
            ' GetCurrentData discards it.
            If row.OrderInfo Is Nothing Then
                dataRow.HaveOrder = False
                dataRow.AmountDecimals = row.CounterInfo.CounterDecimals
                dataRow.CurrentAmount = row.CounterInfo.CounterValue
                Return dataRow
            End If

            ' One service call per machine that has an order; OrderInfo.Id is read with .Value, so
            ' it must be set whenever OrderInfo exists.
            Dim order = app.Service.GetOrderStatistic(row.OrderInfo.Id.Value)
            dataRow.HaveOrder = True
            dataRow.Number = order.Number
            dataRow.Reference = order.Reference
            dataRow.Description = order.Description
            dataRow.AmountDecimals = order.AmountDecimals
            dataRow.CurrentAmount = order.RealCurrentAmount
            dataRow.TotalAmount = order.TargetTotalAmount
            dataRow.TargetAmount = order.TargetCurrentAmount
            dataRow.TargetTimePerSignal = order.TargetTimePerSignal
            dataRow.RealTimePerSignal = order.RealCurrentTimePerSignal
            ' Remaining amount is clamped at zero on overproduction, e.g. target 1000 and real
            ' 1200 give -200, stored as 0.
            dataRow.RemainingAmount = order.TargetTotalAmount - order.RealCurrentAmount
            If dataRow.RemainingAmount < 0 Then dataRow.RemainingAmount = 0

            ' A zero total counts as fully done (100) rather than dividing by zero. Otherwise 500
            ' of 1000 gives 50. Fulfillment is not capped, so overproduction can go above 100.
            If dataRow.TotalAmount = 0 Then
                dataRow.Fulfillment = 100
            Else
                dataRow.Fulfillment = (dataRow.CurrentAmount / dataRow.TotalAmount) * 100
            End If

            ' Both values must be present for a remaining time to be shown, even though only the
            ' gross remaining runtime is used. If either is missing, the time is zero.
            If Not order.RealGrossRemainingRuntime.HasValue _
            Or Not order.RealCurrentProductionTime.HasValue Then
                dataRow.RemainingTime = TimeSpan.Zero
            Else
                dataRow.RemainingTime = order.RealGrossRemainingRuntime.Value
                ' A negative runtime (the order is past its estimate) is shown as zero.
                If dataRow.RemainingTime < TimeSpan.Zero Then dataRow.RemainingTime = TimeSpan.Zero
            End If

            Return dataRow
        End Function
#End Region

#Region "Get designer data"
        ''' <summary>
        ''' Fixed sample rows for the report designer, with no service access. The first row shows
        ''' large amounts with no decimals. The second shows two decimals and a target above the
        ''' total.
        ''' </summary>
        Public Overrides Function GetDesignerDataSource(clientSetting As ClientSetting) As Object
            Dim list As New List(Of ControlCenterOrderDataRow)

            Dim row As New ControlCenterOrderDataRow()
            row.ViewName = _T("Hauptansicht")
            row.SlaveName = _T("%slave% 1")
            row.HaveOrder = True
            row.Reference = _T("AU-300482")
            row.Description = _T("Auftrag 300482")
            row.Number = 300482
            row.Fulfillment = 50
            row.CurrentAmount = 50000
            row.TotalAmount = 100000
            row.TargetAmount = 90000
            row.RemainingAmount = 50000
            row.RemainingTime = TimeSpan.FromHours(25000)
            row.AmountDecimals = 0
            row.RealTimePerSignal = 2
            row.TargetTimePerSignal = 2

            Dim row2 As New ControlCenterOrderDataRow()
            row2.ViewName = _T("Hauptansicht")
            row2.SlaveName = _T("%slave% 2")
            row2.HaveOrder = True
            row2.Reference = _T("AU-300483")
            row2.Description = _T("Auftrag 300483")
            row2.Number = 300483
            row2.Fulfillment = 50
            row2.CurrentAmount = 500
            row2.TotalAmount = 1000
            row2.TargetAmount = 1500
            row2.RemainingAmount = 500
            row2.RemainingTime = TimeSpan.FromHours(250)
            row2.AmountDecimals = 2
            row2.RealTimePerSignal = 2
            row2.TargetTimePerSignal = 2

            list.Add(row)
            list.Add(row2)

            Return list
        End Function
#End Region

#Region "Xlsx export"
        ''' <summary>
        ''' Returns the row type that both data sources put in their lists, so the export reads
        ''' columns from ControlCenterOrderDataRow.
        ''' </summary>
        Public Function GetRowType() As Type Implements ICustomXlsxExport.GetRowType
            Return GetType(ControlCenterOrderDataRow)
        End Function
#End Region

    End Class
End Namespace
