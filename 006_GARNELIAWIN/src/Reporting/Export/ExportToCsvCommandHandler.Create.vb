Namespace Reporting.Export

    ''' <summary>
    ''' Creates the CSV command handler for the row type of a data source (a List(Of row type)).
    ''' </summary>
    Public Class ExportToCsvCommandHandler

        Public Shared Function Create(report As DevExpress.XtraReports.UI.XtraReport, dataSource As Object, exceptionHandler As IExceptionHandler) As Object
            If dataSource Is Nothing Then Throw New ArgumentException(NameOf(dataSource))
            Return Activator.CreateInstance(GetType(ExportToCsvCommandHandler(Of )).MakeGenericType(dataSource.GetType().GetGenericArguments()), report, dataSource, exceptionHandler)
        End Function

    End Class

End Namespace
