Imports GARNELIA.WIN.DB.DTO

Partial Class frmSettings

    ''' <summary>Fills the pages from the database and the service.</summary>
    Private Sub frmSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ConfigPassword = ConfigurationOld.GetConfigPassword(gDB)
        ReloadViews()
        ReloadMarkerTemplates(0)
        grdReports.DataSource = GetReportDataSource()
        LoadCompanyLogo()
        SetDialogState()
    End Sub

    Private Sub ReloadViews()
        Dim focused = TryCast(Page02ViewGridView.GetFocusedRow(), ViewInfo)
        Page02ViewGrid.DataSource = gService.GetAllViews().Where(Function(v) v.Id <> 0).ToList()
        If focused IsNot Nothing Then FocusViewId(focused.Id)
        SetDialogState()
    End Sub

    Private Sub FocusViewId(viewId As Integer)
        Dim index = GetViewsDataSource().FindIndex(Function(v) v.Id = viewId)
        If index >= 0 Then Page02ViewGridView.FocusedRowHandle = index
    End Sub

    ''' <summary>Reloads the templates and moves the focus by offset rows (after a move up or down).</summary>
    Private Sub ReloadMarkerTemplates(offset As Integer)
        Dim index = viewMarkerTemplate.FocusedRowHandle
        Dim templates As List(Of MarkerTemplateProperties) = gApp.BO.MarkerTemplate.GetAll().OrderBy(Function(t) t.DisplayOrder).ToList()
        grdMarkerTemplate.DataSource = templates
        If templates.Count > 0 Then viewMarkerTemplate.FocusedRowHandle = Math.Max(0, Math.Min(templates.Count - 1, index + offset))
        SetDialogState()
    End Sub

    Private Sub SaveCompanyLogo()
        If Not CompanyLogoModified Then Return
        gDB.Execute(Translate._C("UPDATE [setting] SET [companyLogo]=?"), CompanyLogoContent)
        CompanyLogoModified = False
    End Sub

    Private Function SaveSettings() As Boolean
        SaveCompanyLogo()
        Return True
    End Function

End Class
