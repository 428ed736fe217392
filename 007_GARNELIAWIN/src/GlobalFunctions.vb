''' <summary>
''' Overloads of _P accept one to six string values and pass the text and those values, in order, to
''' Translation.ParamReplace. Callers can then write messages with numbered placeholders such as %1
''' and %2 without building the string by hand. MainModule uses it for messages like the server:port
''' connect line and the tier range error.
''' </summary>
Module GlobalFunctions

	Function _P(ByVal str As String, ByVal p1 As String) As String
		Return Translation.ParamReplace(str, p1)
	End Function
    Function _P(ByVal str As String, ByVal p1 As String, ByVal p2 As String) As String
        Return Translation.ParamReplace(str, p1, p2)
    End Function
    Function _P(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String) As String
        Return Translation.ParamReplace(str, p1, p2, p3)
    End Function
    Function _P(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String) As String
        Return Translation.ParamReplace(str, p1, p2, p3, p4)
    End Function
    Function _P(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String, p5 As String) As String
        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5)
    End Function
    Function _P(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String, p5 As String, p6 As String) As String
        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6)
    End Function

End Module
