' Stores a setup time as whole minutes, parsed from and shown as an hours:minutes string.
Imports System.Text.RegularExpressions

Namespace DB.DTO
Public Class SetupTimeEntry

    Public Property Minutes As Integer

    Public Sub New(minutes As Integer)
        Me.Minutes = minutes
    End Sub

    Public Overrides Function ToString() As String
        Return UtilOld.MinutesToString(Minutes)
    End Function

    Public Shared Function FromString(value As String) As SetupTimeEntry

        ' Requires one or two digits on each side of a single colon, so "7:5" and "07:05" pass;
        ' anything else throws.
        If Not Regex.IsMatch(value, Translate._C("^[0-9]{1,2}:[0-9]{1,2}$")) Then
            Throw New ArgumentException
        End If

        Dim tokens = value.Split(":")
        Dim hh As Integer = CInt(Val(tokens(0)))
        Dim mm As Integer = CInt(Val(tokens(1)))

        ' The limits on hours and minutes keep the result within 0 to 1439 minutes.
        If hh > 23 Then
            Throw New ArgumentException
        End If

        If mm > 59 Then
            Throw New ArgumentException
        End If

        ' For example, "2:30" gives 2*60+30 = 150.
        Return New SetupTimeEntry((hh * 60) + mm)
    End Function

End Class
End Namespace
