' Shows a dialog saying the device cannot be updated and guiding the user to request a free
' replacement. The ShowDialog overload stores the MAC address, builds the request comment, and
' sets the label and link for online or offline use before showing the form. Clicking the link
' turns that stored comment and the configured language into a contact-form URL and opens it. If
' that fails, a message box gives email instructions instead.
Imports System.Web

Public Class frmFWUpdateRequestReplacement

    ''' <summary>
    ''' When the link is clicked, {lang} is replaced by the lowercased configured language and %1 by
    ''' the URL-encoded comment.
    ''' </summary>
    Private Const mWebsiteURL As String = "https://www.vendor.example/{lang}/contact/contactform.php?msg[comment]=%1&i=WIN"

    Private mComment As String
    Private mMacId As String
    Private mHaveOnlineConnection As Boolean

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Translate.TranslateProperty(Me.Text)
        Translate.TranslateProperty(Me.lblDescription.Text)
        Translate.TranslateProperty(Me.cmpnStart.Text)
        Translate.TranslateProperty(Me.cmpnStart.TextBottom)

    End Sub

    ''' <summary>
    ''' Hides the base ShowDialog. Showing the form through this overload is what fills mComment and
    ''' mMacId, which the link handler later reads.
    ''' </summary>
    Public Overloads Sub ShowDialog(ByVal macId As String,
                                    ByVal haveOnlineConnection As Boolean,
                                    ByVal owner As System.Windows.Forms.IWin32Window)

        mMacId = macId

        mHaveOnlineConnection = haveOnlineConnection

        mComment = Translate._T("Code: REPLACEMENT_CODE" & vbNewLine & "Free replacement for your %master% with MAC address: %1", UtilOld.FormatMAC(macId))

        ' Puts the language into the link's visible text, matching the substitution the click
        ' handler makes in the URL.
        Me.lnkWebsite.Text = Me.lnkWebsite.Text.Replace(Translate._C("{lang}"), Configuration.Language.ToLower)

        ' Without a connection, the link is hidden and the label asks for an email containing the
        ' formatted MAC.
        If haveOnlineConnection = True Then

            Me.lblDescription.Text = Translate._T("Dieser %master% kann nicht upgedated werden." & vbNewLine & vbNewLine & "Bitte klicken Sie auf den folgenden Link und füllen Sie die Kontaktdaten aus, um einen kostenlosen Austausch zu erhalten.")
            Me.lnkWebsite.Visible = True

        Else

            Me.lblDescription.Text = Translate._T("Dieser %master% kann nicht upgedated werden." & vbNewLine & vbNewLine &
                                                  "Bitte senden Sie eine Email an support@vendor.example mit Ihrem Namen, der MAC Adresse %1 des %master% sowie Ihrer Anschrift an welche der neue kostenlose Austausch %master% gesendet werden soll.", UtilOld.FormatMAC(mMacId))
            Me.lnkWebsite.Visible = False

        End If

        MyBase.ShowDialog(owner)

    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click

        Close()

    End Sub

    Private Sub lnkWebsite_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkWebsite.LinkClicked

        Dim lUrl As String

        ' Encoding keeps the comment's line break and spaces from breaking the query string.
        Dim lComment As String = HttpUtility.UrlEncode(mComment)

        lUrl = Translate._P(mWebsiteURL, lComment)

        lUrl = lUrl.Replace(Translate._C("{lang}"), Configuration.Language.ToLower)

        ' If the URL cannot be opened, the user gets the same email instructions as in the offline
        ' case.
        Try

            System.Diagnostics.Process.Start(lUrl)

        Catch ex As Exception

            GlobalFunctions.MsgBox(Translate._T("Der Link konnte nicht geöffnet werden!" & vbNewLine & vbNewLine &
                  "Bitte senden Sie eine Email an support@vendor.example mit Ihrem Namen, der MAC Adresse %1 des %master% sowie " &
                  "Ihrer Anschrift an welche der neue kostenlose Austausch %master% " &
                  "gesendet werden soll.", UtilOld.FormatMAC(mMacId)), MsgBoxStyle.Information, MainModule.gsAppTitle)

        End Try

    End Sub

End Class
