' Contract describing how a report is offered for selection: display order, title, description and
' image.
Imports System.Drawing

Namespace Reporting
Public Interface IReportSelectionUI
    ReadOnly Property DisplayOrder As Integer
    ReadOnly Property Title As String
    ReadOnly Property Description As String
    ReadOnly Property Image As Image
End Interface
End Namespace
