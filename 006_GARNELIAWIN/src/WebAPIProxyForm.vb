' Edits the HTTPS web proxy settings kept by gService. The constructor fills the fields from the
' stored configuration, Check tests the on-screen values through gService, and OK saves them and
' closes with an OK result. Both buttons go through GetCurrentConfig, so they act on what the
' controls show.
Imports DevExpress.XtraEditors
Imports GARNELIA.WIN.DTO

Public Class WebAPIProxyForm

  Public Sub New()

    ' Dieser Aufruf ist fur den Designer erforderlich.
    InitializeComponent()

    ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    Dim config As ProxyConfiguration = gService.GetSslProxyConfiguration
    txtServer.Text = config.Server
    txtPort.Value = config.Port
    txtUser.Text = config.Username
    txtPassword.Text = config.Password
    
  End Sub

  Private Sub btnCheck_Click(sender As Object, e As EventArgs) Handles btnCheck.Click

    Dim config As ProxyConfiguration = GetCurrentConfig()

    ' Only an empty server name is rejected before checking; port and credentials go through as
    ' entered.
    If config.Server = "" then
      GlobalFunctions.MsgBox(Translate._T("Bitte geben Sie einen Servername an."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
      Return
    End If

    Try
      gService.CheckSslProxyConfiguration(config)
      GlobalFunctions.MsgBox(Translate._T("Die Konfiguration des https-Webproxy wurde erfolgreich geprüft."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Information, Me)

    Catch ex As UserMessageException
      ' Only UserMessageException is shown as a message; other exceptions leave this handler.
      GlobalFunctions.MsgBox(ex.Message, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
    End Try

  End Sub

  Private Function GetCurrentConfig() As ProxyConfiguration
    Dim config As New ProxyConfiguration
    config.Server = txtServer.Text
    config.Port = txtPort.Value
    config.Username = txtUser.Text
    config.Password = txtPassword.Text
    Return config
  End Function

  Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
    Dim config = GetCurrentConfig()

    ' Saved without running the check first.
    gService.SaveSslProxyConfiguration(config)

    Me.DialogResult = Windows.Forms.DialogResult.OK
    Me.Close()    
  End Sub

End Class
