Namespace Client

    Partial Public Class WinServiceClient

        ''' <summary>The id of the service's database (created where it has none), to compare with the client's database.</summary>
        Public Function CreateDatabaseId() As String
            Return Invoke(Of String)("CreateDatabaseId")
        End Function

    End Class

End Namespace
