' Sizes DevExpress bar items to their captions and fills interval combo boxes.
' SetBarItemLargeWidth measures the caption twice on a temporary graphics context, once on one
' line and once wrapped to the usable width, and sets either minWidth or zero.
' FillIntervalSelectionComboBox rebuilds a fixed list of interval choices.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports DevExpress.Utils.Text

Namespace Helper
    Public NotInheritable Class HelperUtil
        Private Sub New()
        End Sub

        Public Shared Sub SetBarItemLargeWidth(ByVal item As BarItem, ByVal minWidth As Integer)
            Dim gInfo As DevExpress.Utils.Drawing.GraphicsInfo = Nothing
            Dim stringSize As Size
            Dim stringSizeMaxWidth As Size
            Dim computeSizeIsTruncated As Boolean = False
            ' Subtracted from minWidth to give the width the caption text may actually use.
            Dim widthRestPadding As Integer = 12

            If item Is Nothing Then
                Throw New ArgumentNullException("item")
            End If

            Try
                gInfo = New DevExpress.Utils.Drawing.GraphicsInfo()
                ' Paired with ReleaseGraphics in the Finally block, so the context is freed even
                ' if measuring throws.
                gInfo.AddGraphics(Nothing)

                stringSize = TextUtils.GetStringSize(gInfo.Graphics, item.Caption, item.Appearance.Font)

                ' Example: minWidth 80 leaves 68 pixels, so a caption 60 pixels wide gets width 80
                ' without the wrapped measurement.
                If stringSize.Width < minWidth - widthRestPadding Then
                    ' In one line the string size's width is lower than the min width. => Set the min width to min width and return
                    ' so the icon text isn't drawn with more than two lines.
                    item.LargeWidth = minWidth
                    Exit Sub
                End If

                Using currentStringFormat = New StringFormat()
                    ' Get the string height when it's wrapped into the maxWidth (also takes different lines into account).
                    stringSizeMaxWidth = TextUtils.GetStringSize(gInfo.Graphics, item.Caption, item.ItemAppearance.Normal.Font, currentStringFormat, minWidth - widthRestPadding, Integer.MaxValue, computeSizeIsTruncated)
                End Using
                If computeSizeIsTruncated Then
                    item.LargeWidth = 0
                Else
                    ' Example: one-line height 13 and wrapped height 39 means three lines, which
                    ' exceeds 26, so the width becomes 0.
                    If stringSizeMaxWidth.Height > 2 * stringSize.Height Then
                        ' The string height is too big
                        item.LargeWidth = 0
                    Else
                        item.LargeWidth = minWidth
                    End If
                End If
            Finally
                If gInfo IsNot Nothing Then
                    gInfo.ReleaseGraphics()
                    gInfo = Nothing
                End If
            End Try
        End Sub

        Public Shared Sub FillIntervalSelectionComboBox(ByVal comboBox As ComboBoxEdit)
            ' Clearing first means repeated calls on the same control don't duplicate entries.
            comboBox.Properties.Items.Clear()
            comboBox.Properties.Items.Add(_T("Letzte Stunde"))
            comboBox.Properties.Items.Add(_T("Letzte 4 Stunden"))
            comboBox.Properties.Items.Add(_T("Letzte 8 Stunden"))
            comboBox.Properties.Items.Add(_T("Letzter Tag"))
            comboBox.Properties.Items.Add(_T("Letzte Woche"))
            comboBox.Properties.Items.Add(_T("Letzter Monat"))
            comboBox.Properties.Items.Add(_T("Letztes Jahr"))
            comboBox.Properties.Items.Add(_T("Heute"))
            comboBox.Properties.Items.Add(_T("<manuell>"))
            comboBox.SelectedIndex = 0
        End Sub
    End Class

End Namespace
