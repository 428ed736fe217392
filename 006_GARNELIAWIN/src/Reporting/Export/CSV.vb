' Writes CSV exports. CreateCSVFile opens a UTF-16 file, writes the header row joined by the
' options separator and returns the open writer for the caller to fill and close. GetLine builds
' each data row with the same options, and the Format helpers turn nullable values into cell text,
' giving empty text for Nothing.
Imports System.IO
Imports System.Text

Namespace Reporting.Export
    Public NotInheritable Class CSVExport

        Private Sub New()
            '  Keine Instanzen der Klasse erstellen => statische Hilfsklasse!
        End Sub

        ''' <summary>
        ''' Overwrites any existing file. If opening fails, the error is shown in a message box and
        ''' Nothing is returned, so callers must check the result before writing.
        ''' </summary>
        Public Shared Function CreateCSVFile(filename As String, fields As String(), options As CSVExportOptions) As StreamWriter
            Dim fs As StreamWriter
            Try
                fs = New StreamWriter(filename, False, System.Text.Encoding.Unicode)
            Catch e As Exception
                MsgBox(e.Message, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Hand, Nothing)
                Return Nothing
            End Try

            fs.WriteLine(String.Join(options.Seperator, fields))
            Return fs
        End Function

        Public Shared Function GetLine(values As List(Of String), options As CSVExportOptions) As String
            Dim line As String = ""
            Dim first As Boolean = True

            For Each value As String In values
                If Not first Then
                    line += options.Seperator
                End If

                ' A value that holds a quote or the separator is wrapped in quotes with its inner
                ' quotes doubled. For example, a"b with separator ; becomes "a""b".
                If value.Contains("""") Or value.Contains(options.Seperator) Then
                    value = """" + value.Replace("""", """""") + """"
                End If

                ' CR LF pairs and lone CR or LF become spaces, and quoting
                ' was already decided before this replacement.
                value = value.Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ")

                line += value
                first = False
            Next

            Return line
        End Function

        Public Shared Function FormatDateTime(value As Nullable(Of DateTime)) As String
            If value IsNot Nothing Then
                ' Uses the default date and time format of the current culture.
                Return value.ToString()
            End If

            Return ""
        End Function

        Public Shared Function FormatDecimal(value As Nullable(Of Decimal), decimals As Integer) As String
            If value IsNot Nothing Then
                Return String.Format(_C("{0:F") & decimals & _C("}"), value)
            End If

            Return ""
        End Function

    End Class

    Public Class CSVExportOptions

        Public Property Seperator As String

    End Class
End Namespace
