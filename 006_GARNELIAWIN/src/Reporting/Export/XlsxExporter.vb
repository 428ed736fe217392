' Writes report rows to a single-sheet xlsx file with ClosedXML. There is one header row and then
' one row per item. Columns come from the row type's properties that carry
' XlsxExportColumnAttribute. For each cell the attribute sets the data type before the value is
' written, then the number format. Date cells are styled last, from the export options.
Imports System
Imports System.Collections.Generic
Imports System.Diagnostics.CodeAnalysis
Imports System.Globalization
Imports System.Linq
Imports ClosedXML.Excel
Imports System.Reflection

Namespace Reporting.Export

  ''' <summary>
  ''' Provides a xlsx (OpenXml) exporter.
  ''' </summary>
  Public Class XlsxExporter

    ''' <summary>
    ''' Exports the data to Xlsx (OpenXml)
    ''' </summary>
    ''' <param name="fileName">The filename of the file to write.</param>
    ''' <param name="data">The data to write or its converter.</param>
    ''' <param name="reportDefinition">The report definition which provides the row type declaring the mappings.</param>
    ''' <param name="exportOptions">The <see cref="RawDataExportOptions"/>.</param>
    ''' <exception cref="ArgumentNullException">data or fileName is null</exception>
    Public Sub ExportXlsx(fileName As String, data As IList(Of IReportDataRow), reportDefinition As ICustomXlsxExport, exportOptions As RawDataExportOptions)
      If (String.IsNullOrWhiteSpace(fileName)) Then Throw New ArgumentNullException(NameOf(fileName))
      If (data Is Nothing) Then Throw New ArgumentNullException(NameOf(data))
      If (reportDefinition Is Nothing) Then Throw New ArgumentNullException(NameOf(reportDefinition))
      If (exportOptions Is Nothing) Then Throw New ArgumentNullException(NameOf(exportOptions))

      Dim rowDataType As Type
      Dim extraRawData As IList(Of IReportDataRow)
      ' A definition that also implements ICustomXlsxExportConverter supplies both a different row
      ' type and converted rows. Otherwise the data is copied as is and matched against
      ' GetRowType.
      Dim customXlsxExportConverter As ICustomXlsxExportConverter = TryCast(reportDefinition, ICustomXlsxExportConverter)
      If (customXlsxExportConverter IsNot Nothing) Then
        rowDataType = customXlsxExportConverter.GetConvertedRowType
        extraRawData = customXlsxExportConverter.ConvertDataSource(data)
      Else
        rowDataType = reportDefinition.GetRowType
        extraRawData = New List(Of IReportDataRow)(data)
      End If

      ' The workbook is disposed right after SaveAs. If saving throws, no sheet state is kept.
      Using workbook = New XLWorkbook(XLEventTracking.Disabled)
        Dim worksheet = workbook.Worksheets.Add(_T("Daten"))

        AddDataToSheet(worksheet, extraRawData, rowDataType, exportOptions)

        ' Column widths are fitted only after all cells hold their values and formats.
        worksheet.Columns().AdjustToContents()

        workbook.SaveAs(fileName)
      End Using
    End Sub

    Private Sub AddDataToSheet(worksheet As IXLWorksheet, data As IList(Of IReportDataRow), rowDataType As Type, options As RawDataExportOptions)
      Dim mappedProperties As List(Of PropertyInfo) = Reflection.GetPropertiesWithAttribute(Of XlsxExportColumnAttribute)(rowDataType)
      ' Without mapped properties the sheet stays empty, but the workbook is still saved.
      If Not mappedProperties.Any Then Exit Sub

      ' Create header row
      Dim mappedPropertyCount As Integer = mappedProperties.Count
      ' Columns are 1-based and follow the order of the mapped property list. The caption is the
      ' attribute's name passed through Translate.TranslateString, or else the raw property name.
      For x = 1 To mappedPropertyCount
        Dim headerText As String = ""
        If options.LocalizedColumnCaptions Then
          headerText = mappedProperties(x - 1).GetCustomAttribute(Of XlsxExportColumnAttribute).Name
          headerText = Translate.TranslateString(headerText)
        Else
          headerText = mappedProperties(x - 1).Name
        End If

        Dim headerCell = worksheet.Cell(1, x)
        headerCell.SetValue(headerText)
        headerCell.Style.Font.Bold = True
      Next

      ' Fill data
      Dim dataCount As Integer = data.Count
      ' Item x lands on sheet row x + 1; for example, data(0) is written to row 2, below the
      ' header.
      For x = 1 To dataCount
        Dim mappedPropertyCount2 As Integer = mappedProperties.Count
        For y = 1 To mappedPropertyCount2
          Const HEADER_ROW_OFFSET As Integer = 1
          Dim dataCell = worksheet.Cell(x + HEADER_ROW_OFFSET, y)

          ' The declared cell type is set first and the value second. The format comes last,
          ' because the date styling checks cell.DataType.
          SetCellData(dataCell, mappedProperties(y - 1))
          SetCellData(dataCell, mappedProperties(y - 1).GetValue(data(x - 1)))

          SetCellFormat(dataCell, mappedProperties(y - 1), options)
        Next
      Next
    End Sub

    Private Sub SetCellData(cell As IXLCell, data As Object)
      ' For example, an enum member whose underlying value is 3 is written as the number 3.
      ' Convert.ToInt32 throws OverflowException for values outside the Int32 range.
      If TypeOf (data) Is [Enum] Then
        ' Export enums as integer values
        data = Convert.ToInt32(data, CultureInfo.InvariantCulture)

      End If

      cell.SetValue(data)
    End Sub

    Private Sub SetCellData(cell As IXLCell, propertyInfo As PropertyInfo)
      Dim columnAttribute As XlsxExportColumnAttribute = propertyInfo.GetCustomAttribute(Of XlsxExportColumnAttribute)
      ' Only the five declared cell types map; any other numeric enum value throws.
      Select Case columnAttribute.CellType
        Case XlsxExportCellType.Bool
          cell.DataType = XLDataType.Boolean
        Case XlsxExportCellType.DateTime
          cell.DataType = XLDataType.DateTime
        Case XlsxExportCellType.Number
          cell.DataType = XLDataType.Number
        Case XlsxExportCellType.Text
          cell.DataType = XLDataType.Text
        Case XlsxExportCellType.TimeSpan
          cell.DataType = XLDataType.TimeSpan
        Case Else
          Throw New InvalidOperationException(_T("Der Datentyp der Eigenschaft ist nicht in Xlsx-Dokumenten verfügbar."))
      End Select
    End Sub

    Private Sub SetCellFormat(cell As IXLCell, propertyInfo As System.Reflection.PropertyInfo, options As RawDataExportOptions)
      Dim columnAttribute As XlsxExportColumnAttribute = propertyInfo.GetCustomAttribute(Of XlsxExportColumnAttribute)

      ' There is no Case Else, so any other format value leaves the cell's default number format.
      Select Case columnAttribute.CellFormat
        Case XlsxExportCellFormat.Standard
          ' do nothing since standard format
        Case XlsxExportCellFormat.NumberPercent
          cell.Style.NumberFormat.NumberFormatId = 10 ' 0.00%
        Case XlsxExportCellFormat.NumberOneDecimalPlace
          cell.Style.NumberFormat.Format = _C("#,##0.0")
        Case XlsxExportCellFormat.NumberTwoDecimalPlaces
          cell.Style.NumberFormat.NumberFormatId = 4 ' #,##0.00
        Case XlsxExportCellFormat.Hours
          cell.Style.NumberFormat.NumberFormatId = 2 ' 0.00 
        Case XlsxExportCellFormat.Minutes
          cell.Style.NumberFormat.NumberFormatId = 2 ' 0.00 
        Case XlsxExportCellFormat.Seconds
          cell.Style.NumberFormat.NumberFormatId = 0 ' General
        Case XlsxExportCellFormat.Second1Decimal
          cell.Style.NumberFormat.Format = _C("#,##0.0")
        Case XlsxExportCellFormat.Pieces
          cell.Style.NumberFormat.Format = _C("#,##0.00")
      End Select

      ' ISO mode uses a fixed pattern. Otherwise the current UI culture's short date plus long
      ' time is used, for example M/d/yyyy h:mm:ss tt under en-US.
      If ((cell.DataType = XLDataType.DateTime) AndAlso (options.DateTimesAsISO8601)) Then
        cell.Style.DateFormat.Format = _C("yyyy-MM-ddTHH:mm:ss")

      ElseIf (cell.DataType = XLDataType.DateTime) Then
        Dim dateFormatInfo = CultureInfo.CurrentUICulture.DateTimeFormat
        cell.Style.DateFormat.Format = dateFormatInfo.ShortDatePattern & " " & dateFormatInfo.LongTimePattern

      End If
    End Sub
  End Class

End Namespace
