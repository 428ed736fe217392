' Event handlers and helpers for the settings dialog, covering marker templates, the configuration
' password, reports, the company logo, views, colours, slave states and the default shift entry.
' They call the business layer through gApp.BO, gService and ConfigurationOld, then reload the
' affected grid. SetDialogState is the shared refresh point: handlers that change data or focus
' call it, directly or through a FocusedRowChanged event, so that button enablement follows the
' focused rows. The Edit, Copy, Reset and Move handlers read the focused row directly and depend
' on SetDialogState having enabled their buttons only while a suitable row is focused.
Imports DevExpress.Accessibility
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports GARNELIA.WIN.DB
Imports GARNELIA.WIN.DB.DTO
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.Reporting
Imports GARNELIA.WIN.UI

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Value pair whose ToString returns only Text, so a list or combo box bound to these entries
    ''' shows the text while Id stays available.
    ''' </summary>
    Private Structure SlaveEntry

        Public Id As Integer

        Public Text As String

        ''' <summary>
        ''' The string nId is converted to Integer on assignment, so it must hold a numeric value.
        ''' </summary>
        Sub New(nId As String, sText As String)
            Id = nId
            Text = sText
        End Sub

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Structure

    Partial Private Class HideModuleRow
        ''' <summary>
        ''' Row object pairing a configuration key and a function name with an Enabled flag.
        ''' </summary>
        Public Property ConfigKey As String

        Public Property FunctionName As String

        Public Property Enabled As Boolean
    End Class

    ''' <summary>
    ''' Moves the focused marker template one place up or down and reloads the list, passing -1 or
    ''' +1 as the direction of the move; does nothing when no row is focused.
    ''' </summary>
    Private Sub MoveMarkerTemplate(up As Boolean)
        Dim template = DirectCast(viewMarkerTemplate.GetFocusedRow(), MarkerTemplateProperties)
        If template Is Nothing Then Return
        ' The display order is normalized before every move, so MoveUp and MoveDown always start
        ' from the current ordering in the business layer.
        gApp.BO.MarkerTemplate.NormalizeDisplayOrder()
        If up Then
            gApp.BO.MarkerTemplate.MoveUp(template.Id.Value)
        Else
            gApp.BO.MarkerTemplate.MoveDown(template.Id.Value)
        End If
        ReloadMarkerTemplates(IIf(up, -1, +1))
    End Sub

    ''' <summary>
    ''' Recomputes the enabled state of the buttons on the marker-template, password, report and
    ''' view pages from the current focus and data, then lets the shift administration update its
    ''' own controls.
    ''' </summary>
    Private Sub SetDialogState()
        Dim view = TryCast(viewReports.GetFocusedRow(), ReportRow)
        Dim hasSelectedItem = viewMarkerTemplate.GetFocusedRow() IsNot Nothing
        Dim markerTemplateIsFirst = False
        Dim markerTemplateIsLast = False
        Dim reportsHaveSelectedItem = view IsNot Nothing
        Dim dsMarkerTemplate As List(Of MarkerTemplateProperties)

        If hasSelectedItem Then
            dsMarkerTemplate = grdMarkerTemplate.DataSource

            ' Comparison is by reference against the bound list, so the grid must be bound to this
            ' same list object. Example: with three templates and the third focused, Up stays
            ' enabled and Down is disabled.
            If viewMarkerTemplate.GetFocusedRow() Is dsMarkerTemplate.First() Then markerTemplateIsFirst = True
            If viewMarkerTemplate.GetFocusedRow() Is dsMarkerTemplate.Last() Then markerTemplateIsLast = True
        End If

        ' MarkerTemplate
        btnAddMarkerTemplate.Enabled = True
        btnEditMarkerTemplate.Enabled = hasSelectedItem
        btnDeleteMarkerTemplate.Enabled = hasSelectedItem
        btnMoveUpMarkerTemplate.Enabled = hasSelectedItem And Not markerTemplateIsFirst
        btnMoveDownMarkerTemplate.Enabled = hasSelectedItem And Not markerTemplateIsLast

        ' Passwort
        If ConfigPassword = "" Then
            btnDeletePassword.Enabled = False
        Else
            btnDeletePassword.Enabled = True
        End If

        ' Report
        btnEditReport.Enabled = reportsHaveSelectedItem
        ' Reset is offered only for a focused report whose provider reports a custom version,
        ' which is why btnResetReport_Click reads the focused row without a check.
        If view IsNot Nothing Then
            btnResetReport.Enabled = view.Provider.IsCustomReport
        Else
            btnResetReport.Enabled = False
        End If

        '  View
        Dim vis = GetViewsDataSource()
        Dim selectedView = DirectCast(Page02ViewGridView.GetFocusedRow(), ViewInfo)
        Dim hasView = selectedView IsNot Nothing
        ' FirstOrDefault and LastOrDefault return Nothing on an empty list, but hasView is then
        ' False as well, so all view buttons end up disabled.
        Dim firstSelected = vis.FirstOrDefault() Is selectedView
        Dim lastSelected = vis.LastOrDefault() Is selectedView

        Page02MoveViewUpButton.Enabled = hasView AndAlso Not firstSelected
        Page02MoveViewDownButton.Enabled = hasView AndAlso Not lastSelected
        Page02EditViewButton.Enabled = hasView
        Page02DeleteViewButton.Enabled = hasView
        Page02CopyViewButton.Enabled = hasView

        ShiftAdministration.SetControlState()
    End Sub

    Private Function GetViewsDataSource() As List(Of ViewInfo)
        Return DirectCast(Page02ViewGrid.DataSource, List(Of ViewInfo))
    End Function

    Private Sub viewMarkerTemplate_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles viewMarkerTemplate.FocusedRowChanged
        SetDialogState()
    End Sub

    Private Sub btnDeleteMarkerTemplate_Click(sender As Object, e As EventArgs) Handles btnDeleteMarkerTemplate.Click
        Dim template = DirectCast(viewMarkerTemplate.GetFocusedRow(), MarkerTemplateProperties)
        If template Is Nothing Then Return

        ' Deletion is refused up front when the business layer reports that the template is still
        ' in use, and no confirmation is shown in that case.
        If Not gApp.BO.MarkerTemplate.CanDelete(template.Id.Value) Then
            MsgBox(Translate._T("Der Störgrund kann nicht gelöscht werden, weil er in einem Kommentar verwendet wird."),
                   MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, gsAppTitle)
            Return
        End If
        ' DefaultButton2 makes "No" the default answer, so pressing Enter does not delete.
        If MsgBox(Translate._T("Möchten Sie wirklich den Eintrag '%1' löschen?", template.Name),
                  MsgBoxStyle.Question + MsgBoxStyle.YesNo +
                  MsgBoxStyle.DefaultButton2, gsAppTitle) = MsgBoxResult.Yes Then
            gApp.BO.MarkerTemplate.Delete(template.Id.Value)
            ReloadMarkerTemplates(0)
        End If
    End Sub

    Private Sub btnAddMarkerTemplate_Click(sender As Object, e As EventArgs) Handles btnAddMarkerTemplate.Click
        Dim modalDialog = New frmEditMarkerTemplate()
        Dim marker As MarkerTemplateProperties = Nothing
        ' Passing Nothing opens the editor for a new template. After a confirmed save the list is
        ' reloaded and focus moves to its last row.
        If modalDialog.ShowDialog(marker, Me) Then
            ReloadMarkerTemplates(0)
            viewMarkerTemplate.MoveLast()
        End If
    End Sub

    Private Sub btnEditMarkerTemplate_Click(sender As Object, e As EventArgs) Handles btnEditMarkerTemplate.Click
        EditFocusedMarkerTemplate()
    End Sub

    Private Sub grdMarkerTemplate_DoubleClick(sender As Object, e As EventArgs) Handles grdMarkerTemplate.DoubleClick
        EditFocusedMarkerTemplate()
    End Sub

    ''' <summary>
    ''' Shared by the Edit button and double-click on the grid; reloads only when the editor reports
    ''' a save.
    ''' </summary>
    Private Sub EditFocusedMarkerTemplate()
        Dim modalDialog = New frmEditMarkerTemplate()
        Dim marker = DirectCast(viewMarkerTemplate.GetFocusedRow(), MarkerTemplateProperties)
        If marker Is Nothing Then Return
        If modalDialog.ShowDialog(marker, Me) Then
            ReloadMarkerTemplates(0)
        End If
    End Sub

    Private Sub btnEnterPassword_Click(sender As Object, e As EventArgs) Handles btnEnterPassword.Click
        Dim changePasswortDialog As New frmChangePassword
        ' The stored password is read from the database and handed to the dialog along with
        ' ConfigPassword. Only a confirmed dialog writes ConfigPassword back.
        Dim sCurrentPW = ConfigurationOld.GetConfigPassword(gDB)
        If changePasswortDialog.ShowDialog(sCurrentPW, ConfigPassword, Me) Then
            ConfigurationOld.SetConfigPassword(gDB, ConfigPassword)
        End If
        ' Runs whether or not the dialog was confirmed, so the Delete Password button reflects the
        ' current ConfigPassword.
        SetDialogState()
    End Sub

    Private Sub btnDeletePassword_Click(sender As Object, e As EventArgs) Handles btnDeletePassword.Click
        If MsgBox(Translate._T("Möchten Sie das Passwort wirklich löschen?"),
             MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, gsAppTitle) = MsgBoxResult.No Then Exit Sub
        ConfigPassword = ""
        ConfigurationOld.SetConfigPassword(gDB, ConfigPassword)
        SetDialogState()
    End Sub

    Private Sub btnDBAssistent_Click(sender As Object, e As EventArgs) Handles btnDBAssistent.Click
        If MsgBox(Translate._T("Um den Datenbankassistent auszuführen muss GARNELIA-WIN beendet werden." + vbNewLine + vbNewLine +
                               "Möchten Sie fortfahren?"),
                  MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                  gsAppTitle) = MsgBoxResult.No Then
            Return
        End If

        ' Settings are saved before the wizard starts, and a failed save aborts the whole action.
        ' If the wizard then fails to start, the settings stay saved and the dialog remains open.
        If Not SaveSettings() Then Return

        Try
            Process.Start(Configuration.DBWizardExePath)
        Catch ex As Exception
            MsgBox(Translate._T("Der Assistent für die Datenbankeinrichtung konnte nicht gestartet werden." + vbNewLine + vbNewLine +
                                "Fehlerdetails: %1", ex.Message),
                   MsgBoxStyle.Exclamation, gsAppTitle)
            Return
        End Try

        ' Closing with OK and mbRequireExit set tells the caller that the application has to be
        ' ended for the wizard.
        mbRequireExit = True
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub btnSelectLogo_Click(sender As Object, e As EventArgs) Handles btnSelectLogo.Click
        Dim ofd As OpenFileDialog = New OpenFileDialog
        ofd.Title = Translate._T("Firmenlogo wählen ...")
        ofd.RestoreDirectory = True
        ofd.SupportMultiDottedExtensions = True
        ofd.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
        ofd.Filter = Util.GetFileDialogImageFilter()

        If ofd.ShowDialog = DialogResult.OK Then
            Dim sPath As String = ofd.FileName
            Dim byteContent As Byte()
            Try
                Dim fi = New IO.FileInfo(sPath)
                ' Files over 1 MB (1 * 1024 * 1024 = 1,048,576 bytes) and images wider than 2000
                ' pixels are rejected. The decoded image is only used for the width check and is
                ' disposed; the raw bytes are kept.
                If fi.Length > 1 * 1024 * 1024 Then Throw New CompanyLogoFormatException
                byteContent = IO.File.ReadAllBytes(sPath)
                Using img = Drawing.Util.ImageFromArray(byteContent)
                    If img.Width > 2000 Then Throw New CompanyLogoFormatException
                End Using
            Catch ex As UserMessageException
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, gsAppTitle)
                Return
            Catch ex As Exception
                MsgBox(Translate._T("Die Bilddatei konnte nicht geöffnet werden." + vbNewLine + vbNewLine +
                                    "Fehlerdetails:" + vbNewLine + "%1", ex.Message),
                       MsgBoxStyle.Exclamation, gsAppTitle)
                Return
            End Try
            SetCompanyLogo(byteContent, True)
        End If
    End Sub

    Private Sub LoadCompanyLogo()
        SetCompanyLogo(ConfigurationOld.GetCompanyLogoRaw(gDB), False)
    End Sub

    ''' <summary>
    ''' Content and the modified flag are stored before decoding. If the bytes cannot be decoded,
    ''' they are still kept but the picture box keeps its previous image.
    ''' </summary>
    Private Sub SetCompanyLogo(imageContent As Byte(), modified As Boolean)
        CompanyLogoContent = imageContent
        CompanyLogoModified = modified
        Dim img As Image
        Try
            img = Drawing.Util.ImageFromArray(imageContent)
        Catch ex As Exception
            Return
        End Try
        ' Scaled to the box size minus 2 pixels. Example: a 202 x 102 box gets an image fitted
        ' into 200 x 100.
        picCompanyLogo.Image = Reporting.Util.GetScaledLogoImage(img, picCompanyLogo.Width - 2, picCompanyLogo.Height - 2)
    End Sub

    Private Sub btnEditReport_Click(sender As Object, e As EventArgs) Handles btnEditReport.Click
        Dim row = DirectCast(viewReports.GetFocusedRow(), ReportRow)
        If row Is Nothing Then Return

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Logo aktualisieren, falls es geändert wurde.
        SaveCompanyLogo()

        ' The wait cursor stays on while the designer form is created and the report is loaded,
        ' and it is reset before the modal designer is shown.
        Dim form = New ReportUserDesignerForm()
        form.OpenReport(row.Provider)
        System.Windows.Forms.Cursor.Current = Cursors.Default
        form.ShowDialog(gfMain)

        ' Editing can turn a report into a custom report, so the Reset button state is recomputed
        ' afterwards.
        SetDialogState()
    End Sub

    Private Sub btnResetReport_Click(sender As Object, e As EventArgs) Handles btnResetReport.Click
        Dim row = DirectCast(viewReports.GetFocusedRow(), ReportRow)
        If MsgBox(Translate._T("Möchten Sie wirklich alle Änderungen in dem Report '%1' löschen?", row.Name),
                  MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, gsAppTitle) <> MsgBoxResult.Yes Then
            Exit Sub
        End If
        ' After a confirmed reset the button states are refreshed first, then success is reported.
        row.Provider.ResetReport()
        SetDialogState()
        MsgBox(Translate._T("Der Report '%1' wurde erfolgreich zurückgesetzt.", row.Name), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, gsAppTitle)
    End Sub

    Private Sub viewReports_DoubleClick(sender As Object, e As EventArgs) Handles viewReports.DoubleClick
        ' Routed through the Edit button so that double-click and button share one code path.
        btnEditReport.PerformClick()
    End Sub

    Private Sub viewReports_FocusedRowChanged(ByVal sender As Object, ByVal e As FocusedRowChangedEventArgs) Handles viewReports.FocusedRowChanged
        SetDialogState()
    End Sub

    ''' <summary>
    ''' Builds one row per report provider, showing its localized display name and keeping the
    ''' provider for editing and resetting.
    ''' </summary>
    Private Function GetReportDataSource() As List(Of ReportRow)
        Dim res As New List(Of ReportRow)
        For Each rp In Reporting.Util.GetReportProvider()
            Dim row As New ReportRow
            row.Name = rp.LocalizedDisplayName
            row.Provider = rp
            res.Add(row)
        Next
        Return res
    End Function

    Private Sub btnResetLogo_Click(sender As Object, e As EventArgs) Handles btnResetLogo.Click
        If MsgBox(Translate._T("Mochten Sie wirklich das Firmenlogo zurücksetzen?"),
                  MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, gsAppTitle) <> MsgBoxResult.Yes Then
            Exit Sub
        End If
        ' The logo is reset in the database and then reloaded from there with modified set to
        ' False.
        ConfigurationOld.ResetCompanyLogo(gDB)
        LoadCompanyLogo()
        MsgBox(Translate._T("Das Firmenlogo wurde erfolgreich zurückgesetzt."), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, gsAppTitle)
    End Sub

    Private Sub btnStartWINtoApplication_Click(sender As Object, e As EventArgs) Handles btnStartWINtoApplication.Click
        Dim sApp As String = Configuration.GetWinToApplicationPath()

        ' A missing executable is reported without trying to start it.
        If Not IO.File.Exists(sApp) Then
            MsgBox(Translate._T("Die Anwendung WINtoApplication wurde nicht gefunden." + vbNewLine +
                                "Bitte prüfen Sie, ob die Datei existiert."), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, gsAppTitle)
        Else
            Try
                Dim p As New Process
                Dim si As New ProcessStartInfo

                si.FileName = sApp
                si.Arguments = Translate._C("-s")
                si.UseShellExecute = True
                si.CreateNoWindow = True

                p.StartInfo = si
                p.Start()
            Catch tiex As Threading.ThreadInterruptedException
                Throw
            Catch taex As Threading.ThreadAbortException
                Throw
            Catch ex As Exception
                MsgBox(Translate._T("Fehler beim Aufruf der Anwendung WINtoApplication." + vbNewLine + vbNewLine +
                                    "Fehlerbeschreibung:" + vbNewLine +
                                    "---" + vbNewLine +
                                    "%1", ex.Message.ToString()) _
                       , MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, gsAppTitle)
                Log.Error("frmSettings-btnStartWINtoApplication_Click: Fehler beim Aufruf der Anwendung WINtoApplication", ex)
            End Try
        End If
    End Sub

    Private Sub Page02ViewGridView_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles Page02ViewGridView.PopupMenuShowing
        ' Suppresses the grid's built-in context menu on the views grid.
        e.Allow = False
    End Sub

#Region "Page 02 - Ansichten"

    Private Sub Page02AddViewButton_Click(sender As Object, e As EventArgs) Handles Page02AddViewButton.Click
        ' Id 0 in Add mode creates a new view. After a confirmed save the list is reloaded and
        ' focus moves to the created view's id.
        Using frm = New EditViewForm(0, False, "", SaveDTOMode.Add, gService)
            If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

            ReloadViews()
            FocusViewId(frm.ResultView.Id)
        End Using
    End Sub

    Private Sub Page02EditViewButton_Click(sender As Object, e As EventArgs) Handles Page02EditViewButton.Click
        Dim v = DirectCast(Page02ViewGridView.GetFocusedRow(), ViewInfo)
        ' The focused view is used without a check because the Edit button is enabled only while a
        ' view is focused. The reload runs after the editor form is disposed, and only when it was
        ' confirmed.
        Using frm = New EditViewForm(v.Id, False, v.Name, SaveDTOMode.Update, gService)
            If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        End Using

        ReloadViews()
    End Sub

    Private Sub Page02DeleteViewButton_Click(sender As Object, e As EventArgs) Handles Page02DeleteViewButton.Click
        Dim item = DirectCast(Page02ViewGridView.GetFocusedRow(), ViewInfo)
        If item Is Nothing Then Return

        Dim startViewId As Integer? = Nothing
        If Page01AutostartViewListBox.SelectedItem IsNot Nothing Then
            startViewId = DirectCast(Page01AutostartViewListBox.SelectedItem, ViewInfo).Id
        End If

        Dim text As String

        ' The warning is extended when the view about to be deleted is the one selected as
        ' autostart view on page 01.
        If startViewId.HasValue AndAlso startViewId.Value = item.Id Then
            text = Translate._T("Möchten Sie die Ansicht '%1' wirklich löschen?" + vbNewLine +
                                "Beachten Sie, dass die Ansicht als Autostartansicht festgelegt ist.", item.NameWithoutHotkey)
        Else
            text = Translate._T("Möchten Sie die Ansicht '%1' wirklich löschen?", item.NameWithoutHotkey)
        End If

        If MsgBox(text, MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2, MessageBoxIcon.Exclamation, Me) <> Windows.Forms.DialogResult.Yes Then Exit Sub

        gService.DeleteView(item.Id)
        ReloadViews()
    End Sub

    Private Sub Page02CopyViewButton_Click(sender As Object, e As EventArgs) Handles Page02CopyViewButton.Click
        Dim v = DirectCast(Page02ViewGridView.GetFocusedRow(), ViewInfo)
        ' The True flag with Add mode opens the editor on the focused view's data as a new copy,
        ' which is focused after the reload.
        Using frm = New EditViewForm(v.Id, True, v.Name, SaveDTOMode.Add, gService)
            If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

            ReloadViews()
            FocusViewId(frm.ResultView.Id)
        End Using
    End Sub

    Private Sub Page02MoveViewUpButton_Click(sender As Object, e As EventArgs) Handles Page02MoveViewUpButton.Click
        Dim dataSource = DirectCast(Page02ViewGrid.DataSource, List(Of ViewInfo))

        Dim view = DirectCast(Page02ViewGridView.GetFocusedRow(), ViewInfo)
        ' Swaps numbers with the previous entry in the bound list. Example: the view at index 2
        ' swaps with index 1. The Up button is disabled for the first entry, so the index stays at
        ' 1 or more.
        Dim viewToSwap = dataSource(dataSource.IndexOf(view) - 1)

        gService.SwapViewNumber(viewToSwap.Id, view.Id)

        ReloadViews()
    End Sub

    Private Sub Page02MoveViewDownButton_Click(sender As Object, e As EventArgs) Handles Page02MoveViewDownButton.Click
        Dim dataSource = DirectCast(Page02ViewGrid.DataSource, List(Of ViewInfo))

        Dim view = DirectCast(Page02ViewGridView.GetFocusedRow(), ViewInfo)
        ' Mirror of the Up handler: swaps with the next entry, and the Down button is disabled for
        ' the last entry.
        Dim viewToSwap = dataSource(dataSource.IndexOf(view) + 1)

        gService.SwapViewNumber(viewToSwap.Id, view.Id)

        ReloadViews()
    End Sub

    Private Sub Page02ViewGridView_DoubleClick(sender As Object, e As EventArgs) Handles Page02ViewGridView.DoubleClick
        ' Hit-testing at the mouse position limits editing to double-clicks on a row or a cell,
        ' not on headers or empty grid space.
        Dim pt = Page02ViewGridView.GridControl.PointToClient(Control.MousePosition)
        Dim hitInfo As GridHitInfo = Page02ViewGridView.CalcHitInfo(pt)
        If hitInfo.InRow Or hitInfo.InRowCell Then
            Page02EditViewButton.PerformClick()
        End If
    End Sub

    Private Sub Page02ViewGridView_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles Page02ViewGridView.FocusedRowChanged
        ' While mPage02IgnoreFocusItemChanged is set, focus changes do not refresh the buttons.
        If mPage02IgnoreFocusItemChanged Then Exit Sub
        SetDialogState()
    End Sub

#End Region

    Private Sub SaveLinkFileButton_Click(sender As Object, e As EventArgs) Handles SaveLinkFileButton.Click
        Dim connExport = Util.GetConnectInfoExport()
        ' The password in the exported connection data is encrypted with EncryptSymmetricPW before
        ' the link file is written.
        connExport.Password = Encryption.EncryptSymmetricPW(connExport.Password)
        Try
            Util.ExportLinkFile(Me, connExport)
            MsgBox(Translate._T("Die Linkdatei wurde erfolgreich gespeichert."), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, gsAppTitle)
        Catch ex As UserAbortException
            MsgBox(Translate._T("Die Linkdatei wurde nicht gespeichert."), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, gsAppTitle)
        Catch ex As Exception When Not Util.IsThreadAbortException(ex)
            MsgBox(Translate._T("Die Datei konnte nicht gespeichert werden." + vbNewLine + vbNewLine +
                                "Fehlerdetails: %1", ex.Message),
                   MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, gsAppTitle)
            Return
        End Try
    End Sub

    Private Sub Page09OffTextColorButton_Click(sender As Object, e As EventArgs) Handles Page09OffTextColorButton.Click
        SetBackColorFromPicker(Page09OffTextColor)
    End Sub

    Private Sub Page09ErrorTextColorButton_Click(sender As Object, e As EventArgs) Handles Page09ErrorTextColorButton.Click
        SetBackColorFromPicker(Page09ErrorTextColor)
    End Sub

    ''' <summary>
    ''' The dialog is loaded with the stored custom colours and the control's current colour. The
    ''' colour and the custom colours are written back only on OK.
    ''' </summary>
    Private Sub SetBackColorFromPicker(control As Control)
        UtilOld.LoadCustomColors(dlgSettingsColor)
        dlgSettingsColor.Color = control.BackColor
        Dim dresult = dlgSettingsColor.ShowDialog()
        If dresult = Windows.Forms.DialogResult.OK Then
            control.BackColor = dlgSettingsColor.Color
            UtilOld.SaveCustomColors(dlgSettingsColor)
        End If
    End Sub

    Private Sub InitializeStateCombo(cbo As ComboBoxEdit, currentState As String)
        ' Slave state names are loaded from the service on the first call only and reused for
        ' later combos.
        If mStateComboBoxEntries Is Nothing Then
            mStateComboBoxEntries = LoadSlaveStateNames()
        End If

        Dim items = cbo.Properties.Items
        items.BeginUpdate()

        Try
            items.Clear()

            ' Duplicates are skipped, then the fixed entries for on, off and connection error are
            ' appended if they are not already present.
            For Each s As String In mStateComboBoxEntries
                If Not items.Contains(s) Then
                    items.Add(s.Clone())
                End If
            Next

            If Not items.Contains(Translate._T("An")) Then items.Add(Translate._T("An"))
            If Not items.Contains(Translate.TranslateString("Aus")) Then items.Add(Translate.TranslateString("Aus"))
            If Not items.Contains(Translate.TranslateString("Verbindungsfehler")) Then items.Add(Translate.TranslateString("Verbindungsfehler"))

            ' An unknown current state is inserted at index 0 so that IndexOf finds it. Example:
            ' with states "Rüsten" and "Wartung" and current state "Pause", the items become
            ' Pause, Rüsten, Wartung, An, Aus, Verbindungsfehler, and index 0 is selected.
            If Not items.Contains(currentState) Then
                items.Insert(0, currentState)
            End If
        Finally
            ' EndUpdate runs in Finally so that the item list is never left in update mode after
            ' an exception.
            items.EndUpdate()
        End Try

        cbo.SelectedIndex = items.IndexOf(currentState)
    End Sub

    Private Function LoadSlaveStateNames() As IEnumerable(Of String)
        ' Only definitions for the Slave device type are used, and their names are sorted with the
        ' default string comparison.
        Dim stateNames As List(Of String) = gService.GetSlaveStateDefinitionsByDeviceType(DeviceTypeEnum.Slave).Select(Function(x) x.Name).ToList()
        stateNames.Sort()
        Return stateNames
    End Function

    Private Sub RgSchichtComboboxDefault_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SchichtComboboxDefaultRadioGroup.SelectedIndexChanged
        Dim nsel = SchichtComboboxDefaultRadioGroup.SelectedIndex
        ' The stored configuration value comes from the selected radio item's Value converted to
        ' Integer, not from its index, and it is written only when it differs from the current
        ' setting.
        Dim sel = CInt(SchichtComboboxDefaultRadioGroup.Properties.Items.Item(nsel).Value)

        If ConfigurationOld.DefaultShiftComboboxEntry <> sel Then
            ConfigurationOld.DefaultShiftComboboxEntry = sel
        End If
    End Sub

End Class
