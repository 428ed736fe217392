' Base for business objects: keeps the owning Application and forwards its database, so subclasses
' query through the same SqlDatabase.
Namespace DB.BO
Public MustInherit Class BOBase
    Private mApp As Application

    Sub New(ByVal app As Application)
        mApp = app
    End Sub

    Public ReadOnly Property App As Application
        Get
            Return mApp
        End Get
    End Property

    Public ReadOnly Property DB As Data.SqlDatabase
        Get
            ' Read through the Application on each access rather than stored here.
            Return mApp.DB
        End Get
    End Property
End Class
End Namespace
