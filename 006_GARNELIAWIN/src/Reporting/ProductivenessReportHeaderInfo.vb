Imports System

Namespace Reporting

  Public Class ProductivenessReportHeaderInfo
    Inherits BaseReportHeaderInfo


    ''' <summary>
    ''' Gets or sets the message shown when shift selection is unsupported for totals.
    ''' </summary>
    ''' <value>The message shown when shift selection is unsupported for totals.</value>
    Public Property ShiftSelectionUnsupportedTotalMessage As String

    ''' <summary>
    ''' Gets or sets the message shown when shift selection is unsupported for details.
    ''' </summary>
    ''' <value>The message shown when shift selection is unsupported for details.</value>
    Public Property ShiftSelectionUnsupportedDetailMessage As String

    ''' <summary>
    ''' Gets or sets a message indicating when no productive states were configured.
    ''' </summary>
    ''' <value>The message indicating that no productive states were configured.</value>
    Public Property NoProductiveStatesConfiguredMessage As String

    ''' <summary>
    ''' Gets or sets a message indicating when a slave has no state data.
    ''' </summary>
    ''' <value>The message indicating that the slave has no state data.</value>
    Public Property NoSlaveStateDataDetailMessage As String

  End Class


End Namespace
