' Opens the manual through the shell, either at the manual site root or at a topic page, and warns
' the owner window with the attempted address if nothing can open it.
Imports System.ComponentModel
Imports System.IO

Namespace Helper
    Public NotInheritable Class ManualHelper
        ''' <summary>
        ''' Private constructor leaves only the shared members usable.
        ''' </summary>
        Private Sub New()
        End Sub
        ''' <summary>
        ''' Opens the manual.
        ''' </summary>
        ''' <param name="owner">The owner.</param>
        Public Shared Sub OpenManual(owner As IWin32Window)
            If owner Is Nothing Then
                Throw New ArgumentNullException("owner")
            End If

            InternalOpenManual(Configuration.GetManualWebsiteURL(), owner)
        End Sub

        Public Shared Sub OpenManual(index As String, owner As IWin32Window)
            If String.IsNullOrWhiteSpace(index) Then
                Throw New ArgumentNullException("index")
            End If

            If owner Is Nothing Then
                Throw New ArgumentNullException("owner")
            End If

            ' The topic address is the site address, then the translated "t_" text, then the
            ' lowercased index, so "Setup" and "SETUP" open the same page.
            InternalOpenManual(Path.Combine(Configuration.GetManualWebsiteURL(), Translate._C("t_") + index.ToLowerInvariant()), owner)
        End Sub

        Private Shared Sub InternalOpenManual(url As String, owner As IWin32Window)
            ' Only a Win32Exception becomes a warning; any other exception reaches the caller.
            Try
                System.Diagnostics.Process.Start(url)
            Catch ex As Win32Exception
                GARNELIA.WIN.GlobalFunctions.MsgBox(Translate._T("ManualNotInstalled", url), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Warning, owner)
                Return
            End Try
        End Sub

    End Class
End Namespace
