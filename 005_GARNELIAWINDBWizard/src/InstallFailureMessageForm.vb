' Shows a modal failure dialog that can carry a message, an optional link, a button to save a copy
' of a log file, and an expandable details box. ShowMessage is the only way in, because the
' constructor is private. It fills the fields, stacks the visible controls top to bottom with a
' fixed gap, sizes the window to fit, shows the dialog and then disposes it. The event handlers
' then act on the Logfile, LinkTarget and DetailText values that ShowMessage stored.
Imports System.IO
Imports GARNELIA.WIN.Client
Imports GARNELIA.WIN.PreSetup.Core
Imports GARNELIA.WIN.Core.Types
Imports GARNELIA.WIN.Core

Public Class InstallFailureMessageForm

    Public Property Logfile As String = ""
    Public Property LinkTarget As String = ""
    Public Property DetailText As String = ""

    ''' <summary>
    ''' Vertical gap in pixels between stacked controls; it is also used as the left margin of the
    ''' details button and the right margin of the OK button.
    ''' </summary>
    Private Const CONTROL_VSPACING As Integer = 15

    ''' <summary>
    ''' Private, so every instance comes from ShowMessage; the control captions and the save dialog
    ''' filter are run through Translate before the form is shown.
    ''' </summary>
    Private Sub New()
        InitializeComponent()
        Text = Application.ProductName
        With Me.saveLogDialog
            Translate.TranslateProperty(.Filter)
        End With
        With Me.cmpn1Export
            Translate.TranslateProperty(.Text)
        End With
        With Me.cmpn1Export
            Translate.TranslateProperty(.TextBottom)
        End With
        With Me.btnOk
            Translate.TranslateProperty(.Text)
        End With
        With Me.btnDetails
            Translate.TranslateProperty(.Text)
        End With
    End Sub

    Public Shared Sub ShowMessage(ByVal message As String, ByVal linkText As String, ByVal linkTarget As String, ByVal logfile As String, ByVal detailText As String, ByVal owner As System.Windows.Forms.IWin32Window)
        Dim dlg As New InstallFailureMessageForm()
        Try
            dlg.lblMessage.Text = message
            If linkText <> "" Then
                dlg.lblLink.Text = linkText
            Else
                dlg.lblLink.Visible = False
            End If
            dlg.Logfile = logfile
            dlg.LinkTarget = linkTarget
            dlg.DetailText = detailText

            ' Running Y position where the next visible control is placed; each placed control
            ' moves it to its bottom plus CONTROL_VSPACING.
            Dim nextTop As Integer
            ' Höhe des lblMessage an dessen Text anpassen
            Dim size As Size = TextRenderer.MeasureText(message, dlg.lblMessage.Font, New Size(dlg.lblMessage.Width, 0), TextFormatFlags.WordBreak)
            ' The message label is kept at least 64 pixels tall: text measuring 30 pixels gets 64,
            ' while text measuring 100 pixels keeps its measured size.
            If size.Height < 64 Then
                dlg.lblMessage.Size = New Size(dlg.lblMessage.Width, 64)
            Else
                dlg.lblMessage.Size = size
            End If
            nextTop = dlg.lblMessage.Bottom + CONTROL_VSPACING

            If linkText = "" Then
                dlg.lblLink.Visible = False
            Else
                dlg.lblLink.Visible = True
                dlg.lblLink.Left = dlg.lblMessage.Left
                dlg.lblLink.Top = nextTop

                nextTop = dlg.lblLink.Bottom + CONTROL_VSPACING
            End If

            ' An empty log path hides the save panel, so it takes no vertical space in the layout.
            If logfile = "" Then
                dlg.panSaveLog.Visible = False
            Else
                dlg.panSaveLog.Visible = True
                dlg.panSaveLog.Top = nextTop
                dlg.panSaveLog.Left = dlg.lblMessage.Left

                nextTop = dlg.panSaveLog.Bottom + CONTROL_VSPACING
            End If

            ' The details box gets the same top as the buttons but stays hidden until
            ' btnDetails_Click reveals it and moves the buttons below it.
            dlg.txtDetails.Visible = False
            dlg.txtDetails.Text = detailText
            dlg.txtDetails.Left = dlg.lblMessage.Left
            dlg.txtDetails.Top = nextTop
            dlg.btnOk.Top = nextTop
            dlg.btnDetails.Top = nextTop
            dlg.btnDetails.Left = CONTROL_VSPACING
            If dlg.DetailText = "" Then
                dlg.btnDetails.Visible = False
                ' With no details the OK button is centred: a client width of 400 and a button
                ' width of 80 give Left = 160.
                dlg.btnOk.Left = CInt((dlg.ClientRectangle.Width - dlg.btnOk.Width) / 2)
            Else
                dlg.btnDetails.Visible = True
                dlg.btnOk.Left = dlg.ClientRectangle.Width - dlg.btnOk.Width - CONTROL_VSPACING
            End If

            nextTop = dlg.btnOk.Bottom + CONTROL_VSPACING

            ' Resizes the window so the client area ends one gap below the buttons. If the client
            ' height is 300 and nextTop is 340, the window grows by 40.
            dlg.Height += nextTop - dlg.ClientRectangle.Height

            dlg.ShowDialog(owner)
        Finally
            ' Disposal happens in Finally, so the form is released even if layout or ShowDialog
            ' throws.
            If dlg IsNot Nothing Then
                dlg.Dispose()
            End If
        End Try
    End Sub

    Private Sub lblLink_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblLink.LinkClicked
        Try
            Process.Start(LinkTarget)
        Catch ex As Exception When Not Util.IsThreadAbortException(ex)
            MsgBox(Translate._T("Die Webseite %1 konnte nicht geöffnet werden!" & vbNewLine &
                    "Rufen Sie die Website bitte in Ihrem Webbrowser auf.", lblLink.Text),
                   MsgBoxStyle.Exclamation, gsAppTitle)
        End Try
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Close()
    End Sub

    Private Sub btnSaveLog_Click(sender As Object, e As EventArgs) Handles btnSaveLog.Click
        ' If the log file no longer exists, the click does nothing and shows no message.
        If File.Exists(Logfile) Then
            saveLogDialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            saveLogDialog.FileName = Path.GetFileName(Logfile)
            If saveLogDialog.ShowDialog() = DialogResult.OK Then
                Cursor.Current = Cursors.WaitCursor
                Try
                    ' True allows an existing file at the chosen target to be overwritten.
                    File.Copy(Logfile, saveLogDialog.FileName, True)
                Catch ex As Exception When Not Util.IsThreadAbortException(ex)
                    MsgBox(Translate._T("Die Protokolldatei konnte nicht erstellt werden." & vbNewLine & vbNewLine & "Fehlerdetails: %1", ex.Message),
                        MsgBoxStyle.Exclamation, gsAppTitle)

                Finally
                    Cursor.Current = Cursors.Default
                End Try
            End If
        End If
    End Sub

    Private Sub btnDetails_Click(sender As Object, e As EventArgs) Handles btnDetails.Click
        txtDetails.Visible = True
        ' Disabling the button keeps a second click from moving the buttons and growing the window
        ' again.
        btnDetails.Enabled = False

        btnDetails.Top = txtDetails.Bottom + CONTROL_VSPACING
        btnOk.Top = txtDetails.Bottom + CONTROL_VSPACING

        ' Grows the window so the client area ends one gap below the repositioned OK button.
        Height += btnOk.Bottom - ClientRectangle.Height + CONTROL_VSPACING
    End Sub
End Class
