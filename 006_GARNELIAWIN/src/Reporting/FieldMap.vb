' Describes one column of a report or list: the property it reads, its captions, width, alignment,
' format and unit. The full constructors set the same caption as both report text and list text,
' and ToString returns the list text, so controls that display these objects show that caption.
Imports DevExpress.XtraPrinting

Namespace Reporting
Public Class FieldMap
    Public Property PropertyName() As String
    Public Property ReportText() As String
    Public Property ListText() As String
    Public Property Width() As Integer
    Public Property TextAlignment() As TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
    Public Property FormatString() As String = ""

    ''' <summary>
    ''' Use amount decimals of client configuration
    ''' </summary>
    Public Property UseAmountDecimals() As Boolean
    ''' <summary>
    ''' Predefined unit
    ''' </summary>
    Public Property Unit() As String
    ''' <summary>
    ''' Show question sign for estimation fields instead of value
    ''' </summary>
    Public Property EstimationPrefix() As Boolean

    Public Sub New()

    End Sub

    Public Sub New(propertyName As String, text As String, width As Integer, textAlignment As TextAlignment, formatString As String, unit As String)
        ' Defaults useAmountDecimals to False.
        Me.New(propertyName, text, width, textAlignment, formatString, unit, False)
    End Sub

    ''' <summary>
    ''' EstimationPrefix is not set by any constructor and stays False until it is assigned.
    ''' </summary>
    Public Sub New(propertyName As String, reportText As String, width As Integer, textAlignment As TextAlignment, formatString As String, unit As String, useAmountDecimals As Boolean)
        Me.PropertyName = propertyName
        Me.ReportText = reportText
        Me.ListText = reportText
        Me.Width = width
        Me.TextAlignment = textAlignment
        Me.FormatString = formatString
        Me.UseAmountDecimals = useAmountDecimals
        Me.Unit = unit
    End Sub

    Public Overrides Function ToString() As String
        Return Me.ListText
    End Function

End Class
End Namespace
