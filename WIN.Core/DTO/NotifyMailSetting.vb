Namespace DTO

    ''' <summary>The e-mail notification's SMTP settings that the WIN service keeps.</summary>
    Public Class NotifyMailSetting
        Public Property Enabled As Boolean
        Public Property SmtpServer As String = ""
        Public Property SmtpPort As Integer = 25
        Public Property UseSsl As Boolean
        Public Property Username As String = ""
        Public Property Password As String = ""
        Public Property Sender As String = ""
        Public Property Receiver As String = ""
    End Class

End Namespace
