Imports System

Namespace Reporting

  ''' <summary>
  ''' Defines the expected columns of the element runtime report.
  ''' </summary>
  Public Class SlaveRuntimeReportHeaderInfo
    Inherits BaseReportHeaderInfo

    Public Property AnyClipping As Boolean = False

  End Class

End Namespace
