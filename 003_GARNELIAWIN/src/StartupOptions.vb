' Reads /REPORT and /LANGUAGE switches from an argument array into Report and Language, over the
' defaults set in InitValues.
Imports GARNELIA.WIN.Resources

Public Class StartupOptions

    Public Property Report As String
    Public Property Language As String

    Private Sub InitValues()
        Report = ""
        Language = _C("de")
    End Sub

    Public Sub New()
        InitValues()
    End Sub

    Public Sub New(commandLine As String())
        If commandLine Is Nothing Then Throw New ArgumentNullException("commandLine")

        InitValues()

        For i As Integer = commandLine.GetLowerBound(0) To commandLine.GetUpperBound(0)
            ' Uppercased in place so that switches match case-insensitively; this changes the
            ' caller's array.
            commandLine(i) = commandLine(i).ToUpperInvariant()

            Select Case commandLine(i)
                Case _C("/REPORT")
                    'report
                    Report = commandLine(i + 1)
                    i = i + 1
                Case _C("/LANGUAGE")
                    Language = commandLine(i + 1)
                    i = i + 1
            End Select
        Next
    End Sub
End Class
