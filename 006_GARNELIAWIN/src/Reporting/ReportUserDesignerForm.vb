Namespace Reporting
Partial Public Class ReportUserDesignerForm

    Public Sub New()
        InitializeComponent()
        ' Translation works on the controls that InitializeComponent creates, so it must come
        ' after that call.
        TranslateControls()
        AddHandler Load, AddressOf ReportUserDesignerForm_Load
        AddHandler FormClosed, AddressOf ReportUserDesigner_FormClosed
        AddHandler ReportDesigner1.DesignPanelLoaded, AddressOf ReportDesigner1_DesignPanelLoaded
    End Sub

End Class
End Namespace
