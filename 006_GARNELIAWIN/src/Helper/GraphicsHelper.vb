Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports DevExpress.Utils.Text
Imports System.Windows.Forms

Namespace Helper

    Public Class ImportResult
        Public Property ImportSuccessfull As Boolean = False
        Public Property [Error] As Exception = Nothing
        Public Property Warnings As New List(Of String)
    End Class

    Public NotInheritable Class GraphicsHelper
        Private Sub New()
        End Sub

        Public Shared Function FormatShiftDisplayNameForRectangle(ByVal originalShiftName As String, ByVal g As Graphics, ByVal drawingRectangle As Rectangle, ByVal font As Font) As ShiftNameDisplayFormatResult
            ' Try to fit shift text into label rect by breaking the string and adding a linebreak. Fallback to not breaking the
            ' string (leaving it at one line or clipping it)
            Const flags As TextFormatFlags = TextFormatFlags.LeftAndRightPadding
            Dim dividerChars As Char() = Configuration.GetShiftDisplayNameDividerChars()

            If String.IsNullOrEmpty(originalShiftName) Then Return New ShiftNameDisplayFormatResult
            Dim textSize = TextRenderer.MeasureText(g, originalShiftName, font, drawingRectangle.Size, flags Or TextFormatFlags.SingleLine)
            If textSize.Height <= drawingRectangle.Height AndAlso textSize.Width <= drawingRectangle.Width Then
                ' Text does fit on one line
                Return New ShiftNameDisplayFormatResult(originalShiftName, flags Or TextFormatFlags.SingleLine)
            End If
            textSize = TextRenderer.MeasureText(g, originalShiftName, font, drawingRectangle.Size, flags Or TextFormatFlags.WordBreak)
            If textSize.Height <= drawingRectangle.Height AndAlso textSize.Width <= drawingRectangle.Width Then
                Return New ShiftNameDisplayFormatResult(originalShiftName, flags Or TextFormatFlags.WordBreak)
            End If

            ' Case A: Text war zu lang -> versuche durch Einfügen eines Zeilenumbruchs den text auf 2 zeilen zu rendern
            Dim nextSearchPos = originalShiftName.Length - 1
            nextSearchPos = originalShiftName.LastIndexOfAny(dividerChars, nextSearchPos)
            While nextSearchPos <> -1
                Dim testText As String = originalShiftName.Insert(nextSearchPos + 1, ControlChars.CrLf)
                textSize = TextRenderer.MeasureText(g, testText, font, drawingRectangle.Size, flags)
                ' diesmal prüfe auch die Breite, da bei einem Teiler der immernoch zu breit wäre nicht mehr verkleinert werden kann
                If textSize.Height <= drawingRectangle.Height AndAlso textSize.Width <= drawingRectangle.Width Then
                    Return New ShiftNameDisplayFormatResult(testText, flags Or TextFormatFlags.WordBreak)
                Else
                    If nextSearchPos > 0 Then
                        nextSearchPos = originalShiftName.LastIndexOfAny(dividerChars, nextSearchPos - 1)
                    Else
                        ' End of loop
                        nextSearchPos = -1
                    End If
                End If
            End While

            ' Case B: Textbreite war korrekt; aber der Text war zu lang in zwei Zeilen zu rendern -> versuche hier durch Anpassen (Wortgrenze) den
            ' Text anzupassen
            nextSearchPos = originalShiftName.Length - 1
            nextSearchPos = originalShiftName.LastIndexOfAny(dividerChars, nextSearchPos)
            If nextSearchPos = originalShiftName.Length - 1 Then
                ' Suche weiter innen; letztes Zeichen nicht betrachten
                nextSearchPos = originalShiftName.LastIndexOfAny(dividerChars, nextSearchPos - 1)
            End If
            While nextSearchPos <> -1
                Dim testText As String = originalShiftName.Remove(nextSearchPos + 1)
                textSize = TextRenderer.MeasureText(g, testText, font, drawingRectangle.Size, flags Or TextFormatFlags.SingleLine)
                If textSize.Height <= drawingRectangle.Height AndAlso textSize.Width <= drawingRectangle.Width Then
                    ' Text does fit now, split it into two lines
                    testText = originalShiftName.Insert(nextSearchPos + 1, ControlChars.CrLf)
                    Return New ShiftNameDisplayFormatResult(testText, flags Or TextFormatFlags.EndEllipsis Or TextFormatFlags.WordBreak)
                Else
                    ' Text too long, try to find more divider chars
                    If nextSearchPos > 0 Then
                        nextSearchPos = originalShiftName.LastIndexOfAny(dividerChars, nextSearchPos - 1)
                    Else
                        ' End of loop
                        nextSearchPos = -1
                    End If
                End If
            End While

            Return New ShiftNameDisplayFormatResult(originalShiftName, flags Or TextFormatFlags.EndEllipsis Or TextFormatFlags.WordBreak)
        End Function

    End Class

    Public NotInheritable Class DateEditControlHelper
        Private Sub New()
        End Sub

        Public Shared Sub RegisterDateEditControlForAutoCloseOnClickToday(ByVal ctrl As DateEdit)
            AddHandler ctrl.Popup, AddressOf HandleDateEditPopup
        End Sub

        Private Shared Sub HandleDateEditPopup(ByVal sender As Object, ByVal e As EventArgs)
            Dim popupControl As DevExpress.Utils.Win.IPopupControl = TryCast(sender, DevExpress.Utils.Win.IPopupControl)
            Dim popupForm As Popup.PopupDateEditForm
            If popupControl Is Nothing Then Exit Sub
            popupForm = TryCast(popupControl.PopupWindow, Popup.PopupDateEditForm)
            If popupForm Is Nothing Then Exit Sub
            AddHandler popupForm.Calendar.TodayClick, AddressOf HandlePopupCalendarControlTodayClick
        End Sub

        Private Shared Sub HandlePopupCalendarControlTodayClick(ByVal sender As Object, ByVal e As EventArgs)
            Dim ctrl As Popup.PopupCalendarControl = TryCast(sender, Popup.PopupCalendarControl)
            Dim form As Popup.PopupDateEditForm
            If ctrl Is Nothing Then Exit Sub
            form = DirectCast(ctrl.FindForm(), Popup.PopupDateEditForm)
            form.OwnerEdit.EditValue = DateTime.Now
            form.ClosePopup()
        End Sub
    End Class

End Namespace
