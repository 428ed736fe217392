Imports System.Collections.Generic

Namespace Reporting.Export
''' <summary>
''' Takes an IList and returns a new List. GetConvertedRowType reports the row Type used for the
''' converted export rows.
''' </summary>
Public Interface ICustomXlsxExportConverter

    ''' <summary> Konvertiert die Datenzeilen in den notwendigen Typ für den Export </summary>
    ''' <param name="originalData"> Zu konvertierende <see cref="IReportDataRow" />. </param>
    ''' <returns> Konvertierte <see cref="IReportDataRow" />. </returns>
    Function ConvertDataSource(originalData As IList(Of IReportDataRow)) As List(Of IReportDataRow)
    Function GetConvertedRowType() As Type

End Interface
End Namespace
