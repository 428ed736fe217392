Imports System.Runtime.Serialization

''' <summary>An error whose message is meant for the user as it is.</summary>
<Serializable>
Public Class UserMessageException
    Inherits Exception

    Public Sub New()
    End Sub

    Public Sub New(message As String)
        MyBase.New(message)
    End Sub

    Public Sub New(message As String, innerException As Exception)
        MyBase.New(message, innerException)
    End Sub

    Protected Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub
End Class

''' <summary>The user has cancelled.</summary>
Public Class UserAbortException
    Inherits Exception

    Public Sub New()
        MyBase.New("Abbruch durch den Benutzer")
    End Sub
End Class

''' <summary>Input that breaks a rule.</summary>
Public Class ValidationException
    Inherits Exception

    Public Sub New(message As String)
        MyBase.New(message)
    End Sub

    Public Sub New(message As String, innerException As Exception)
        MyBase.New(message, innerException)
    End Sub
End Class

''' <summary>An enum value that the code does not handle.</summary>
Public Class InvalidEnumException
    Inherits Exception

    Public Sub New()
        MyBase.New("Ungültiger Aufzählungswert")
    End Sub

    Public Sub New(message As String)
        MyBase.New(message)
    End Sub
End Class

''' <summary>Program and database (or service) are of different versions.</summary>
Public Class VersionConflictException
    Inherits Exception

    Public Sub New(message As String)
        MyBase.New(message)
    End Sub
End Class
