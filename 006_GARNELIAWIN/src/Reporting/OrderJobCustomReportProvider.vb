' Builds a tabular order report whose columns are chosen by the user, and serves the same rows for
' XLSX export. The user's column choice is read from and written to the user configuration as a
' comma-separated list of row property names, and it is checked against a fixed catalogue of
' FieldMap entries. GetPreparedReport needs that selection to be set first, through
' LoadFieldSelection or SetSelectedFields. It then takes the base report template and picks the
' smallest A4/A3/A2 paper and orientation that fits the summed column widths. It copies hidden
' dummy labels into one header, unit and detail label per column. Finally it attaches a generated
' VB script that switches each row's format strings.
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports GARNELIA.WIN.DB
Imports GARNELIA.WIN.DTO

Namespace Reporting
Public Class OrderJobCustomReportProvider : Inherits OrderJobReportProviderBase(Of OrderJobCustomReport) : Implements IOrderReport : Implements IFieldSelectionUI
Implements Export.ICustomXlsxExport

    ''' <summary>
    ''' Horizontal gap between adjacent columns in report units (tenths of a millimetre, which
    ''' GetPreparedReport enforces). It is counted once per gap in GetRequiredContentWidth and added
    ''' to each column advance when labels are placed.
    ''' </summary>
    Const FieldSpacing As Integer = 10

#Region "  Form-D-Like Report"
    ''' <summary>
    ''' Arguments are left, right, top, bottom in tenths of a millimetre, so portrait keeps a 20 mm
    ''' left margin. GetPaperInfo uses the same values to decide whether the content fits, so
    ''' changing them also changes the paper choice.
    ''' </summary>
    Private PageMarginsPortrait As New System.Drawing.Printing.Margins(200, 130, 130, 90)
    Private PageMarginsLandscape As New System.Drawing.Printing.Margins(130, 130, 150, 90)
#End Region


    ''' <summary>
    ''' Tells the XLSX export which row type the list from GetCurrentData contains, so it can read
    ''' the columns from that type.
    ''' </summary>
    Public Function GetRowType() As Type Implements Export.ICustomXlsxExport.GetRowType
        Return GetType(OrderJobCustomReportDataRow)
    End Function

    Public Overrides ReadOnly Property ReportDisplayName As String
        Get
            Dim displayName As String = _T("Aufträge - Individuell")
            Return _NT("Aufträge - Individuell")
        End Get
    End Property
    Public Overrides ReadOnly Property Title As String
        Get
            Return _T("Tabellarische Darstellung der Daten (individuell)")
        End Get
    End Property
    Public Overrides ReadOnly Property Description As String
        Get
            Return _T("Daten für den Report auswählen")
        End Get
    End Property
    Public Overrides ReadOnly Property DisplayOrder As Integer
        Get
            Return 20
        End Get
    End Property
    Public Overrides ReadOnly Property Image As System.Drawing.Image
        Get
            Return UIImageCache.Instance.ReportOrderCustomImage32x32
        End Get
    End Property
    ''' <summary>
    ''' The argument is implicitly converted to OrderDataSourceArgument, so passing any other type
    ''' fails with an invalid cast before data is loaded.
    ''' </summary>
    Public Overrides Function GetDataSource(app As Application, _
     dataSourceArgument As Object, _
     progressInfo As WIN.IProgress) As Object
        Dim args As OrderDataSourceArgument = dataSourceArgument
        Return GetCurrentData(app, args, progressInfo)
    End Function

    ''' <summary>
    ''' Loads order statistics through the base provider and wraps each one, in the same order, into
    ''' an OrderJobCustomReportDataRow. Every FieldMap property name must exist on that wrapper
    ''' type. An empty statistics list yields an empty row list.
    ''' </summary>
    Public Function GetCurrentData(app As Application, options As OrderDataSourceArgument, progressInfo As WIN.IProgress) As Object Implements IOrderReport.GetCurrentData
        Dim tasks As New List(Of OrderJobCustomReportDataRow)

        Dim currentData As List(Of DTO.OrderStatistic) = MyBase.GetCurrentData(app, options, progressInfo)

        For Each task As OrderStatistic In currentData
            tasks.Add(New OrderJobCustomReportDataRow(task))
        Next

        Return tasks
    End Function

    ''' <summary>
    ''' Stays Nothing until LoadFieldSelection or SetSelectedFields runs. GetRequiredContentWidth,
    ''' GetPreparedReport, GetScriptSource and UseAutoFitPageWidth all enumerate it, so one of those
    ''' two calls must come first.
    ''' </summary>
    Private mSelectedFields As List(Of FieldMap) = Nothing
    Public Function GetSelectedFields() As List(Of FieldMap) Implements IFieldSelectionUI.GetSelectedFields
        Return mSelectedFields
    End Function
    Public Sub SetSelectedFields(fields As List(Of FieldMap)) Implements IFieldSelectionUI.SetSelectedFields
        mSelectedFields = fields
    End Sub
    ''' <summary>
    ''' Restores the stored column choice for this report, keyed by ReportInternalName in the
    ''' DefaultReportFields section. The stored order becomes the column order. Empty entries are
    ''' dropped, and if nothing remains SlaveName is used as the only column. Names that no longer
    ''' match an available field are skipped silently, so a stored list like "Number,Foo,StateName"
    ''' yields two columns.
    ''' </summary>
    Public Sub LoadFieldSelection() Implements IFieldSelectionUI.LoadFieldSelection
        Dim availableFields As List(Of FieldMap) = GetAvailableFields()

        Dim selectedFieldsPropertyNames() As String = INI.GetValue(Configuration.UserConfigPath, _C("DefaultReportFields"), MyBase.ReportInternalName, "").Split(","c)
        selectedFieldsPropertyNames = selectedFieldsPropertyNames.Where(Function(qItem) qItem <> "").ToArray

        If selectedFieldsPropertyNames.Count = 0 Then
            selectedFieldsPropertyNames = New String() {_C("SlaveName")}
        End If

        mSelectedFields = New List(Of FieldMap)
        For Each propertyName As String In selectedFieldsPropertyNames
            ' SingleOrDefault returns Nothing for an unknown name but throws if two catalogue
            ' entries share one property name, so property names in GetAvailableFields must stay
            ' unique.
            Dim availableField As FieldMap = availableFields.Where(Function(qItem) qItem.PropertyName = propertyName).SingleOrDefault
            If availableField IsNot Nothing Then mSelectedFields.Add(availableField)
        Next

    End Sub
    ''' <summary>
    ''' Writes the selection back in the same comma-joined form that LoadFieldSelection parses. A
    ''' Nothing selection is stored as an empty string, which on the next load falls back to the
    ''' SlaveName column.
    ''' </summary>
    Public Sub SaveFieldSelection() Implements IFieldSelectionUI.SaveFieldSelection
        If mSelectedFields Is Nothing Then
            INI.SetValue(Configuration.UserConfigPath, _C("DefaultReportFields"), MyBase.ReportInternalName, "")
        Else
            INI.SetValue(Configuration.UserConfigPath, _C("DefaultReportFields"), MyBase.ReportInternalName, String.Join(",", mSelectedFields.Select(Function(qItem) qItem.PropertyName)))
        End If
    End Sub

    ''' <summary>
    ''' Fixed catalogue of selectable columns in list order. Widths are in tenths of a millimetre,
    ''' and format strings and units are applied in GetPreparedReport and GetScriptSource. Because
    ''' it is validated on every call, a misspelled property name makes this method, and therefore
    ''' LoadFieldSelection, throw.
    ''' </summary>
    Public Function GetAvailableFields() As List(Of FieldMap) Implements IFieldSelectionUI.GetAvailableFields
        Dim list As New List(Of FieldMap)

        list.Add(New FieldMap(_C("SlaveName"), _T("Maschine"), 600, TextAlignment.TopLeft, "", ""))
        list.Add(New FieldMap(_C("Number"), _T("ID"), 150, TextAlignment.TopLeft, "", ""))
        list.Add(New FieldMap(_C("Reference"), _T("Auftragsnummer"), 350, TextAlignment.TopLeft, "", ""))
        list.Add(New FieldMap(_C("Description"), _T("Bezeichnung"), 450, TextAlignment.TopLeft, "", ""))
        list.Add(New FieldMap(_C("StateName"), _T("Status"), 280, TextAlignment.TopLeft, "", ""))
        list.Add(New FieldMap(_C("EndTypeText"), _T("Endtyp"), 500, TextAlignment.TopLeft, "", ""))
        list.Add(New FieldMap(_C("RealBeginTime"), _T("Ist Startzeit"), 350, TextAlignment.TopRight, "", ""))
        ' EstimationPrefix makes GetScriptSource emit a per-row switch that prefixes the value
        ' with "ca." for rows whose State is 2.
        list.Add(New FieldMap(_C("RealEndTime"), _T("Ist Endzeit"), 380, TextAlignment.TopRight, "", "") With {.EstimationPrefix = True})
        list.Add(New FieldMap(_C("TargetBeginTime"), _T("Soll Startzeit"), 350, TextAlignment.TopRight, "", ""))
        list.Add(New FieldMap(_C("TargetEndTime"), _T("Soll Endzeit"), 350, TextAlignment.TopRight, "", ""))
        list.Add(New FieldMap(_C("RealSetupTimeString"), _T("Ist Rüstzeit (Brutto)"), 250, TextAlignment.TopRight, _C("{0:n1}"), ""))
        list.Add(New FieldMap(_C("TargetGrossSetupTimeString"), _T("Soll Rüstzeit (Brutto)"), 250, TextAlignment.TopRight, _C("{0:n1}"), ""))
        list.Add(New FieldMap(_C("RealNetSetupTimeString"), _T("Ist Rüstzeit (Netto)"), 250, TextAlignment.TopRight, _C("{0:n1}"), ""))
        list.Add(New FieldMap(_C("TargetSetupTimeString"), _T("Soll Rüstzeit (Netto)"), 250, TextAlignment.TopRight, _C("{0:n1}"), ""))
        list.Add(New FieldMap(_C("RealTotalProductionTimeString"), _T("Ist Laufzeit (Brutto)"), 250, TextAlignment.TopRight, "", "") With {.EstimationPrefix = True})
        list.Add(New FieldMap(_C("TargetProductionTimeString"), _T("Soll Laufzeit (Brutto)"), 250, TextAlignment.TopRight, "", ""))
        list.Add(New FieldMap(_C("RealTotalNetProductionTimeString"), _T("Ist Laufzeit (Netto)"), 250, TextAlignment.TopRight, "", "") With {.EstimationPrefix = True})
        list.Add(New FieldMap(_C("TargetNetProductionTimeString"), _T("Soll Laufzeit (Netto)"), 250, TextAlignment.TopRight, "", ""))
        list.Add(New FieldMap(_C("RealCurrentAmountNullable"), _T("Ist aktuell"), 230, TextAlignment.TopRight, "", _T("Stk."), True))
        list.Add(New FieldMap(_C("TargetCurrentAmountNullable"), _T("Soll aktuell"), 230, TextAlignment.TopRight, "", _T("Stk."), True))
        list.Add(New FieldMap(_C("RealTotalCompletitionNullable"), _T("Erfüllungsgrad"), 300, TextAlignment.TopRight, _C("{0:n0}"), _C("%")))
        list.Add(New FieldMap(_C("RealCurrentProductivity"), _T("Produktivität"), 250, TextAlignment.TopRight, _C("{0:n0}"), _C("%")))
        list.Add(New FieldMap(_C("RealTotalAmount"), _T("Ist Gesamt"), 230, TextAlignment.TopRight, "", _T("Stk."), True))
        list.Add(New FieldMap(_C("TargetTotalAmount"), _T("Soll Gesamt"), 230, TextAlignment.TopRight, "", _T("Stk."), True))
        ' The header text carries a line break to fit the 220-wide column, while ListText supplies
        ' a one-line variant.
        list.Add(New FieldMap(_C("ScheduleDeviationString"), _T("Termin-" & vbCrLf & "abweichung"), 220, TextAlignment.TopRight, "", "") With {.ListText = _T("Terminabweichung")})
        list.Add(New FieldMap(_C("CorrectionAmount"), _T("Korrektur"), 200, TextAlignment.TopRight, "", _T("Stk."), True))
        list.Add(New FieldMap(_C("Factor"), _T("Faktor"), 150, TextAlignment.TopRight, "", _T("Stk."), True))
        list.Add(New FieldMap(_C("RealCurrentTimePerSignal"), _T("Ist Taktzeit"), 280, TextAlignment.TopRight, _C("{0:n1}"), _T("Sek.")))
        list.Add(New FieldMap(_C("TargetTimePerSignal"), _T("Soll Taktzeit"), 280, TextAlignment.TopRight, _C("{0:n1}"), _T("Sek.")))


        ValidateFieldMap(list)

        Return list
    End Function

    ''' <summary>
    ''' Checks each entry against the public properties of the row type. It throws a
    ''' ValidationException for the first property name that does not exist or has no getter, so a
    ''' bad catalogue entry fails here instead of producing an empty bound column.
    ''' </summary>
    Private Sub ValidateFieldMap(list As List(Of FieldMap))
        Dim type As Type = GetType(OrderJobCustomReportDataRow)
        Dim properties As System.Reflection.PropertyInfo() = type.GetProperties

        For Each fieldMapItem As FieldMap In list
            If properties.Where(Function(qItem) qItem.Name = fieldMapItem.PropertyName And qItem.CanRead).Count = 0 Then
                Throw New ValidationException(_T("Die Eigenschaft %1.%2 in der der FieldMap ist ungültig.", type.Name, fieldMapItem.PropertyName))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Same wrapping as GetCurrentData, applied to the base provider's designer data, so the
    ''' designer sees the same row type the real report binds to.
    ''' </summary>
    Public Overrides Function GetDesignerDataSource(clientSetting As DTO.ClientSetting) As Object
        Dim tasks As New List(Of OrderJobCustomReportDataRow)
        Dim currentData As List(Of DTO.OrderStatistic) = MyBase.GetDesignerDataSource(clientSetting)

        For Each task As OrderStatistic In currentData
            tasks.Add(New OrderJobCustomReportDataRow(task))
        Next

        Return tasks
    End Function

    ''' <summary>
    ''' Sums the selected column widths plus one FieldSpacing per gap. For example, SlaveName 600 +
    ''' Number 150 + Reference 350 = 1100, plus 2 gaps × 10, gives 1120.
    ''' </summary>
    Private Function GetRequiredContentWidth() As Integer
        Return mSelectedFields.Select(Function(qItem) qItem.Width).Sum + FieldSpacing * (mSelectedFields.Count - 1)
    End Function

    ''' <summary>
    ''' Lays out the dynamic columns on a copy of the base template. The report unit is forced to
    ''' tenths of a millimetre so that FieldMap widths, the margins and the GetPaperSize dimensions
    ''' are all in one unit. The paper and margins are set before any width is computed from
    ''' PageWidth.
    ''' </summary>
    Public Overrides Function GetPreparedReport(dataSource As Object) As XtraReport
        Dim detailLabelDummy As XRLabel = Nothing
        Dim headerLabelDummy As XRLabel = Nothing
        Dim headerUnitDummy As XRLabel = Nothing
        Dim headerX As Integer = 0
        Dim detailX As Integer = 0

        Dim requiredContentWidth As Integer = GetRequiredContentWidth()

        Dim ret As XtraReport = MyBase.GetPreparedReport(dataSource)
        If ret.ReportUnit <> ReportUnit.TenthsOfAMillimeter Then ret.ReportUnit = ReportUnit.TenthsOfAMillimeter

        ' With 1120 of content: A4 portrait needs 1120 + 200 + 130 = 1450 < 2100, so A4 portrait
        ' is chosen.
        Dim info As PaperInfo = GetPaperInfo(requiredContentWidth)

        ret.PaperKind = info.PaperKind
        ret.Landscape = info.Landscape

        If Not ret.Landscape Then
            ret.Margins = PageMarginsPortrait
        Else
            ret.Margins = PageMarginsLandscape
        End If

        Dim headerLine As XRControl = ret.FindControl(_C("HeaderLine"), True)
        ' Stretches the line across the printable width, one unit short of the right margin. On A4
        ' portrait that is 2100 − 200 − 130 − 1 = 1769.
        If headerLine IsNot Nothing Then headerLine.WidthF = ret.PageWidth - ret.Margins.Left - ret.Margins.Right - 1

        Dim footerLine As XRControl = ret.FindControl(_C("FooterLine"), True)
        If footerLine IsNot Nothing Then footerLine.WidthF = ret.PageWidth - ret.Margins.Left - ret.Margins.Right - 1

        ' center company name label
        Dim companyNameLabel As XRControl = ret.FindControl(_C("CompanyNameLabel"), True)
        ' Centres the label within the printable width, which is page width minus both margins.
        If companyNameLabel IsNot Nothing Then companyNameLabel.LeftF = CSng(ret.PageWidth - ret.Margins.Left - ret.Margins.Right - companyNameLabel.WidthF) / 2

        ' update page number position
        Dim pageNumberLabel As XRControl = ret.FindControl(_C("PageNumberLabel"), True)
        ' Right-aligns the page number, inset 15 units from the right margin.
        If pageNumberLabel IsNot Nothing Then pageNumberLabel.LeftF = ret.PageWidth - ret.Margins.Left - ret.Margins.Right - pageNumberLabel.WidthF - 15

        ' update company logo position
        Dim companyLogoPicture As XRControl = ret.FindControl(_C("CompanyLogoPicture"), True)
        ' Puts the logo flush against the right edge of the printable area.
        If companyLogoPicture IsNot Nothing Then companyLogoPicture.LeftF = ret.PageWidth - ret.Margins.Left - ret.Margins.Right - companyLogoPicture.WidthF - 1

        Dim headerBand As Band = ret.Bands.Where(Function(qItem) qItem.Name = _C("PageHeaderBand")).SingleOrDefault
        Dim detailBand As Band = ret.Bands.Where(Function(qItem) qItem.Name = _C("DetailBand")).SingleOrDefault
        If detailBand IsNot Nothing Then
            ' The dummy labels are templates only: they are hidden, and their left edge, top,
            ' height and font are copied to each generated label. A missing dummy means no labels
            ' of that kind are created, although column positions still advance.
            detailLabelDummy = detailBand.FindControl("DetailLabelDummy", True)
            If detailLabelDummy IsNot Nothing Then
                detailLabelDummy.Visible = False
                detailX = CInt(detailLabelDummy.LeftF)
            End If
        End If
        If headerBand IsNot Nothing Then
            headerLabelDummy = headerBand.FindControl("HeaderLabelDummy", True)
            If headerLabelDummy IsNot Nothing Then
                headerLabelDummy.Visible = False
                headerX = CInt(headerLabelDummy.LeftF)
            End If

            headerUnitDummy = headerBand.FindControl("HeaderUnitDummy", True)
            If headerUnitDummy IsNot Nothing Then
                headerUnitDummy.Visible = False
            End If
        End If

        ' Is unit needed?
        If headerUnitDummy IsNot Nothing Then
            ' When no selected field has a unit, the unit row is removed. The band shrinks by its
            ' height and the header line moves up by the same amount, so no empty row is left
            ' under the titles.
            If mSelectedFields.Where(Function(qItem) qItem.Unit <> "").Count = 0 Then
                Dim delta As Single = headerUnitDummy.HeightF
                headerBand.Controls.Remove(headerUnitDummy)
                headerLine.TopF -= delta
                headerBand.HeightF -= delta
                headerUnitDummy = Nothing
            End If
        End If

        ' Columns are placed left to right in selection order. Each column advances header and
        ' detail X by width + FieldSpacing, so with a dummy left of 0 and SlaveName first, the
        ' second column starts at 610.
        For Each fm As FieldMap In mSelectedFields

            If headerBand IsNot Nothing And headerLabelDummy IsNot Nothing Then
                ' create duplicate of the HeaderLabelDummy and set Location
                Dim headerTitleLabel As New XRLabel
                ' Names are built from the property name. The detail label name, PropertyName &
                ' "Label", is exactly what the generated script refers to, so the two must stay in
                ' step.
                headerTitleLabel.Name = fm.PropertyName & _C("Title")
                headerTitleLabel.Text = fm.ReportText
                headerTitleLabel.TextAlignment = fm.TextAlignment
                headerTitleLabel.Font = headerLabelDummy.GetEffectiveFont
                headerBand.Controls.Add(headerTitleLabel)

                headerTitleLabel.LeftF = headerX
                headerTitleLabel.TopF = headerLabelDummy.TopF
                headerTitleLabel.HeightF = headerLabelDummy.HeightF
                headerTitleLabel.WidthF = fm.Width
            End If

            If headerBand IsNot Nothing And headerUnitDummy IsNot Nothing And fm.Unit <> "" Then
                ' create duplicate of the HeaderUnitDummy and set Location
                Dim unitLabel As New XRLabel
                unitLabel.Name = fm.PropertyName & _C("Unit")
                ' Unit text is shown in parentheses, for example "(Stk.)", and it shares the
                ' column's width and alignment so it stays under its title.
                unitLabel.Text = _T("(%1)", fm.Unit)
                unitLabel.TextAlignment = fm.TextAlignment
                unitLabel.Font = headerUnitDummy.GetEffectiveFont
                headerBand.Controls.Add(unitLabel)

                unitLabel.LeftF = headerX
                unitLabel.TopF = headerUnitDummy.TopF
                unitLabel.HeightF = headerUnitDummy.HeightF
                unitLabel.WidthF = fm.Width
            End If

            If detailBand IsNot Nothing And detailLabelDummy IsNot Nothing Then
                ' create duplicate of the DetailLabelDummy and set Location, Width, Formatstring, Binding
                Dim detailLabel As New XRLabel
                detailLabel.Name = fm.PropertyName & _C("Label")
                ' Binds the label's Text to the row property with the catalogue format string. The
                ' script may replace that format per row before printing.
                detailLabel.DataBindings.Add(New XRBinding(_C("Text"), dataSource, fm.PropertyName, fm.FormatString))
                detailLabel.TextAlignment = fm.TextAlignment
                detailLabel.Font = detailLabelDummy.GetEffectiveFont
                ' Keeps the FieldMap on the label, so later code can map a detail label back to
                ' its column definition.
                detailLabel.Tag = fm
                detailBand.Controls.Add(detailLabel)


                detailLabel.LeftF = detailX
                detailLabel.TopF = detailLabelDummy.TopF
                detailLabel.HeightF = detailLabelDummy.HeightF
                detailLabel.WidthF = fm.Width

            End If

            headerX += fm.Width + FieldSpacing
            detailX += fm.Width + FieldSpacing
        Next

        ' The script source is assigned only after the script language is set to Visual Basic,
        ' because the generated script is VB code.
        ret.ScriptsSource = ""
        ret.ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
        ret.ScriptsSource = GetScriptSource()

        Return ret
    End Function

    ''' <summary>
    ''' Generates a Detail_BeforePrint script that reads the current row and rewrites the binding
    ''' format string of each column that needs per-row formatting. If the row is Nothing, the
    ''' script returns before changing anything. Only fields with UseAmountDecimals or
    ''' EstimationPrefix get statements, so with neither the handler just contains the row check.
    ''' </summary>
    Private Function GetScriptSource() As String
        Dim ret As String = ""

        ret &= _C("Private Sub Detail_BeforePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)") & vbCrLf
        ret &= _C("  Dim item As Object = Me.GetCurrentRow()") & vbCrLf
        ret &= _C("  If item Is Nothing Then Return") & vbCrLf

        ret &= vbCrLf

        For Each fm As FieldMap In mSelectedFields.Where(Function(qItem) qItem.UseAmountDecimals Or qItem.EstimationPrefix)
            Dim formatStringBound As String = fm.FormatString
            If fm.UseAmountDecimals Then
                ' The embedded quotes close and reopen the string literal inside the generated
                ' code, so the script evaluates to "{0:n" & item.AmountDecimals & "}". A row with
                ' AmountDecimals = 2 therefore formats as {0:n2}.
                formatStringBound = _C("{0:n"" & item.AmountDecimals & ""}")
            End If
            ' A field with no format string still needs a valid format to prefix, so it falls back
            ' to plain {0}.
            If formatStringBound = "" Then formatStringBound = _C("{0}")

            Dim formatStringEstimated As String
            If fm.EstimationPrefix Then
                ' Wraps the bound format in the "ca. %1" template. For example, {0} becomes "ca.
                ' {0}", and the value prints as "ca. " followed by the value.
                formatStringEstimated = _T("ca. %1", formatStringBound)
            Else
                formatStringEstimated = formatStringBound
            End If

            ' Estimated fields switch between the prefixed format and the plain format on each
            ' row. Because BeforePrint runs once per row, a row that is not in State 2 must reset
            ' the format explicitly, or it would keep the previous row's prefix.
            If fm.EstimationPrefix Then
                ret &= _C("If item.State = 2 Then") & vbCrLf
                ret &= fm.PropertyName & _C("Label.DataBindings(""Text"").FormatString = """) & formatStringEstimated & """" & vbCrLf
                ret &= _C("Else") & vbCrLf
                ret &= fm.PropertyName & _C("Label.DataBindings(""Text"").FormatString = """) & formatStringBound & """" & vbCrLf
                ret &= _C("End If") & vbCrLf
            Else
                ret &= fm.PropertyName & _C("Label.DataBindings(""Text"").FormatString = """) & formatStringBound & """" & vbCrLf
            End If
        Next
        ret &= _C("End Sub") & vbCrLf


        Return ret
    End Function

    ''' <summary>
    ''' Auto-fit is only allowed while the content fits on some A2-or-smaller paper. When
    ''' GetPaperInfo reports oversize, auto-fit is turned off. This also reads mSelectedFields, so a
    ''' selection must be set first.
    ''' </summary>
    Public Overrides ReadOnly Property UseAutoFitPageWidth As Boolean
        Get
            Return Not GetPaperInfo(GetRequiredContentWidth).Oversize
        End Get
    End Property

    ''' <summary>
    ''' Result of the paper choice: the paper size, whether it is turned landscape, and whether the
    ''' content is wider even than A2 landscape.
    ''' </summary>
    Private Class PaperInfo
        Public Property Landscape As Boolean
        Public Property PaperKind As System.Drawing.Printing.PaperKind
        Public Property Oversize As Boolean

        Public Sub New()

        End Sub
        Public Sub New(paperKind As System.Drawing.Printing.PaperKind, landscape As Boolean, oversize As Boolean)
            Me.Landscape = landscape
            Me.PaperKind = paperKind
            Me.Oversize = oversize
        End Sub
    End Class

    ''' <summary>
    ''' Tries the paper options from smallest to largest: A4 portrait, then A4 landscape, A3
    ''' portrait, A3 landscape, A2 portrait and A2 landscape. Each option adds its own margins to
    ''' the content width. The comparison is strict, so a total exactly equal to the paper width
    ''' moves to the next option. For example, content 1900 needs 2230 in portrait, which does not
    ''' fit A4 at 2100, but needs 2160 in landscape, which fits within 2970, so A4 landscape is
    ''' chosen.
    ''' </summary>
    Private Function GetPaperInfo(requiredContentWidth As Integer) As PaperInfo
        Dim reqWidthPortrait As Integer = requiredContentWidth + PageMarginsPortrait.Left + PageMarginsPortrait.Right
        Dim reqWidthLandscape As Integer = requiredContentWidth + PageMarginsLandscape.Left + PageMarginsLandscape.Right

        If reqWidthPortrait < GetPaperSize(System.Drawing.Printing.PaperKind.A4, False).Width Then
            Return New PaperInfo(System.Drawing.Printing.PaperKind.A4, False, False)
        ElseIf reqWidthLandscape < GetPaperSize(System.Drawing.Printing.PaperKind.A4, True).Width Then
            Return New PaperInfo(System.Drawing.Printing.PaperKind.A4, True, False)
        ElseIf reqWidthPortrait < GetPaperSize(System.Drawing.Printing.PaperKind.A3, False).Width Then
            Return New PaperInfo(System.Drawing.Printing.PaperKind.A3, False, False)
        ElseIf reqWidthLandscape < GetPaperSize(System.Drawing.Printing.PaperKind.A3, True).Width Then
            Return New PaperInfo(System.Drawing.Printing.PaperKind.A3, True, False)
        ElseIf reqWidthPortrait < GetPaperSize(System.Drawing.Printing.PaperKind.A2, False).Width Then
            Return New PaperInfo(System.Drawing.Printing.PaperKind.A2, False, False)
        ElseIf reqWidthLandscape < GetPaperSize(System.Drawing.Printing.PaperKind.A2, True).Width Then
            Return New PaperInfo(System.Drawing.Printing.PaperKind.A2, True, False)
        Else
            ' Past A2 landscape the largest paper is still used, but it is flagged as oversize so
            ' that UseAutoFitPageWidth turns off.
            Return New PaperInfo(System.Drawing.Printing.PaperKind.A2, True, True)
        End If
    End Function

    ''' <summary>
    ''' Returns the ISO A-series dimensions in tenths of a millimetre, matching the report unit.
    ''' Landscape swaps width and height. Any paper kind other than A4, A3 or A2 throws an
    ''' ArgumentException.
    ''' </summary>
    Private Function GetPaperSize(paperKind As System.Drawing.Printing.PaperKind, landscape As Boolean) As System.Drawing.Size
        Dim ret As System.Drawing.Size

        Select Case paperKind
        Case System.Drawing.Printing.PaperKind.A4
            ret = New System.Drawing.Size(2100, 2970)
        Case System.Drawing.Printing.PaperKind.A3
            ret = New System.Drawing.Size(2970, 4200)
        Case System.Drawing.Printing.PaperKind.A2
            ret = New System.Drawing.Size(4200, 5940)
        Case Else
            Throw New ArgumentException
        End Select

        If landscape Then
            ret = New System.Drawing.Size(ret.Height, ret.Width)
        End If

        Return ret
    End Function
End Class
End Namespace
