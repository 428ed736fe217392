Imports System

Namespace Reporting

  Public MustInherit Class BaseReportHeaderInfo

    ''' <summary>
    ''' Gets or sets the view-name (name of view)
    ''' </summary>
    ''' <value>The view-name</value>
    Public Property ViewName As String

    ''' <summary>
    ''' Gets or sets the start date of the view. 
    ''' </summary>
    ''' <value>The start date of the view.</value>
    Public Property ViewStartDate As Date

    ''' <summary>
    ''' Gets or sets the end date of the view.
    ''' </summary>
    ''' <value>The end date of the view.</value>
    Public Property ViewEndDate As Date

    ''' <summary>
    ''' Gets or sets the shift display text.
    ''' </summary>
    ''' <value>The shift display text.</value>
    Public Property ShiftDisplayText As String

  End Class


End Namespace
