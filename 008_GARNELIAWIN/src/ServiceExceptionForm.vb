''' <summary>
''' Tells that the connection to a service failed and asks whether to try again: Retry tries again,
''' Cancel gives up.
''' </summary>
Public Class ServiceExceptionForm

    Public Sub New(serverDisplayName As String, ex As Exception, retryCount As Integer)
        InitializeComponent()
        Me.Icon = My.Resources.WINtoApplication_Inactive
        lblMessage.Text = Translate._T("Die Verbindung zum %1 ist fehlgeschlagen (Versuch %2). Soll die Verbindung erneut aufgebaut werden?", serverDisplayName, retryCount)
        txtDetails.Text = ex.Message
    End Sub

End Class
