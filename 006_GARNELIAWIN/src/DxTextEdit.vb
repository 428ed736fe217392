' Selects all of an editor's text when it is entered. It also selects all again on the first
' mouse-up after it gains focus.
Imports DevExpress.XtraEditors

Public Class DxTextEdit
    Private fixSelectAllText As Boolean


    Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
        MyBase.OnGotFocus(e)
        fixSelectAllText = True
    End Sub


    Protected Overrides Sub OnMouseUp(ByVal e As Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(e)
        ' The flag set in OnGotFocus applies only once per focus.
        If fixSelectAllText Then
            fixSelectAllText = False
            SelectAll()
        End If
    End Sub


    Protected Overrides Sub OnEnter(ByVal e As EventArgs)
        MyBase.OnEnter(e)
        SelectAll()
    End Sub

End Class
