' Handles a report's Excel export and mail-as-Excel commands. The shared factory Create builds a
' generic handler from the runtime list type. The handler then asks for options, persists them and
' asks for a file. It writes either the filtered raw rows through XlsxExporter or the report's own
' XLSX rendering. Export options survive between runs under one Reporting/XlsxRawDataExportOptions
' entry in the user config. GetRawDataExportOptions reads that entry and SaveRawDataExportOptions
' writes it.
Imports System

Namespace Reporting.Export

  ''' <summary>
  ''' Functions as factory for specialized <see cref="ExportToXlsxCommandHandler(Of RowType)"/> instances.
  ''' </summary>
  Public Class ExportToXlsxCommandHandler

    ''' <summary>
    ''' The data source must be a List(Of T). A non-generic type makes GetGenericTypeDefinition
    ''' throw InvalidOperationException instead of ArgumentException.
    ''' </summary>
    Public Shared Function Create(report As DevExpress.XtraReports.UI.XtraReport, dataSource As Object, exceptionHandler As IExceptionHandler) As Object
      If (dataSource Is Nothing) Then Throw New ArgumentException
      Dim dataSourceType = dataSource.GetType
      If (dataSourceType.GetGenericTypeDefinition IsNot GetType(List(Of ))) Then Throw New ArgumentException

      Dim rowType = dataSourceType.GetGenericArguments(0)

      ' For example, a List(Of FooRow) becomes an ExportToXlsxCommandHandler(Of FooRow). It is
      ' built through the constructor taking report, list and exception handler in that order, so
      ' the returned object must be cast by the caller.
      Dim typeObject = GetType(ExportToXlsxCommandHandler(Of )).MakeGenericType(New Type() {rowType})
      Return Activator.CreateInstance(typeObject, New Object() {report, dataSource, exceptionHandler})
    End Function

  End Class

  ''' <summary>
  ''' The generic handler inherits the factory class, so Create is also reachable through it. Report
  ''' and DataSource are read only when a command is handled.
  ''' </summary>
  Public Class ExportToXlsxCommandHandler(Of RowType)
    Inherits ExportToXlsxCommandHandler
    Implements DevExpress.XtraPrinting.ICommandHandler

    Public Property Report As DevExpress.XtraReports.UI.XtraReport
    Public Property DataSource As List(Of RowType) = Nothing
    Private ReadOnly mExceptionHandler As IExceptionHandler = Nothing

    ''' <summary>
    ''' Creates a new instance
    ''' </summary>
    ''' <param name="report">The report to export</param>
    ''' <param name="dataSource">The added drag-and-drop data-source</param>
    ''' <param name="exceptionHandler">The exception-handler to handle exceptions occurring during token replacement (e.g. more information might be shown to the user).</param>
    Public Sub New(report As DevExpress.XtraReports.UI.XtraReport, dataSource As List(Of RowType), exceptionHandler As IExceptionHandler)
      Me.Report = report
      Me.DataSource = dataSource
      mExceptionHandler = exceptionHandler
    End Sub

    ''' <summary>
    ''' Query, whether the provided <paramref name="command" /> can be handled.
    ''' </summary>
    ''' <param name="command">The command to handle, if possible.</param>
    ''' <param name="printControl">The print-control of the report prompt.</param>
    ''' <returns>True if <paramref name="command" /> can be handled; otherwise, False.</returns>
    Public Function CanHandleCommand(command As DevExpress.XtraPrinting.PrintingSystemCommand, printControl As DevExpress.XtraPrinting.IPrintControl) As Boolean Implements DevExpress.XtraPrinting.ICommandHandler.CanHandleCommand
      ' Or evaluates both comparisons; the result is the same as OrElse here.
      Return ((command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportXlsx) Or (command = DevExpress.XtraPrinting.PrintingSystemCommand.SendXlsx))
    End Function

    ''' <summary>
    ''' Handles the provided <paramref name="command"/>.
    ''' </summary>
    ''' <param name="command">The command to handle.</param>
    ''' <param name="args">The arguments for the command.</param>
    ''' <param name="printControl">The print-control of the report prompt.</param>
    ''' <param name="handled">The value indicating whether the command is successfully handled.</param>
    Public Sub HandleCommand(command As DevExpress.XtraPrinting.PrintingSystemCommand, args() As Object, printControl As DevExpress.XtraPrinting.IPrintControl, ByRef handled As Boolean) Implements DevExpress.XtraPrinting.ICommandHandler.HandleCommand
      If (CanHandleCommand(command, printControl) = False) Then Exit Sub

      ' Marking the command handled before any dialog means cancelling any later step still
      ' suppresses the printing system's default handling.
      handled = True

      Dim rawDataExportOptionsForm As XlsxExportOptionsForm
      Dim exportOptions As RawDataExportOptions
      Dim exportFileName As String
      Dim fileDialog As SaveFileDialog

      Try
        exportOptions = GetRawDataExportOptions()

      Catch ex As Exception
        handled = True
        If (mExceptionHandler IsNot Nothing) Then mExceptionHandler.HandleException(Me, ex)
        Exit Sub

      End Try

      ' When nothing has been stored yet, the defaults are a raw-data export with localized
      ' captions.
      If (exportOptions Is Nothing) Then
        exportOptions = New RawDataExportOptions With {
          .OnlyRawDataExport = True,
          .LocalizedColumnCaptions = True
        }
      End If

      ' The dialog gets both the printing system's Xlsx options and the options object that is
      ' persisted next. Cancelling leaves the stored options unchanged.
      rawDataExportOptionsForm = New XlsxExportOptionsForm(Report.PrintingSystem.ExportOptions.Xlsx, exportOptions)
      If (DirectCast(rawDataExportOptionsForm, Form).ShowDialog <> DialogResult.OK) Then
        Exit Sub
      End If

      Try
        SaveRawDataExportOptions(exportOptions)

      Catch ex As Exception
        handled = True
        If (mExceptionHandler IsNot Nothing) Then mExceptionHandler.HandleException(Me, ex)
        Exit Sub

      End Try

      ' The file name is taken from the report's display name and starts in the user's Personal
      ' folder. An existing file needs confirmation.
      fileDialog = New SaveFileDialog With {
        .AddExtension = True,
        .AutoUpgradeEnabled = True,
        .CheckPathExists = True,
        .FileName = Report.DisplayName,
        .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal),
        .OverwritePrompt = True,
        .RestoreDirectory = True,
        .SupportMultiDottedExtensions = True,
        .Title = _T("Xlsx-Datei speichern"),
        .Filter = _T("Microsoft Excel Datei (*.xlsx)|*.xlsx"),
        .FilterIndex = 1
      }

      If (fileDialog.ShowDialog <> DialogResult.OK) Then
        Exit Sub
      End If

      exportFileName = fileDialog.FileName

      Try
        ' The raw-data path copies DataSource as IReportDataRow, so RowType must implement that
        ' interface. Only rows whose IsDataRow is True are written, and the report's provider
        ' supplies the column definition.
        If (exportOptions.OnlyRawDataExport = True) Then
          Dim xlsxExporter As New XlsxExporter
          Dim data As IList(Of IReportDataRow)

          data = New List(Of IReportDataRow)(DataSource)
          data = GetDataRowsFromDataSource(data)
          Dim reportProvider As ReportProvider = Util.GetReportProvider(Report)
          Dim customXlsxExportReportProvider As ICustomXlsxExport = reportProvider
          xlsxExporter.ExportXlsx(fileDialog.FileName, data, customXlsxExportReportProvider, exportOptions)

        Else
          ' Otherwise the printing system exports the full rendered report to the chosen file.
          Report.PrintingSystem.ExportToXlsx(fileDialog.FileName)

        End If

      Catch ex As Exception When (ex.HResult = -2147024864)
        ' This one HResult is only shown as a message box and not passed to the exception handler.
        GlobalFunctions.MsgBox(ex.Message, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Hand, Nothing)
        handled = True
        Exit Sub

      Catch ex As Exception
        handled = True
        If (mExceptionHandler IsNot Nothing) Then mExceptionHandler.HandleException(Me, ex)
        Exit Sub
      End Try

      ' A file is opened or mailed only after a successful export; every failure path above exits
      ' first. ExportXlsx offers to open the file with its associated program. SendXlsx mails it
      ' through MAPI with default email options.
      If (command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportXlsx) Then
        If GlobalFunctions.MsgBox(_T("Möchten Sie diese Datei öffnen?"), MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button1, MessageBoxIcon.Question, Nothing) = DialogResult.Yes Then
          Try
            Process.Start(exportFileName)
          Catch ex2 As Exception
            GlobalFunctions.MsgBox(ex2.Message, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Hand, Nothing)
            Exit Sub
          End Try
        End If

      ElseIf command = DevExpress.XtraPrinting.PrintingSystemCommand.SendXlsx Then
        Dim mailSender As New EmailSender
        Dim email As New DevExpress.XtraPrinting.EmailOptions
        Try
          mailSender.Send(New String() {exportFileName}, email)
        Catch ex As Exception
          ' A mail failure is both shown to the user and passed to the exception handler.
          GlobalFunctions.MsgBox(ex.Message, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Hand, Nothing)
          handled = True
          If (mExceptionHandler IsNot Nothing) Then mExceptionHandler.HandleException(Me, ex)
        End Try
      End If
    End Sub

    Private Function GetDataRowsFromDataSource(data As IList(Of IReportDataRow)) As IList(Of IReportDataRow)

      ' Row order is kept; rows whose IsDataRow is False, such as grouping or summary entries, are
      ' dropped.
      Return (From qItem In data Where qItem.IsDataRow).ToList

    End Function

    Private Sub SaveRawDataExportOptions(exportOptions As RawDataExportOptions)
      If (exportOptions Is Nothing) Then Throw New ArgumentNullException(NameOf(exportOptions))

      ' This section and key pair must match the one read in GetRawDataExportOptions, so the next
      ' export starts with the last choices.
      WIN.INI.SerializeObject(Configuration.UserConfigPath,
                                       _C("Reporting"),
                                       _C("XlsxRawDataExportOptions"),
                                       exportOptions)
    End Sub

    Function GetRawDataExportOptions() As RawDataExportOptions
      ' The typed Nothing argument fixes the result type, and it is what the caller tests for at
      ' the defaults step.
      Dim exportOptions = GARNELIA.WIN.INI.DeserializeObject(Configuration.UserConfigPath,
                                                          _C("Reporting"),
                                                          _C("XlsxRawDataExportOptions"),
                                                          CType(Nothing, RawDataExportOptions))
      Return exportOptions
    End Function

    ''' <summary>
    ''' Send re-exposes the protected SendCore, which goes straight to SendViaMAPI with IntPtr.Zero
    ''' as its last argument.
    ''' </summary>
    Private Class EmailSender
      Inherits DevExpress.XtraPrinting.Export.EmailSenderBase

      Public Sub New()
      End Sub

      Public Shadows Sub Send(files() As String, options As DevExpress.XtraPrinting.EmailOptions)
        SendCore(files, options)
      End Sub

      Protected Overrides Sub SendCore(files() As String, options As DevExpress.XtraPrinting.EmailOptions)
        MyBase.SendViaMAPI(files, options, IntPtr.Zero)
      End Sub

    End Class

  End Class

End Namespace
