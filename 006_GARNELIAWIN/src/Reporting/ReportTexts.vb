''' <summary>How a report is kept in the table [report] (column reportType).</summary>
Public Enum ReportFormatEnum
    Print = 0
End Enum

Namespace Reporting
    ''' <summary>Texts of the reports.</summary>
    Friend NotInheritable Class Text
        Friend Shared ReadOnly Property ConnectionError As String = Translate._T("Verbindungsfehler")
    End Class

    Partial Class ReportUserDesignerForm
        ''' <summary>The toolbox category of the project's own report controls.</summary>
        Friend Shared ReadOnly Property ToolbarCategoryText As String = Translate._T("GARNELIA-WIN")
    End Class
End Namespace
