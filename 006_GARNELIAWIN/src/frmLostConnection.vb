' Keeps a window that counts lost connections and shows when the most recent one happened. The
' constructor stores the designer texts of two labels as templates before NoticeDisconnect
' overwrites those labels. Each NoticeDisconnect passes those templates, with the current time and
' the running count, to Translate._P, then shows the window and brings it to the front.
Imports Softwork
Imports System.ComponentModel

Public Class frmLostConnection

    Public Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        TranslateControls()
    End Sub


    Private Sub TranslateControls()
        Translate.TranslateProperty(Me.Text)
        Translate.TranslateProperty(Me.lblAppname.Text)
        Translate.TranslateProperty(Me.lblDescription.Text)
        Translate.TranslateProperty(Me.lblTitle.Text)
        Translate.TranslateProperty(Me.btnClose.Text)


        ' The texts are saved here because NoticeDisconnect replaces both labels, so reading them
        ' later would return the filled-in text instead of the template.
        Me.msLastDisconnectText = Translate.TranslateString(Me.lblLastDisconnect.Text)
        Me.msNumberDisconnectsText = Translate.TranslateString(Me.lblNumberDisconnects.Text)


    End Sub


    Private msLastDisconnectText As String
    Private msNumberDisconnectsText As String
    ''' <summary>
    ''' Lives as long as this form instance and is never reset, so the count only accumulates if the
    ''' same instance is reused.
    ''' </summary>
    Private mnNumberDisconnects As Integer

    Public Sub NoticeDisconnect()
        Me.mnNumberDisconnects += 1

        Me.lblLastDisconnect.Text = Translate._P(Me.msLastDisconnectText, CStr(Now))
        Me.lblNumberDisconnects.Text = Translate._P(Me.msNumberDisconnectsText, CStr(Me.mnNumberDisconnects))

        Try
            ' Show is non-modal, so the caller keeps running and repeated calls leave one visible
            ' window.
            Me.Show()
        Catch ex As System.Exception
            'ignore any error. e.g. closing the window during ShowDialog() etc.
        End Try
        ' Runs even when Show threw and the error was swallowed above.
        Softwork.Forms.Util.SetForegroundWindow(Me)
    End Sub


    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
