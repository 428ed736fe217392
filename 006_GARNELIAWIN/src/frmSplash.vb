Imports System.IO
Public Class frmSplash

    Private Sub frmSplash_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If gfMain IsNot Nothing Then
            gfMain.SplashClosed()
        End If
        ' Clears the global reference once the form is gone.
        gfSplash = Nothing
    End Sub

    Private Sub frmSpash_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim sAppName As String
        Dim oFVI As FileVersionInfo
        Dim sLastAppModified As String
        Dim sPath As String
        Dim dLastModified As DateTime

        sAppName = My.Application.Info.AssemblyName
        oFVI = FileVersionInfo.GetVersionInfo(Application.ExecutablePath)

        sPath = My.Application.Info.DirectoryPath
        ' Adds a trailing backslash so the executable name can be appended directly.
        If sPath.Substring(sPath.Length - 1) <> "\" Then sPath = sPath & "\"
        dLastModified = File.GetLastWriteTime(sPath & sAppName & Translate._C(".exe"))
        sLastAppModified = dLastModified.ToString(Translate._C("d"))

        lblVersion.Text = Translate._T("Version %1 (%2)", oFVI.FileVersion, sLastAppModified)
        lblCopyright.Text = My.Application.Info.Copyright

        BetaWarningLabel.Text = Util.GetReleaseTypeWarning(True)

        tmrUnload.Enabled = True
    End Sub

    Private Sub tmrUnload_Tick(sender As Object, e As EventArgs) Handles tmrUnload.Tick
        If gbAllSplashUnload Then
            tmrUnload.Enabled = False
            Me.Close()
        Else
            ' Until the flag is set, the timer keeps checking every 100 ms.
            tmrUnload.Interval = 100
        End If
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

End Class
