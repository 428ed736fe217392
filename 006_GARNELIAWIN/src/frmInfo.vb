''' <summary>
''' The program information: name, version, copyright and the release type.
''' </summary>
Public Class frmInfo
    Inherits Form

    Public Sub New()
        Text = Translate._T("Info")
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ClientSize = New Size(380, 170)
        Dim lblInfo As New Label With {.Location = New Point(12, 12), .Size = New Size(356, 110), .Name = "lblInfo",
            .Text = Application.ProductName & vbCrLf & Translate._T("Version %1", Util.GetAppVersion()) & vbCrLf &
                    FileVersionInfo.GetVersionInfo(GetType(frmInfo).Assembly.Location).LegalCopyright & vbCrLf & Util.GetReleaseTypeWarning(True)}
        Dim btnOk As New Button With {.Text = Translate._T("OK"), .Location = New Point(293, 132), .DialogResult = DialogResult.OK, .Name = "btnOk"}
        Controls.AddRange({lblInfo, btnOk})
        AcceptButton = btnOk
        ' Because one button serves as both Accept and Cancel, Enter and Esc both close the dialog
        ' with OK.
        CancelButton = btnOk
    End Sub
End Class
