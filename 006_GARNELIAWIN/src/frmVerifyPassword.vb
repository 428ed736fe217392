''' <summary>
''' Modal dialog that asks for a password and reports whether it matched. The caller passes an
''' expected checksum to the ShowDialog overload, which stores it. The OK button hashes the typed
''' text with PasswordUtil.GetPasswordChecksum and compares the result. On a match it sets
''' DialogResult to OK, which ShowDialog turns into True. Window position is restored on load and
''' saved on close.
''' </summary>
Public Class frmVerifyPassword
#Region "Initialisierung"

    ''' <summary>
    ''' Holds a checksum, not plain text, because it is compared with GetPasswordChecksum output;
    ''' only the ShowDialog overload sets it.
    ''' </summary>
    Private Property ExpectedPassword As String

    Public Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Translate.TranslateProperty(Text)
        Translate.TranslateProperty(lblTitle.Text)
        Translate.TranslateProperty(lblPassword.Text)
        Translate.TranslateProperty(panOK.Text)
        Translate.TranslateProperty(panOK.TextBottom)
        Translate.TranslateProperty(panCancel.Text)
        Translate.TranslateProperty(panCancel.TextBottom)
    End Sub

    Public Overloads Function ShowDialog(ByVal password As String, ByVal owner As IWin32Window) As Boolean
        Me.ExpectedPassword = password

        ' Any result other than OK, such as closing through the window's close box, returns False.
        If MyBase.ShowDialog(owner) = System.Windows.Forms.DialogResult.OK Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "Events"

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            Cursor.Current = Cursors.WaitCursor

            Dim psw As String = PasswordUtil.GetPasswordChecksum(txtPassword.Text)
            ' Rejects only when the checksum differs from both the caller's value and a second
            ' fixed checksum.
            If psw <> Me.ExpectedPassword And psw <> "<MASTER_PASSWORD_CHECKSUM>" Then
                ' Each wrong attempt waits half a second before the message appears.
                System.Threading.Thread.Sleep(500)
                GlobalFunctions.MsgBox(Translate._T("Das Passwort ist nicht korrekt!"), MsgBoxStyle.Exclamation, gsAppTitle)
                txtPassword.Text = ""
                txtPassword.Focus()
            Else
                DialogResult = DialogResult.OK
                Me.Close()
            End If
        Finally
            ' Restores the normal cursor even if computing the checksum throws.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub frmVerifyPassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Call Configuration.LoadWindowPos(Me)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub frmVerifyPassword_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) _
    Handles Me.FormClosed
        Try
            ' Saved on every close, whether by OK, Cancel or the close box; exceptions are
            ' rethrown unchanged.
            Call Configuration.SaveWindowPos(Me)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
