Imports GARNELIA.WIN.DB
Imports GARNELIA.WIN.DB.DTO
Imports GARNELIA.WIN.UI.ReportPanel

Namespace Reporting
''' <summary>
''' The returned Object holds an IList of this report's row types and must be cast.
''' </summary>
Public Interface ISlaveRuntimeReport

    ''' <summary> Lädt die aktuellen Daten. </summary>
    ''' <returns> <see cref="IList" /> mit den angepassten Rowtypes des Reportes. </returns>
    Function GetCurrentData(app As Application, options As SlaveRuntimeDataSourceArgument, progressInfo As IProgress) As Object

End Interface
End Namespace
