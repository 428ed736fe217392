''' <summary>
''' Converts a date into the label for a float-bar zoom level. Week zoom returns
''' Softwork.Util.GetDateKW's text for the date. Day, month and year zoom format the date with the
''' given format string through Util.TranslateDateTime. Any other level returns an empty string. The
''' private constructor blocks instances from outside the class.
''' </summary>
Public NotInheritable Class FloatBarHelper

    Private Sub New()
    End Sub

    Public Shared Function GetDateTimeDisplayString(ByVal dateValue As DateTime, ByVal format As String, ByVal zoomLevel As FloatBarZoomLevelEnum) As String
        Select Case zoomLevel
            Case FloatBarZoomLevelEnum.Day
                Return Util.TranslateDateTime(dateValue, format)

            Case FloatBarZoomLevelEnum.Week
                Return Softwork.Util.GetDateKW(dateValue)

            Case FloatBarZoomLevelEnum.Month
                Return Util.TranslateDateTime(dateValue, format)

            Case FloatBarZoomLevelEnum.Year
                Return Util.TranslateDateTime(dateValue, format)

            Case Else
                Return ""
        End Select
    End Function

End Class
