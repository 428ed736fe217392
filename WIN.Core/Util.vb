Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Threading

''' <summary>Helpers that all programs share.</summary>
Public Class Util

    ''' <summary>The version of the program that runs.</summary>
    Public Shared Function GetAppVersion() As String
        ' The entry assembly can be Nothing, for example when the code is hosted by something
        ' other than a managed program, so the version of the assembly that holds Util is used
        ' instead.
        Dim asm As Assembly = If(Assembly.GetEntryAssembly(), GetType(Util).Assembly)
        Return asm.GetName().Version.ToString()
    End Function

    ''' <summary>The warning a pre-release shows; empty for a final release.</summary>
    Public Shared Function GetReleaseTypeWarning(longText As Boolean) As String
        ' Every release type other than Final counts as a pre-release and gets a warning.
        Select Case Configuration.GetReleaseType()
            Case ReleaseType.Final
                Return ""
            Case Else
                If longText Then
                    ' %1 becomes the name of the release type, so the user sees which kind of
                    ' pre-release runs.
                    Return Translation.ParamReplace("Achtung: Dies ist eine Vorabversion (%1). Sie ist nicht für den produktiven Einsatz bestimmt.", Configuration.GetReleaseType().ToString())
                End If
                Return Configuration.GetReleaseType().ToString()
        End Select
    End Function

    Public Shared Function IsThreadAbortException(ex As Exception) As Boolean
        Return TypeOf ex Is ThreadAbortException
    End Function

End Class

''' <summary>Reads and writes values of INI files ([section], key=value).</summary>
Public Class INI

    ''' <summary>
    ''' SetValue and ReadValue share this lock, so that within this process a read never meets a
    ''' file that another thread is rewriting. Other processes are not held back by it.
    ''' </summary>
    Private Shared ReadOnly mLock As New Object

    ''' <summary>
    ''' Gives the default where the file, section or key is missing or where the text cannot be
    ''' converted. Errors from reading the file, such as an IOException, still reach the caller.
    ''' </summary>
    Public Shared Function GetValue(Of T)(file As String, section As String, key As String, defaultValue As T) As T
        Dim text As String = ReadValue(file, section, key)
        If text Is Nothing Then Return defaultValue
        Try
            ' A non-null default decides the type through its runtime type. With T = Object and a
            ' default of 5, "12" is read as an Integer.
            Dim target As Type = If(defaultValue IsNot Nothing, defaultValue.GetType(), GetType(T))
            If target Is GetType(String) OrElse target Is GetType(Object) Then Return CType(CObj(text), T)
            If target.IsEnum Then Return CType([Enum].Parse(target, text, True), T)
            ' Booleans may be kept as numbers: Val("1") <> 0 gives True and "0" gives False. A
            ' text such as "True" goes on to Convert.ChangeType below.
            If target Is GetType(Boolean) AndAlso IsNumeric(text) Then Return CType(CObj(Val(text) <> 0), T)
            ' The invariant culture matches the one SetValue writes with, so "1.5" reads the same
            ' under a German culture.
            Return CType(Convert.ChangeType(text, target, Globalization.CultureInfo.InvariantCulture), T)
        Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse
                                   TypeOf ex Is ArgumentException OrElse TypeOf ex Is OverflowException
            Return defaultValue
        End Try
    End Function

    ''' <summary>
    ''' The whole file is read, changed in memory and written back in UTF-8. Where the section is
    ''' missing, it is added at the end of the file with the key. Where the section exists but has
    ''' no such key, the key goes to the end of that section.
    ''' </summary>
    Public Shared Sub SetValue(file As String, section As String, key As String, value As Object)
        SyncLock mLock
            Dim lines As New List(Of String)
            If IO.File.Exists(file) Then lines.AddRange(IO.File.ReadAllLines(file))
            Dim text As String = Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)
            Dim sectionLine As Integer = lines.FindIndex(Function(l) IsSection(l, section))
            If sectionLine < 0 Then
                lines.Add("[" & section & "]")
                lines.Add(key & "=" & text)
            Else
                Dim i As Integer = sectionLine + 1
                ' The section ends at the next line that starts with "[" after leading spaces.
                While i < lines.Count AndAlso Not lines(i).TrimStart().StartsWith("[")
                    If IsKey(lines(i), key) Then
                        lines(i) = key & "=" & text
                        ' Only the first matching key is replaced. The early return skips
                        ' CreateDirectory because the file is already there.
                        IO.File.WriteAllLines(file, lines, Encoding.UTF8)
                        Return
                    End If
                    i += 1
                End While
                lines.Insert(i, key & "=" & text)
            End If
            ' GetFullPath turns a bare file name such as "user.ini" into a full path. Without it,
            ' GetDirectoryName would give an empty text, and CreateDirectory throws on that.
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(file)))
            IO.File.WriteAllLines(file, lines, Encoding.UTF8)
        End SyncLock
    End Sub

    Private Shared Function ReadValue(file As String, section As String, key As String) As String
        SyncLock mLock
            If Not IO.File.Exists(file) Then Return Nothing
            Dim inSection As Boolean = False
            ' Every header resets inSection, so a section that appears twice is searched in both
            ' places. The first matching key wins.
            For Each line As String In IO.File.ReadAllLines(file)
                If line.TrimStart().StartsWith("[") Then
                    inSection = IsSection(line, section)
                ElseIf inSection AndAlso IsKey(line, key) Then
                    ' Only the text after the first "=" is taken, so "Name = a=b" gives "a=b".
                    Return line.Substring(line.IndexOf("="c) + 1).Trim()
                End If
            Next
            Return Nothing
        End SyncLock
    End Function

    Private Shared Function IsSection(line As String, section As String) As Boolean
        ' The comparison ignores case and spaces around the line: " [setup] " matches Setup, but
        ' "[ Setup ]" does not.
        Return String.Equals(line.Trim(), "[" & section & "]", StringComparison.OrdinalIgnoreCase)
    End Function

    Private Shared Function IsKey(line As String, key As String) As Boolean
        Dim pos As Integer = line.IndexOf("="c)
        ' A line without "=" is never a key. The key part is trimmed and compared without regard
        ' to case.
        Return pos >= 0 AndAlso String.Equals(line.Substring(0, pos).Trim(), key, StringComparison.OrdinalIgnoreCase)
    End Function
End Class

Namespace Drawing
    Public Class Util
        Public Shared Function GetScreenSize() As Rectangle
            Return Screen.PrimaryScreen.Bounds
        End Function

        Public Shared Function IsMinScreenSize() As Boolean
            ' Only the primary screen is measured, and both its width and its height must reach
            ' the minimum.
            Dim size As Rectangle = GetScreenSize()
            Return size.Width >= Configuration.DEFAULT_MIN_SCREEN_SIZE.Width AndAlso
                   size.Height >= Configuration.DEFAULT_MIN_SCREEN_SIZE.Height
        End Function
    End Class
End Namespace
