' Stand-in for the WIN service's calls of the database wizard (005).

Partial Public Class WinService

    Public Function CreateDatabaseId() As String
        Const SQL As String = "SELECT TOP 1 [databaseId] FROM [setting] ORDER BY [Id] ASC"
        If mHost.DB.GetSqlResult(SQL, "") = "" Then mHost.DB.Execute("UPDATE [setting] SET [databaseId] = NEWID()")
        Return mHost.DB.GetSqlResult(SQL, "")
    End Function

End Class
