' Builds a report of the comments (state markers) recorded for chosen machines that overlap a time
' window, for on-screen display and for CSV and XLSX export. GetDataSource casts its argument and
' hands it to GetCurrentData. GetCurrentData queries the database, turns each record into a row
' through FromDataRow (which clips it to the window), adds a placeholder row when nothing matched,
' spreads any clipping flag to every row, and sorts the result. ExportCSV writes the same rows
' line by line and leaves out the placeholder. SlaveRuntimeNotesDataRow holds one row, and
' XlsxExportColumn attributes mark the properties that become export columns.
Namespace Reporting

    Public Class SlaveRuntimeNotesReportProvider
        Inherits ReportProvider(Of SlaveRuntimeNotesReport)
        Implements ISlaveRuntimeReport
        Implements IReportSelectionUI
        Implements Export.ICustomCSVExport
        Implements Export.ICustomXlsxExport

        ''' <summary>
        ''' XLSX export receives the row class, whose properties marked with XlsxExportColumn
        ''' describe the columns.
        ''' </summary>
        Public Function GetRowType() As Type Implements Export.ICustomXlsxExport.GetRowType
            Return GetType(SlaveRuntimeNotesDataRow)
        End Function

        Public Overrides ReadOnly Property ReportDisplayName As String
            Get
                Dim translated As String = Translate._T("Laufzeit - Kommentare")
                Return Translate._NT("Laufzeit - Kommentare")
            End Get
        End Property

        Public ReadOnly Property DisplayOrder As Integer Implements IReportSelectionUI.DisplayOrder
            Get
                Return 20
            End Get
        End Property

        Public ReadOnly Property Title As String Implements IReportSelectionUI.Title
            Get
                Return Translate._T("Tabellarische Darstellung der Kommentare")
            End Get
        End Property

        Public ReadOnly Property Description As String Implements IReportSelectionUI.Description
            Get
                Return Translate._T("Darstellung der einzelnen Kommentare")
            End Get
        End Property

        Public ReadOnly Property Image As Image Implements IReportSelectionUI.Image
            Get
                Return UIImageCache.Instance.ReportCommentImage32x32
            End Get
        End Property

        ' Return some sample data to use in the designer
        Public Overrides Function GetDesignerDataSource(clientSetting As GARNELIA.WIN.DTO.ClientSetting) As Object
            ' Both sample rows share a two-minute view ending now: row1 covers its first 60
            ' seconds and row2 its last 60, so each duration is 60 seconds.
            Dim result = New List(Of SlaveRuntimeNotesDataRow)
            Dim row1 As New SlaveRuntimeNotesDataRow() With {
                .SlaveId = 1,
                .SlaveName = Translate._T("%performanceslave% %1", 1),
                .ViewStartDate = DateAndTime.Now.AddSeconds(-120),
                .ViewEndDate = DateAndTime.Now,
                .StartDate = DateAndTime.Now.AddSeconds(-120),
                .EndDate = DateAndTime.Now.AddSeconds(-60),
                .FaultConditionDuration = TimeSpan.FromSeconds(60),
                .FaultCondition = Translate._T("Störgrund 1"),
                .Text = Translate._T("Kommentar 1"),
                .Color = Color.Orange
            }
            Dim row2 As New SlaveRuntimeNotesDataRow() With {
                .SlaveId = 2,
                .SlaveName = Translate._T("%performanceslave% %1", 2),
                .ViewStartDate = DateAndTime.Now.AddSeconds(-120),
                .ViewEndDate = DateAndTime.Now,
                .StartDate = DateAndTime.Now.AddSeconds(-60),
                .EndDate = DateAndTime.Now,
                .FaultConditionDuration = TimeSpan.FromSeconds(60),
                .FaultCondition = Translate._T("Störgrund 2"),
                .Text = Translate._T("Kommentar 2"),
                .Color = Color.Red
            }
            result.Add(row1)
            result.Add(row2)
            Return result
        End Function

        Public Overrides Function GetDataSource(app As GARNELIA.WIN.DB.Application, dataSourceArgument As Object, progressInfo As IProgress) As Object
            ' The argument must be a SlaveRuntimeDataSourceArgument; the implicit conversion
            ' throws an InvalidCastException at run time for any other type.
            Dim options As SlaveRuntimeDataSourceArgument = dataSourceArgument
            Return GetCurrentData(app, options, progressInfo)
        End Function

        Public Function GetCurrentData(app As GARNELIA.WIN.DB.Application, options As SlaveRuntimeDataSourceArgument, progressInfo As IProgress) As Object Implements ISlaveRuntimeReport.GetCurrentData
            Dim result As New List(Of SlaveRuntimeNotesDataRow)
            ' The IDs become the text of the SQL IN list, for example IDs 3 and 7 give "3, 7".
            Dim strSlaves As String = String.Join(Translate._C(", "), options.SlaveIds)

            Progress.Report(progressInfo, 0, 0, Nothing, Translate._T("Daten abfragen..."))
            ' The overlap test keeps any marker that ends after the window start and begins before
            ' the window end, so markers only partly inside are included and clipped later. The
            ' two ? placeholders take the formatted start and end dates in that order. The LEFT
            ' JOIN keeps markers with no template, whose faultContition column is then null.
            Dim dt As DataTable = app.DB.GetDataTable(Translate._C("SELECT [slaveStateMarker].[id], [slaveDevice].[id] AS [slaveId], [slaveDevice].[name] AS [slaveName], [slaveStateMarker].[datStart], [slaveStateMarker].[datEnd], [markerTemplate].[name] AS [faultContition], [slaveStateMarker].[text], [slaveStateMarker].[color] FROM [slaveDevice] INNER JOIN [slaveStateMarker] ON [slaveDevice].[id]=[slaveStateMarker].[slaveId] LEFT JOIN [markerTemplate] ON [slaveStateMarker].[markerTemplateId]=[markerTemplate].[id] WHERE [slaveDevice].[id] IN (") & strSlaves & Translate._C(") AND [slaveStateMarker].[datEnd]>? AND [slaveStateMarker].[datStart]<?"), WIN.Data.ToolBox.SqlFormatDateTime(options.StartDate), WIN.Data.ToolBox.SqlFormatDateTime(options.EndDate))
            For Each dr As DataRow In dt.Rows
                ' Progress is reported only every 100 records: at counts 0, 100 and 200 the
                ' message shows record 1, 101 and 201.
                If (result.Count Mod 100 = 0) Then
                    Progress.Report(progressInfo, 0, 0, Nothing, Translate._T("Verarbeite Datensatz %1", result.Count + 1))
                End If

                result.Add(FromDataRow(dr, options))
            Next dr
            ' With no matches, one row marked as not a data row is returned in place of an empty
            ' list. It carries the selection and view window, and ExportCSV skips it.
            If result.Count = 0 Then
                Dim row As New SlaveRuntimeNotesDataRow()
                row.Selection = options.Selection
                row.ViewStartDate = options.StartDate
                row.ViewEndDate = options.EndDate
                row.IsDataRow = False
                result.Add(row)
            End If
            ' If even one row was clipped at either end, every row gets AnyClipping, so all rows
            ' carry the same value. The placeholder is never clipped, so an empty result leaves it
            ' False.
            If result.Where(Function(qItem) qItem.ClipStartDate Or qItem.ClipEndDate).FirstOrDefault IsNot Nothing Then
                For Each row As SlaveRuntimeNotesDataRow In result
                    row.AnyClipping = True
                Next row
            End If
            ' Rows are ordered by start time, and rows starting at the same moment are ordered by
            ' machine name.
            Return result.OrderBy(Function(qItem) qItem.StartDate).ThenBy(Function(qItem) qItem.SlaveName).ToList
        End Function

        ''' <summary>
        ''' Turns one query record into a row, cutting its times to the requested window. Example:
        ''' window 08:00 to 10:00 and a marker from 07:30 to 08:45 gives a start of 08:00,
        ''' ClipStartDate True, and a duration of 45 minutes.
        ''' </summary>
        Private Function FromDataRow(dr As DataRow, options As SlaveRuntimeDataSourceArgument) As SlaveRuntimeNotesDataRow
            Dim result As New SlaveRuntimeNotesDataRow()
            result.Selection = options.Selection
            result.ViewStartDate = options.StartDate
            result.ViewEndDate = options.EndDate
            result.Id = CInt(dr.Item(Translate._C("id")))
            result.SlaveId = CInt(dr.Item(Translate._C("slaveId")))
            result.SlaveName = CStr(dr.Item(Translate._C("slaveName")))
            result.StartDate = CDate(dr.Item(Translate._C("datStart")))
            If result.StartDate < options.StartDate Then
                result.StartDate = options.StartDate
                result.ClipStartDate = True
            End If
            result.EndDate = CDate(dr.Item(Translate._C("datEnd")))
            If result.EndDate > options.EndDate Then
                result.EndDate = options.EndDate
                result.ClipEndDate = True
            End If
            ' The duration is taken after clipping, so it counts only the part inside the window,
            ' never the full marker length.
            result.FaultConditionDuration = result.EndDate.Subtract(result.StartDate)
            result.FaultCondition = UtilOld.NTS(dr.Item(Translate._C("faultContition")))
            result.Text = UtilOld.NTS(dr.Item(Translate._C("text")))
            ' The stored color text is passed through NTS and then parsed into a Color.
            result.Color = GARNELIA.WIN.Util.ColorFromString(UtilOld.NTS(dr.Item(Translate._C("color"))))
            Return result
        End Function

        ''' <summary>
        ''' Returns False without writing rows when CreateCSVFile gives back no stream. The header
        ''' order must match the value order in ExportItem.
        ''' </summary>
        Public Function ExportCSV(filename As String, data As Object, options As Export.CSVExportOptions) As Boolean Implements Export.ICustomCSVExport.ExportCSV
            Dim items As List(Of SlaveRuntimeNotesDataRow) = data
            Dim stream As IO.StreamWriter = Export.CSVExport.CreateCSVFile(filename, New String() {Translate._T("Interne ID"), Translate._T("Maschine"), Translate._T("Start"), Translate._T("Ende"), Translate._T("Dauer (Sek.)"), Translate._T("Störgrund"), Translate._T("Kommentar")}, options)
            If stream Is Nothing Then
                Return False
            End If
            For Each item As SlaveRuntimeNotesDataRow In items
                If Not item.IsDataRow Then
                    ' Dont include this pseudo row, it is only used to display "no data"
                    Continue For
                End If
                ExportItem(stream, item, options)
            Next item
            stream.Close()
            Return True
        End Function

        Private Sub ExportItem(stream As IO.StreamWriter, item As SlaveRuntimeNotesDataRow, options As Export.CSVExportOptions)
            Dim line As New List(Of String)
            line.Add(CStr(item.Id))
            line.Add(item.SlaveName)
            ' CStr formats the dates with the current culture, so the CSV date format follows the
            ' machine's regional settings.
            line.Add(CStr(item.StartDate))
            line.Add(CStr(item.EndDate))
            ' FromDataRow always sets a duration for data rows. The placeholder, whose duration
            ' stays Nothing, is filtered out before this method runs.
            line.Add(CStr(item.FaultConditionDurationSeconds.Value))
            line.Add(item.FaultCondition)
            line.Add(item.Text)
            stream.WriteLine(Export.CSVExport.GetLine(line, options))
        End Sub

    End Class

    ''' <summary>
    ''' One row per marker, or the single "no data" placeholder. Properties without
    ''' XlsxExportColumn, such as SlaveId, the view dates, Color and the clipping flags, are not
    ''' XLSX columns.
    ''' </summary>
    Public Class SlaveRuntimeNotesDataRow
        Implements IReportDataRow

        <XlsxExportColumn("Interne ID", XlsxExportCellType.Number)>
        Public Property Id As Integer
        Public Property SlaveId As Integer
        <XlsxExportColumn("Maschine", XlsxExportCellType.Text)>
        Public Property SlaveName As String
        <XlsxExportColumn("Auswahl", XlsxExportCellType.Text)>
        Public Property Selection As String
        ''' <summary>
        ''' The requested window is copied onto every row, placeholder included.
        ''' </summary>
        Public Property ViewStartDate As Date
        Public Property ViewEndDate As Date
        ''' <summary>
        ''' Defaults to True, and only GetCurrentData's placeholder sets it to False.
        ''' </summary>
        Public Property IsDataRow As Boolean = True Implements IReportDataRow.IsDataRow
        <XlsxExportColumn("Start", XlsxExportCellType.DateTime)>
        Public Property StartDate As Date
        <XlsxExportColumn("Ende", XlsxExportCellType.DateTime)>
        Public Property EndDate As Date
        ''' <summary>
        ''' Set for every data row and designer sample, but left Nothing on the placeholder row.
        ''' </summary>
        Public Property FaultConditionDuration As TimeSpan?
        <XlsxExportColumn("Dauer (Sek.)", XlsxExportCellType.Number, XlsxExportCellFormat.Seconds)>
        Public ReadOnly Property FaultConditionDurationSeconds As Long?
            Get
                Return GARNELIA.WIN.Util.TimeSpanToExcelExportValueSec(FaultConditionDuration)
            End Get
        End Property

        Public ReadOnly Property FaultConditionDurationString As String
            Get
                Return GARNELIA.WIN.Util.FormatTimeSpanForDisplay(FaultConditionDuration)
            End Get
        End Property

        <XlsxExportColumn("Störgrund", XlsxExportCellType.Text)>
        Public Property FaultCondition As String
        <XlsxExportColumn("Kommentar", XlsxExportCellType.Text)>
        Public Property Text As String
        Public Property Color As Color
        ''' <summary>
        ''' FromDataRow sets these when the marker's start or end was moved to the window edge.
        ''' </summary>
        Public Property ClipStartDate As Boolean = False
        Public Property ClipEndDate As Boolean = False
        ''' <summary>
        ''' GetCurrentData sets this on all rows as soon as any row has either clip flag set.
        ''' </summary>
        Public Property AnyClipping As Boolean = False

    End Class

End Namespace
