' Opens the manual, either its index page or a page derived from a control index. Both public
' overloads check their arguments before delegating to InternalOpenManual.
Imports System.ComponentModel
Imports System.IO

Namespace Helper

  Public NotInheritable Class ManualHelper
    Private Sub New()
    End Sub

    ' Opens the manual index site
    Public Shared Sub OpenManual(ByVal owner As IWin32Window)
      If owner Is Nothing Then Throw New ArgumentNullException("owner")
      InternalOpenManual(Configuration.GetManualWebsiteURL(), owner)
    End Sub

    ' Opens the manual site for the given control index
    Public Shared Sub OpenManual(ByVal index As String, ByVal owner As IWin32Window)
      Dim url As String

      If String.IsNullOrWhiteSpace(index) Then Throw New ArgumentNullException("index")
      If owner Is Nothing Then Throw New ArgumentNullException("owner")

      ' Example: index "Main" is lowercased to "main" and appended after a prefix to the manual
      ' URL.
      url = Path.Combine(Configuration.GetManualWebsiteURL(), _C("t_") & index.ToLowerInvariant())
      InternalOpenManual(url, owner)
    End Sub

    Private Shared Sub InternalOpenManual(ByVal url As String, ByVal owner As IWin32Window)
      Try
        Process.Start(url)
      Catch ex As Win32Exception
        ' A Win32Exception from Process.Start becomes a warning owned by the caller's window.
        MsgBox(_T("", url), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Warning, owner)
      End Try
    End Sub

  End Class

End Namespace
