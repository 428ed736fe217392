' Pairs text with the TextFormatFlags used to draw it; by default the text is empty, horizontally
' centered and padded on both sides.
Namespace Helper
Public Class ShiftNameDisplayFormatResult
    Public Property DisplayString As String = ""
    Public Property FormatFlags As System.Windows.Forms.TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.LeftAndRightPadding

    Sub New()
    End Sub

    ''' <summary>
    ''' Both defaults are replaced, so callers who want the padding must include it in flags.
    ''' </summary>
    Sub New(displayText As String, flags As System.Windows.Forms.TextFormatFlags)
        DisplayString = displayText
        FormatFlags = flags
    End Sub
End Class
End Namespace
