Imports System
Imports System.Diagnostics.CodeAnalysis

Namespace Reporting

  ''' <summary>
  ''' Null value-free type of an Excel cell
  ''' </summary>
  Public Enum XlsxExportCellType

    Bool

    DateTime

    Number

    Text

    TimeSpan

  End Enum

End Namespace
