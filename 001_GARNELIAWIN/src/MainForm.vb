Imports GARNELIA.WIN.Client

''' <summary>
''' The console's main window: the title that MainModule logs, the XML interface, the manual, the
''' program info and exit.
''' </summary>
Public Class MainForm

    Sub New()
        InitializeComponent()

        Text = Translate._NT("GARNELIA-WIN Administrationskonsole Version %1", Util.GetAppVersion())
        Icon = Icon.FromHandle(My.Resources.Resources.Admin_24x24.GetHicon())
    End Sub

    ''' <summary>The dialog closes the client when it closes; without a handler a failed connection ends in the error report.</summary>
    Private Sub XmlInterfaceButton_Click(sender As Object, e As EventArgs) Handles XmlInterfaceButton.Click
        Using dialog As New Modules.XmlInterface.XMLInterfaceConfigForm(New WinServiceClient(Configuration.Language, Nothing))
            dialog.ShowDialog(Me)
        End Using
    End Sub

    Private Sub ManualButton_Click(sender As Object, e As EventArgs) Handles ManualButton.Click
        Helper.ManualHelper.OpenManual(Me)
    End Sub

    Private Sub InfoButton_Click(sender As Object, e As EventArgs) Handles InfoButton.Click
        MsgBox(Text & vbNewLine & My.Application.Info.Copyright, MsgBoxStyle.Information, ApplicationName)
    End Sub

    Private Sub ExitButton_Click(sender As Object, e As EventArgs) Handles ExitButton.Click
        Close()
    End Sub

End Class
