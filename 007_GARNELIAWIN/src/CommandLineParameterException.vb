''' <summary>
''' Signals a malformed command-line argument. HandleException checks for this exact type and prints
''' a hint to run the program with /help before the error text.
''' </summary>
<Serializable()> _
Public Class CommandLineParameterException : Inherits Exception

    Public Sub New()
    End Sub

    Public Sub New(message As String)
        MyBase.New(message)
    End Sub

    Public Sub New(message As String, inner As Exception)
        MyBase.New(message, inner)
    End Sub

    Protected Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub

End Class
