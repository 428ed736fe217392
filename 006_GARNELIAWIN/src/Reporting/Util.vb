' Shared helpers that find report providers by reflection, let the user pick one, load its data
' behind a progress dialog and show the prepared report in a ribbon print preview. ShowReport runs
' in this order: ShowReportSelection builds and sorts the provider list and remembers the last
' choice per module interface in the user INI file; then the private ShowReport loads the data,
' prepares the report and wires export and print-settings handlers into the preview. The other
' members convert report layouts to and from bytes, translate report texts, and fit the company
' logo into a report picture box.
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.IO
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Control
Imports DevExpress.XtraPrintingLinks
Imports DevExpress.XtraReports.UI
Imports GARNELIA.WIN.Reflection
Imports GARNELIA.WIN.Reporting.Export

Namespace Reporting
Public NotInheritable Class Util
    Private Const CompanyImageDpi As Integer = 300

    Private Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Returns a white 24-bit bitmap of exactly the target size with the logo pinned to its
    ''' top-right corner. A logo larger than the target in either dimension is shrunk with its
    ''' aspect ratio kept; a smaller one is drawn at its own size and never enlarged.
    ''' </summary>
    Public Shared Function GetScaledLogoImage(ByVal image As Image, ByVal targetWidth As Integer, ByVal targetHeight As Integer) As Image
        Dim img As Image = New Bitmap(targetWidth, targetHeight, PixelFormat.Format24bppRgb)
        Dim graphic As Graphics = Graphics.FromImage(img)
        ' The rectangle reaches one pixel past every edge so that no border pixel is left
        ' unfilled.
        graphic.FillRectangle(Brushes.White, New Rectangle(-1, -1, (targetWidth + 2), (targetHeight + 2)))
        If ((image.Height > img.Height) _
                    Or (image.Width > img.Width)) Then
            Dim newWidth As Integer
            Dim newHeight As Integer
            ' Whichever side is relatively taller decides the fit. Example: a 600x400 logo into
            ' 300x100 gives 0.667 > 0.333, so height becomes 100 and width 100*1.5=150, drawn at
            ' x=150.
            If ((CType(image.Height, Double) / image.Width) > (CType(img.Height, Double) / img.Width)) Then
                newHeight = img.Height
                newWidth = CType((newHeight * (CType(image.Width, Double) / image.Height)), Integer)
            Else
                newWidth = img.Width
                newHeight = CType((newWidth * (CType(image.Height, Double) / image.Width)), Integer)
            End If

            graphic.DrawImage(image, (img.Width - newWidth), 0, newWidth, newHeight)
        Else
            graphic.DrawImage(image, (img.Width - image.Width), 0, image.Width, image.Height)
        End If

        graphic.Save
        graphic.Dispose
        Return img
    End Function

    ''' <summary>
    ''' Converts a length in the report's unit to pixels at the given dpi. Example at 300 dpi: 150
    ''' hundredths of an inch gives 1.5*300=450; 508 tenths of a millimetre, 254 being one inch,
    ''' gives 600. Pixel units ignore dpi, and any other unit throws.
    ''' </summary>
    Public Shared Function SizeToPixel(ByVal report As XtraReport, ByVal size As Single, ByVal dpi As Integer) As Integer
        Select Case report.ReportUnit
            Case ReportUnit.HundredthsOfAnInch
                Return CInt(size / 100 * dpi)

            Case ReportUnit.TenthsOfAMillimeter
                Return CInt(size / 254 * dpi)

            Case ReportUnit.Pixels
                Return CInt(size)

            Case Else
                Throw New ArgumentException(_NT("Unknown ReportUnit"))
        End Select
    End Function

    ''' <summary>
    ''' SingleOrDefault returns Nothing when no provider has the name and throws when several share
    ''' it. Every call creates a fresh instance of each provider.
    ''' </summary>
    Public Shared Function GetReportProvider(ByVal name As String) As ReportProvider
        Return (From qItem As ReportProvider In GetReportProvider() Where qItem.ReportInternalName = name).SingleOrDefault
    End Function

    Public Shared Function GetReportProvider() As List(Of ReportProvider)
        ' Only the executing assembly is searched; abstract bases are dropped so that each
        ' remaining type can be instantiated.
        Dim qTypes As List(Of Type) = GetTypesWithBaseClass(System.Reflection.Assembly.GetExecutingAssembly, GetType(ReportProvider))
        qTypes = (From qItem As Type In qTypes Where (Not qItem.IsAbstract)).ToList
        Return CreateInstance(Of ReportProvider)(qTypes)
    End Function

    Public Shared Function GetReportProvider(ByVal moduleInferfaceType As Type) As List(Of ReportProvider)
        Dim qItemList As New List(Of Type)
        Dim qTypes As List(Of Type) = GetTypesWithBaseClass(System.Reflection.Assembly.GetExecutingAssembly, GetType(ReportProvider))

        ' The open generic base is taken out so that it is never returned as a provider.
        qTypes.Remove(GetType(ReportProvider(Of )))

        ' Auf gültige Module-Interfaces filtern
        ' Ausgangspunkt: Basistypen aller Types
        ' Jedes Interface checken, ob es den moduleInterfaceType implemtiert
        For Each qType As Type In qTypes
            For Each qInterface As Type In qType.GetInterfaces
                ' A type qualifies when one of its interfaces shares the generic definition of the
                ' requested type, whatever the type arguments. A non-generic moduleInferfaceType
                ' matches nothing, so the result is then empty.
                If qInterface.IsGenericType AndAlso moduleInferfaceType.IsGenericType AndAlso qInterface.GetGenericTypeDefinition Is moduleInferfaceType.GetGenericTypeDefinition() Then
                    qItemList.Add(qType)
                    ' Leaving the inner loop after the first match keeps each type in the list
                    ' once.
                    Exit For
                End If
            Next
        Next

        Return CreateInstance(Of ReportProvider)(qItemList)
    End Function

    Public Shared Function GetReportProvider(ByVal report As XtraReport) As ReportProvider
        Return (From qItem As ReportProvider In GetReportProvider() Where (qItem.ReportInternalName = report.Name)).SingleOrDefault
    End Function

    ''' <summary>
    ''' Counterpart of ToByteArray. Write leaves the stream at its end, so the position is reset to
    ''' 0 before XtraReport reads the layout.
    ''' </summary>
    Public Shared Function ToReport(ByVal definition() As Byte) As XtraReport
        Dim ms As New System.IO.MemoryStream
        ms.Write(definition, 0, definition.Count)
        ms.Position = 0
        Return XtraReport.FromStream(ms, True)
    End Function

    ''' <summary>
    ''' ToArray returns the whole buffer whatever the stream position is, so no rewind is needed
    ''' after SaveLayout.
    ''' </summary>
    Public Shared Function ToByteArray(ByVal report As XtraReport) As Byte()
        Dim ms As New System.IO.MemoryStream
        report.SaveLayout(ms)
        Return ms.ToArray
    End Function

    ''' <summary>
    ''' Passes the display name and every label text, nested ones included, through
    ''' TranslateProperty, and gives each total-page-count field a translated format string.
    ''' </summary>
    Public Shared Sub TranslateReport(ByVal report As XtraReport)
        With report
            TranslateProperty(.DisplayName)
        End With

        For Each pageInfo As XRPageInfo In report.AllControls(Of XRPageInfo)()
            Dim info As PageInfo = pageInfo.PageInfo
            ' Only fields showing the current page and the total page count get the format, where
            ' {0} is the page number and {1} the page count.
            If (info <> DevExpress.XtraPrinting.PageInfo.NumberOfTotal) Then
            Else
                pageInfo.Format = _T("Seite {0} von {1}")
            End If
        Next
        Dim xrlabel As XRLabel
        For Each xrlabel In report.AllControls(Of XRLabel)()
            TranslateProperty(xrlabel.Text)
        Next
    End Sub

    ''' <summary>
    ''' Looks for the logo picture box anywhere in the report, since the True argument also searches
    ''' nested controls. Reports without that control are left untouched.
    ''' </summary>
    Public Shared Sub SetReportLogo(ByVal report As XtraReport)
        Dim image As Image = GetCompanyLogo(gDB)
        Dim xrImg As XRPictureBox = TryCast(report.FindControl(_C("CompanyLogoPicture"), True), XRPictureBox)
        If xrImg Is Nothing Then Return
        ' The box is cleared first, so when no company logo exists it shows nothing and not
        ' whatever image the layout held.
        xrImg.Image = Nothing

        If image IsNot Nothing Then
            xrImg.Sizing = ImageSizeMode.ZoomImage
            ' Rendering at 300 dpi gives a bitmap sharper than the box's screen size, which
            ' ZoomImage then fits back into the box. Example: 200 hundredths of an inch wide
            ' becomes 600 pixels.
            xrImg.Image = GetScaledLogoImage(image, SizeToPixel(report, xrImg.WidthF, CompanyImageDpi), SizeToPixel(report, xrImg.HeightF, CompanyImageDpi))
        End If
    End Sub

    ''' <summary>
    ''' Does nothing when the selection dialog is cancelled or no provider is available.
    ''' </summary>
    Public Shared Sub ShowReport(moduleReportInterface As Type, dataSourceArgument As Object, owner As IWin32Window)
        Dim provider As ReportProvider = ShowReportSelection(moduleReportInterface, owner)
        If (provider Is Nothing) Then Return

        ShowReport(provider, dataSourceArgument, owner)
    End Sub

    ''' <summary>The CSV and XLSX commands show only for a provider that exports that format.</summary>
    Public Shared Sub SetCommandVisibility(printingSystem As PrintingSystemBase, provider As ReportProvider)
        Dim csv = If(TypeOf provider Is ICustomCSVExport, CommandVisibility.All, CommandVisibility.None)
        Dim xlsx = If(TypeOf provider Is ICustomXlsxExport, CommandVisibility.All, CommandVisibility.None)
        printingSystem.SetCommandVisibility({PrintingSystemCommand.ExportCsv, PrintingSystemCommand.SendCsv}, csv)
        printingSystem.SetCommandVisibility({PrintingSystemCommand.ExportXlsx, PrintingSystemCommand.SendXlsx}, xlsx)
    End Sub

    ''' <summary>
    ''' Loads data through a modal progress form, prepares the report and shows it in a modal ribbon
    ''' preview. A failure in the export handlers closes the preview and is rethrown here once the
    ''' dialog has returned.
    ''' </summary>
    Private Shared Sub ShowReport(provider As ReportProvider, dataSourceArgument As Object, owner As IWin32Window)
        Dim exception As Exception = Nothing

        ' Show Cursor while geht items from service - report can only be controled with the busy form
        Cursor.Current = Cursors.WaitCursor

        gService.FlushCounter()

        Dim dataSource As Object
        ' dataSource is read out before the Using block disposes the form; a cancelled load
        ' restores the cursor and shows no preview.
        Using progressForm = New ReportProgressForm(provider, dataSourceArgument)
        If progressForm.ShowDialog(owner) <> DialogResult.OK Then
            Cursor.Current = Cursors.Default
            Return
        End If

        dataSource = progressForm.DataSource
        End Using
        Dim report As XtraReport

        ' Verhindert das Flackern wenn die Standard-PrintPreview angezeigt wird
        Cursor.Current = Cursors.WaitCursor
        report = provider.GetPreparedReport(dataSource)

        Dim printTool As New ReportPrintTool(report)

        ' Exception handler for preview callbacks
        Dim exceptionHandler As New Action(Of Object, Exception)(
            Sub(sender As Object, ex As Exception)
                printTool.CloseRibbonPreview()
                exception = ex
            End Sub)

        ' Saving and opening preview document files are hidden from the preview's commands.
        printTool.PrintingSystem.SetCommandVisibility(PrintingSystemCommand.SaveFile, CommandVisibility.None)
        printTool.PrintingSystem.SetCommandVisibility(PrintingSystemCommand.Open, CommandVisibility.None)

        ' The XLSX and CSV handlers receive both the prepared report and the raw data source, so
        ' they can export from either.
        Dim exportCommandHandler = ExportToXlsxCommandHandler.Create(report, dataSource, DefaultExceptionHandlers.CreateExceptionHandler(exceptionHandler))
        printTool.PrintingSystem.AddCommandHandler(exportCommandHandler)

        Dim csvCommandHandler = ExportToCsvCommandHandler.Create(report, dataSource, DefaultExceptionHandlers.CreateExceptionHandler(exceptionHandler))
        printTool.PrintingSystem.AddCommandHandler(csvCommandHandler)

        ' Install print options handler
        printTool.PrintingSystem.AddCommandHandler(New PrintSettingsCommandHandler)

        SetCommandVisibility(printTool.PrintingSystem, provider)
        If provider.UseAutoFitPageWidth Then
            ' A value of 1 scales the document so that its content fits the width of a single
            ' page.
            printTool.PrintingSystem.Document.AutoFitToPagesWidth = 1
        End If
        ' %1 is filled with the report's display name; custom reports get a distinct title.
        If provider.IsCustomReport Then
            printTool.PreviewRibbonForm.Text = _T("Druckvorschau '%1' (angepasst)", report.DisplayName)
        Else
            printTool.PreviewRibbonForm.Text = _T("Druckvorschau '%1'", report.DisplayName)
        End If
        printTool.PreviewRibbonForm.ShowInTaskbar = False
        printTool.PreviewRibbonForm.RibbonControl.AllowMinimizeRibbon = False

        ' Give Cursor back to windows if kept during runtime
        Cursor.Current = Cursors.Default

        printTool.ShowRibbonPreviewDialog(owner, Nothing)

        If exception IsNot Nothing Then
            Throw New Exception(_C("Exception in CommandHandler"), exception)
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing when no provider qualifies, in which case no dialog appears, or when the
    ''' user cancels the dialog.
    ''' </summary>
    Private Shared Function ShowReportSelection(moduleReportInterface As Type, owner As IWin32Window) As ReportProvider
        Dim ProviderList As New List(Of ReportProvider)
        Dim result As ReportProvider = Nothing

        Dim qTypes As List(Of Type)
        ' Get types that support the interface  moduleReportInterfaceType
        qTypes = GetTypesWithInterface(System.Reflection.Assembly.GetExecutingAssembly, moduleReportInterface)
        ' Create ReportProvider types with the ReportSelectionUI-Interface
        For Each qType In qTypes
            ' A type must implement the module interface, derive from ReportProvider, be concrete
            ' and implement IReportSelectionUI to be offered.
            If GetBaseClasses(qType).Contains(GetType(ReportProvider)) And (Not qType.IsAbstract) Then ' Check if ReportProvider inherits from ReportProvider
                If qType.GetInterfaces.Contains(GetType(IReportSelectionUI)) Then ' check if ReportProvider inherits from IReportSelectionUI
                    ProviderList.Add(CType(CreateInstance(qType), ReportProvider)) ' Create instance of ReportProvider
                End If
            End If
        Next

        ' Remove all unsupported ReportProviders
        ProviderList.RemoveAll(Function(x) (Not x.IsSupported))
        ' Sort providerList
        ProviderList = (From qItem In ProviderList Order By DirectCast(qItem, IReportSelectionUI).DisplayOrder).ToList

        If (ProviderList.Count = 0) Then Return Nothing

        ' The last choice is stored per module interface, with the interface name as the key, in
        ' the DefaultReport section of the user configuration.
        Dim defaultReport As String = INI.GetValue(Configuration.UserConfigPath, _C("DefaultReport"), moduleReportInterface.Name, "")

        Dim defaultName As String = defaultReport

        If (defaultName <> "") Then
            ' DefaultReport aus Config nehmen, falls das Objekt noch in der Liste vohanden ist
            result = (From qItem As ReportProvider In ProviderList Where (qItem.ReportInternalName = defaultName)).SingleOrDefault
        End If

        ' An empty setting or a saved provider that is gone or unsupported falls back to the first
        ' provider in display order.
        If (result Is Nothing) Then
            ' Keinen Standardreport gefunden, nimm den ersten
            result = ProviderList(0)
        End If

        ' Show Dialog
        Using dlg = New ReportSelectionForm(ProviderList.ToArray(), result)
        If dlg.ShowDialog(owner) <> DialogResult.OK Then
            Return Nothing
        End If

        ' Save default report to INI
        INI.SetValue(Configuration.UserConfigPath, _C("DefaultReport"), moduleReportInterface.Name, dlg.SelectedProvider.ReportInternalName)
        Return dlg.SelectedProvider
        End Using
    End Function
End Class

End Namespace
