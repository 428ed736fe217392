''' <summary>
''' Shows the program's name, version and maker.
''' </summary>
Public Class InfoForm

    Public Sub New()
        InitializeComponent()
        Me.Icon = My.Resources.WINtoApplication_Active
        lblVersion.Text = Translate._T("Version %1", Util.GetAppVersion())
    End Sub

    ''' <summary>The tray shows this form without ShowDialog, so the button closes it here.</summary>
    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

End Class
