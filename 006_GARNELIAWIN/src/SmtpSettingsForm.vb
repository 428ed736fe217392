Imports System.Net.Mail
Imports GARNELIA.WIN.DTO

''' <summary>
''' The SMTP settings of the e-mail notification, which the WIN service keeps.
''' </summary>
Public Class SmtpSettingsForm
    Inherits EditDialogBase

    ''' <summary>
    ''' Each field is built by a call to AddField in declaration order, before the body of New runs,
    ''' and AddField's return value is kept as the typed control.
    ''' </summary>
    Private ReadOnly chkEnabled As CheckBox = AddField(Translate._T("Aktiviert"), New CheckBox With {.Name = "chkEnabled"})
    Private ReadOnly txtServer As TextBox = AddField(Translate._T("SMTP-Server"), New TextBox With {.Name = "txtServer"})
    Private ReadOnly numPort As NumericUpDown = AddField(Translate._T("Port"), New NumericUpDown With {.Name = "numPort", .Minimum = 1, .Maximum = 65535})
    Private ReadOnly chkSsl As CheckBox = AddField(Translate._T("SSL verwenden"), New CheckBox With {.Name = "chkSsl"})
    Private ReadOnly txtUser As TextBox = AddField(Translate._T("Benutzer"), New TextBox With {.Name = "txtUser"})
    Private ReadOnly txtPassword As TextBox = AddField(Translate._T("Passwort"), New TextBox With {.Name = "txtPassword", .UseSystemPasswordChar = True})
    Private ReadOnly txtSender As TextBox = AddField(Translate._T("Absender"), New TextBox With {.Name = "txtSender"})
    Private ReadOnly txtReceiver As TextBox = AddField(Translate._T("Empfänger"), New TextBox With {.Name = "txtReceiver"})

    Public Sub New()
        Text = Translate._T("E-Mail-Server")
    End Sub

    ''' <summary>Shows the setting and takes the entries into it on OK.</summary>
    Public Overloads Function ShowDialog(setting As NotifyMailSetting, owner As IWin32Window) As Boolean
        chkEnabled.Checked = setting.Enabled
        txtServer.Text = setting.SmtpServer
        ' Values below 1 are raised to the control's minimum of 1, for example a stored port of 0
        ' shows as 1, because setting Value below Minimum throws ArgumentOutOfRangeException.
        numPort.Value = Math.Max(1, setting.SmtpPort)
        chkSsl.Checked = setting.UseSsl
        txtUser.Text = setting.Username
        txtPassword.Text = setting.Password
        txtSender.Text = setting.Sender
        txtReceiver.Text = setting.Receiver
        ' On any result other than OK the setting's properties are left untouched and False is
        ' returned.
        If MyBase.ShowDialog(owner) <> DialogResult.OK Then Return False
        setting.Enabled = chkEnabled.Checked
        ' Server, sender and receiver are trimmed. User name and password are stored exactly as
        ' typed.
        setting.SmtpServer = txtServer.Text.Trim()
        setting.SmtpPort = CInt(numPort.Value)
        setting.UseSsl = chkSsl.Checked
        setting.Username = txtUser.Text
        setting.Password = txtPassword.Text
        setting.Sender = txtSender.Text.Trim()
        setting.Receiver = txtReceiver.Text.Trim()
        Return True
    End Function

    ''' <summary>An enabled notification needs a server, a sender and receivers (separated by ';') with valid addresses.</summary>
    Protected Overrides Function ValidateInput() As Boolean
        ' A disabled notification skips every check, so incomplete entries can be saved while it
        ' is off.
        If Not chkEnabled.Checked Then Return True
        Dim msg As String = Nothing
        ' Only the first problem is reported. For example, an empty server together with a bad
        ' sender shows only the server message, because the address message is set only while msg
        ' is still Nothing.
        If txtServer.Text.Trim() = "" Then msg = Translate._T("Bitte geben Sie den SMTP-Server an.")
        Try
            ' The sender must be a single address. The MailAddress constructor throws
            ' FormatException for a malformed one and ArgumentException for an empty one.
            Dim addresses As New MailAddressCollection From {New MailAddress(txtSender.Text.Trim())}
            addresses.Add(txtReceiver.Text.Trim().Replace(";", ","))
        Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is ArgumentException
            If msg Is Nothing Then msg = Translate._T("Bitte geben Sie gültige E-Mail-Adressen für Absender und Empfänger an.")
        End Try
        If msg Is Nothing Then Return True
        GlobalFunctions.MsgBox(msg, MsgBoxStyle.Exclamation, gsAppTitle)
        Return False
    End Function
End Class
