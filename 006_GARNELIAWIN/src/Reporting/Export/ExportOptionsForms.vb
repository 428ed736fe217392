Namespace Reporting.Export

    ''' <summary>
    ''' Asks for the column separator of a CSV export.
    ''' </summary>
    Public Class CSVExportOptionsForm
        Inherits EditDialogBase

        Private ReadOnly cboSeparator As ComboBox = AddField(_T("Trennzeichen"), New ComboBox With {.Name = "cboSeparator"})

        Public Sub New()
            Text = _T("CSV-Export")
            ' The third entry is the translated word for tab, not a tab character; CsvOptions
            ' turns it back into vbTab.
            cboSeparator.Items.AddRange({";", ",", _C("Tab")})
            ' The semicolon is preselected.
            cboSeparator.SelectedIndex = 0
        End Sub

        Public ReadOnly Property CsvOptions As CSVExportOptions
            Get
                ' Text is read rather than the selected item, so whatever the box shows becomes
                ' the separator. Only an exact match of the translated tab word becomes vbTab;
                ' choosing the comma, for example, gives ",".
                Return New CSVExportOptions With {.Seperator = If(cboSeparator.Text = _C("Tab"), vbTab, cboSeparator.Text)}
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Asks whether an XLSX export holds only the raw data, with translated column captions and ISO dates,
    ''' and names the sheet. The choices are written into the options passed in.
    ''' </summary>
    Public Class XlsxExportOptionsForm
        Inherits EditDialogBase

        Private ReadOnly txtSheet As TextBox = AddField(_T("Tabellenblatt"), New TextBox With {.Name = "txtSheet"})
        Private ReadOnly chkRaw As CheckBox = AddField(_T("Nur Rohdaten"), New CheckBox With {.Name = "chkRaw"})
        Private ReadOnly chkCaptions As CheckBox = AddField(_T("Übersetzte Spaltennamen"), New CheckBox With {.Name = "chkCaptions"})
        Private ReadOnly chkIso As CheckBox = AddField(_T("Datum nach ISO 8601"), New CheckBox With {.Name = "chkIso"})
        ''' <summary>
        ''' These are the caller's option objects, which the dialog edits in place instead of
        ''' returning new ones.
        ''' </summary>
        Private ReadOnly mXlsxOptions As DevExpress.XtraPrinting.XlsxExportOptions
        Private ReadOnly mRawOptions As RawDataExportOptions

        Public Sub New(xlsxOptions As DevExpress.XtraPrinting.XlsxExportOptions, rawOptions As RawDataExportOptions)
            Text = _T("XLSX-Export")
            mXlsxOptions = xlsxOptions
            mRawOptions = rawOptions
            ' The controls start from the current values of the passed options.
            txtSheet.Text = xlsxOptions.SheetName
            chkRaw.Checked = rawOptions.OnlyRawDataExport
            chkCaptions.Checked = rawOptions.LocalizedColumnCaptions
            chkIso.Checked = rawOptions.DateTimesAsISO8601
        End Sub

        Protected Overrides Function ValidateInput() As Boolean
            ' The passed objects change only here, all four values together. The method always
            ' returns True, so no input is refused.
            mXlsxOptions.SheetName = txtSheet.Text
            mRawOptions.OnlyRawDataExport = chkRaw.Checked
            mRawOptions.LocalizedColumnCaptions = chkCaptions.Checked
            mRawOptions.DateTimesAsISO8601 = chkIso.Checked
            Return True
        End Function
    End Class

End Namespace
