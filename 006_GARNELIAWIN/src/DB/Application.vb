' Bundles the SQL database and the Windows service client that the rest of the program needs, and
' builds one BO.BOFactory on demand. The factory receives this Application, so business objects
' reach the same database through it.
Namespace DB
Public Class Application
    Private mDB As Data.SqlDatabase
    Private mService As Client.WinServiceClient
    Private mBO As BO.BOFactory = Nothing

    Sub New(ByVal db As Data.SqlDatabase, ByVal service As Client.WinServiceClient)
        Me.mDB = db
        Me.mService = service
    End Sub

    Public ReadOnly Property DB As Data.SqlDatabase
        Get
            Return mDB
        End Get
    End Property

    Public ReadOnly Property BO As BO.BOFactory
        Get
            ' Created on first read and then reused, so every caller of BO shares one factory.
            If mBO Is Nothing Then
                mBO = New BO.BOFactory(Me)
            End If

            Return mBO
        End Get
    End Property

    ''' <summary>
    ''' Unlike DB, the service client can be swapped after construction.
    ''' </summary>
    Property Service As Client.WinServiceClient
        Get
            Return mService
        End Get
        Set(value As Client.WinServiceClient)
            mService = value
        End Set
    End Property

End Class
End Namespace
