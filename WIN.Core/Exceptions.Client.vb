' The exceptions of the WIN service's calls and of the client. Each takes its message, so that the
' service client can throw the one the service threw.

Public Class MasterNotFoundException
    Inherits Exception
    Public Sub New(Optional message As String = "Der Master existiert nicht.")
        MyBase.New(message)
    End Sub
End Class

Public Class SlaveNotFoundException
    Inherits Exception
    Public Sub New(Optional message As String = "Der Slave existiert nicht.")
        MyBase.New(message)
    End Sub
End Class

Public Class ObjectNotFoundException
    Inherits Exception
    Public Sub New(Optional message As String = "Der Eintrag existiert nicht.")
        MyBase.New(message)
    End Sub
End Class

Public Class OrderNotFoundException
    Inherits ObjectNotFoundException
    Public Sub New(Optional message As String = "Der Auftrag existiert nicht.")
        MyBase.New(message)
    End Sub
End Class

''' <summary>The database connection broke off during a long operation.</summary>
Public Class DbConnectLostException
    Inherits Exception
    Public Sub New(Optional message As String = "Die Verbindung zur Datenbank wurde unterbrochen.")
        MyBase.New(message)
    End Sub
End Class

''' <summary>The company logo is not an image, or larger than 1 MiB or 2000 pixels.</summary>
Public Class CompanyLogoFormatException
    Inherits UserMessageException
    Public Sub New(Optional message As String = "Das Logo muss ein Bild von höchstens 1 MB und 2000 Pixeln Breite sein.")
        MyBase.New(message)
    End Sub
End Class

''' <summary>A marker template that markers use cannot be deleted.</summary>
Public Class TemplateMarkerFoundException
    Inherits UserMessageException
    Public Sub New(Optional message As String = "Die Vorlage wird von Markierungen verwendet und kann nicht gelöscht werden.")
        MyBase.New(message)
    End Sub
End Class

''' <summary>A change of shifts would leave order templates outside the shifts of their slave.</summary>
Public Class OrderTemplateOverlapException
    Inherits UserMessageException
    Public Sub New(Optional message As String = "Die Änderung der Schichten widerspricht den Zeiten von Auftragsvorlagen.")
        MyBase.New(message)
    End Sub
End Class

''' <summary>Another order runs on the slave (OrderId, when the service names it).</summary>
Public Class SlaveWorkingException
    Inherits UserMessageException
    Public Property OrderId As Integer
    Public Sub New(Optional message As String = "Auf dem Slave läuft bereits ein Auftrag.")
        MyBase.New(message)
    End Sub
End Class

Public Class WrongOrderStateException
    Inherits UserMessageException
    Public Sub New(Optional message As String = "Der Auftrag kann in seinem Zustand nicht gestartet werden.")
        MyBase.New(message)
    End Sub
End Class

Public Class SlaveRequiredException
    Inherits UserMessageException
    Public Sub New(Optional message As String = "Bitte wählen Sie einen Slave aus.")
        MyBase.New(message)
    End Sub
End Class

Public Class AmountRequiredException
    Inherits UserMessageException
    Public Sub New(Optional message As String = "Bitte geben Sie eine Menge ein.")
        MyBase.New(message)
    End Sub
End Class

Public Class PiecesPerSignalRequiredException
    Inherits UserMessageException
    Public Sub New(Optional message As String = "Bitte geben Sie die Stückzahl pro Signal ein.")
        MyBase.New(message)
    End Sub
End Class

Public Class TimePerPieceRequiredException
    Inherits UserMessageException
    Public Sub New(Optional message As String = "Bitte geben Sie die Zeit pro Stück ein.")
        MyBase.New(message)
    End Sub
End Class

Public Class AutoStopTimeInvalidException
    Inherits UserMessageException
    Public Sub New(Optional message As String = "Die Endzeit des Auftrags ist ungültig.")
        MyBase.New(message)
    End Sub
End Class

Public Class InvalidScheduleStartEndDateException
    Inherits UserMessageException
    Public Sub New(Optional message As String = "Das Ende der Planung darf nicht vor ihrem Beginn liegen.")
        MyBase.New(message)
    End Sub
End Class

Partial Public Class VersionConflictException

    ''' <summary>The version the database requires, where known.</summary>
    Public Property RequiredAppRevision As String

    Public Shared Function Create(requiredAppRevision As String) As VersionConflictException
        Return New VersionConflictException(Translation.ParamReplace("Die Datenbank erfordert die Programmversion %1 (installiert: %2). Bitte aktualisieren Sie das Programm.",
                                                                     requiredAppRevision, Util.GetAppVersion())) With {.RequiredAppRevision = requiredAppRevision}
    End Function

End Class
