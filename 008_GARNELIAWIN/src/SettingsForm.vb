' Dialog that fills two autostart checkboxes from Configuration when it loads and, on OK, writes
' them to TaskHandler and Configuration before closing.
Imports GARNELIA.WIN.Handler

Public Class SettingsForm
    Public Sub New()
        InitializeComponent()
        Me.Icon = My.Resources.WINtoApplication_Active
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        TaskHandler.IsTaskExecutionActive = chkAutostartTaskHandler.Checked
        Configuration.SetWinToApplicationAutorun(chkAutstartApplication.Checked)
        ' Closing any other way leaves the settings unchanged, because only this handler writes
        ' them.
        Me.Close()
    End Sub
    Private Sub SettingsForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        chkAutostartTaskHandler.Checked = Configuration.ActivateTaskHandlerOnApplicationStartup
        chkAutstartApplication.Checked = Configuration.GetWinToApplicationAutorun()
    End Sub
End Class
