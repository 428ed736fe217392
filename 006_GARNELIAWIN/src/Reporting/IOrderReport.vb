Imports GARNELIA.WIN.DB

Namespace Reporting
''' <summary>
''' GetCurrentData is typed As Object, so callers must cast the result to the IList it delivers.
''' </summary>
Public Interface IOrderReport
    ''' <summary> Liefert die Datenquelle der Betragsarbeiten als <see cref="IList" />. </summary>
    Function GetCurrentData(app As Application, options As OrderDataSourceArgument, progressInfo As IProgress) As Object
End Interface
End Namespace
