' Reads a CSV file of orders in two passes and then saves the accepted orders through the service
' client. GetOrderImportInfo checks that the stream is not empty, counts its lines, detects the
' separator from the header line, and maps each header name to a field definition. It then parses
' every non-empty row into an OrderProperties and flags references that already exist in the
' database or earlier in the file. The caller may mark entries to skip and then passes the same
' import info to Import, which saves every entry that is not skipped. GetOrderImportInfo closes
' the stream, so it can run only once per import info.
Imports System.IO
Imports GARNELIA.WIN.DB.Connector
Imports GARNELIA.WIN.Client
Imports GARNELIA.WIN.DTO

Namespace DB.BO
Public Class CSVImport
    Inherits BOBase

#Region "Internals"

    ''' <summary>
    ''' Holds one instance of every FieldDefinition subclass in the executing assembly. The header's
    ''' field list reuses these same instances, so header parsing and row parsing share them.
    ''' </summary>
    Private mPossibleFields As List(Of DTO.CSV.FieldDefinition) = Reflection.CreateInstance(Of DTO.CSV.FieldDefinition)(Reflection.GetTypesWithBaseClass(System.Reflection.Assembly.GetExecutingAssembly(), GetType(DTO.CSV.FieldDefinition)))

#End Region 'Internals

#Region "Constructor"

    Sub New(App As Application)
        MyBase.New(App)
    End Sub

#End Region 'Constructor

#Region "Methods"

    ''' <summary>
    ''' Builds one order from one data row. Every known field first writes its default value, and
    ''' then each column value is written by the field at the same header position. Fields missing
    ''' from the header therefore keep their defaults.
    ''' </summary>
    Private Function GetOrderFromRow(definition As DTO.CSV.CSVLineDefinition, line As String, rowNumber As Integer) As OrderProperties
        Dim splitLine As String() = SplitCSVLine(definition, line, rowNumber)
        Dim result = New OrderProperties

        'Prüfen, ob genügend Spalten vorhanden sind
        If splitLine.Count <> definition.Fields.Count Then
            ' The row must have exactly as many columns as the header. With a header
            ' "Reference;Name", the row "A1;Smith;x" gives 3 values and is rejected.
            Throw New DTO.CSV.FieldCountException(rowNumber)
        End If

        'Alle Default-Werte setzen
        For Each f As DTO.CSV.FieldDefinition In mPossibleFields
            ' Defaults are written with row number -1 rather than the real row number.
            f.SetValue(App, result, f.DefaultValue, -1)
        Next

        'Feldinhalte verarbeiten
        For n As Integer = 0 To splitLine.Count - 1
            ' Columns are written in header order, so a later column can overwrite what an earlier
            ' one set on the same order.
            definition.Fields(n).SetValue(App, result, splitLine(n), rowNumber)
        Next

        Return result
    End Function


#Region "Split line into field-values"

#Region "Internals"

    ''' <summary>
    ''' The order of this array matters: GetSeperatorFromHeaderLine picks the first entry that the
    ''' header contains.
    ''' </summary>
    Public Shared SeperatorChars() As String = {";", ",", Chr(9), "|"}

#End Region 'Internals

    ''' <summary>
    ''' Seperates a line into its fields
    ''' </summary>
    ''' <param name="line">The line to split up into fields</param>
    ''' <param name="rowNumber">row number for exceptions</param>
    Private Function SplitCSVLine(definition As DTO.CSV.CSVLineDefinition, line As String, rowNumber As Integer) As String()

        ' Walks the line one field at a time. FindEndOfField returns the index of the separator or
        ' the line length, the slice between is trimmed, and the position moves one past the
        ' separator. An empty line gives an empty array, and "a;;b" gives "a", "" and "b".
        Dim resultList As New List(Of String)
        Dim curPos As Integer = 0
        Do While curPos < line.Length
            Dim nextPos As Integer = FindEndOfField(definition, line, curPos, rowNumber)
            Dim sPart As String = line.Substring(curPos, nextPos - curPos)
            sPart = sPart.Trim
            ' A trimmed value wrapped in quotes loses them, and each doubled quote becomes one.
            ' The slice `"a""b" ` becomes `a"b`.
            If Left(sPart, 1) = """" And Right(sPart, 1) = """" Then
                sPart = sPart.Substring(1, sPart.Length - 2).Replace("""""", """")
            End If
            resultList.Add(sPart.Trim)
            curPos = nextPos + 1
        Loop
        ' When the line ends on a separator, the loop stops right after consuming it, so the empty
        ' last field is added here. "a;b;" gives "a", "b" and "". "a;b" stops at position 4 of 3
        ' and adds nothing.
        If curPos = line.Length AndAlso line.Length > 0 AndAlso line.Substring(line.Length - 1, 1) = definition.SeperatorChar Then
            resultList.Add("")
        End If

        Return resultList.ToArray
    End Function

    ''' <summary>
    ''' Find the seperator for a field inside the given line
    ''' </summary>
    ''' <param name="line">The line to find the next seperator in</param>
    ''' <param name="startIndex">The index to start search from</param>
    ''' <param name="rowNumber">row number for exceptions</param>
    ''' <returns>Index of seperator</returns>
    Private Function FindEndOfField(definition As DTO.CSV.CSVLineDefinition, line As String, startIndex As Integer, rowNumber As Integer) As Integer
        'white spaces überspringen
        Do While line.Substring(startIndex, 1) = Translate._C(" ") And startIndex < line.Length
            startIndex = startIndex + 1
        Loop

        ' Past the leading spaces, an unquoted value ends at the next separator or at the end of
        ' the line. A quoted value must be scanned for its closing quote so that separators inside
        ' the quotes are kept.
        If startIndex >= line.Length Then Return line.Length
        If line.Substring(startIndex, 1) <> """" Then

            'Es handelt sich um einen unquoted Wert
            Dim indexOfSeperator As Integer = line.IndexOf(definition.SeperatorChar, startIndex)

            If indexOfSeperator = -1 Then Return line.Length Else Return indexOfSeperator
        Else

            'Es handelt sich um einen quoted Wert

            '" überspringen
            startIndex = startIndex + 1

            'Suche nächstes "
            Do While startIndex < line.Length
                ' A quote followed by another quote is an escaped quote and is stepped over. A
                ' single quote, or a quote at the very end of the line, closes the value. In
                ' `"x""y",z` the scan skips positions 2 and 3 and stops at the quote at 5.
                If line.Substring(startIndex, 1) = """" Then
                    If startIndex + 1 < line.Length Then
                        If line.Substring(startIndex + 1, 1) = """" Then
                            startIndex = startIndex + 1
                        Else
                            Exit Do
                        End If
                    Else
                        Exit Do
                    End If
                End If
                startIndex = startIndex + 1
            Loop
            ' Reaching the end of the line without a closing quote means the quoted value never
            ' ended, and the row is rejected.
            If startIndex >= line.Length Then
                Throw New DTO.CSV.NoEndDelimiterException(rowNumber)
            End If

            '" überspringen
            startIndex = startIndex + 1

            'white spaces überspringen
            Do While startIndex < line.Length AndAlso line.Substring(startIndex, 1) = Translate._C(" ")
                startIndex = startIndex + 1
            Loop

            ' After the closing quote, only spaces and then the separator or the end of the line
            ' may follow. In `"x" y;z` the `y` raises CharAfterEndDelimiterException.
            If startIndex < line.Length Then
                If line.Substring(startIndex, 1) <> definition.SeperatorChar Then
                    Throw New DTO.CSV.CharAfterEndDelimiterException(rowNumber)
                End If
            End If

            Return startIndex
        End If

    End Function

#End Region 'Split line into field-values

    ''' <summary>
    ''' Import a file
    ''' </summary>
    Public Function Import(importInfo As DTO.CSV.CSVImportInfo, progressInfo As IProgress, sProgressName As String, serviceClient As WinServiceClient) As DTO.CSV.CSVImportResult
        ' Saves each entry in the order that GetOrderImportInfo produced. Progress uses
        ' RowNumber-1 against RowCount, so skipped rows still advance the bar. A
        ' UserMessageException from the service stops the loop and is rethrown with the row
        ' number. Orders saved before that point are not undone here. RowsImported counts only the
        ' saves that returned.
        Dim result As New DTO.CSV.CSVImportResult
        If importInfo Is Nothing Then Throw New ArgumentNullException("importInfo")
        If serviceClient Is Nothing Then Throw New ArgumentNullException("serviceClient")

        result.LineDefinition = importInfo.LineDefinition
        result.RowsImported = 0


        For Each inf In importInfo.Orders
            If progressInfo IsNot Nothing Then
                progressInfo.Progress(inf.RowNumber - 1, importInfo.RowCount, sProgressName, Translate._T("Datensätze einlesen"), False)
            End If
            If inf.Skip Then Continue For

            Try
                serviceClient.SaveOrder(inf.Order, True)
                result.RowsImported += 1
            Catch e As UserMessageException
                Throw New DTO.CSV.SaveOrderException(inf.RowNumber, e.Message)
            End Try
        Next

        Return result
    End Function

    Public Function GetOrderImportInfo(importInfo As DTO.CSV.CSVImportInfo, progressInfo As IProgress, sProgressName As String) As List(Of DTO.CSV.CSVOrderImportInfo)
        Dim result As New List(Of DTO.CSV.CSVOrderImportInfo)
        Dim reader As StreamReader = Nothing

        If importInfo Is Nothing Then Throw New ArgumentNullException("importInfo")

        Try
            ' An empty stream has no header line, so it is rejected before any reader is made.
            If importInfo.FileStream.Length = 0 Then Throw New DTO.CSV.NoHeaderException

            'Reader erstellen
            reader = New StreamReader(importInfo.FileStream, importInfo.Encoding)

            If progressInfo IsNot Nothing Then
                progressInfo.Progress(0, 0, sProgressName, Translate._T("Anzahl Datensätze ermitteln"), False)
            End If

            'Anzahl Zeilen zählen 
            importInfo.RowCount = 0
            Do While Not reader.EndOfStream
                reader.ReadLine()
                importInfo.RowCount += 1
            Loop
            ' The counting pass read to the end, so the stream is rewound. A fresh reader is
            ' created because the old one may still hold buffered data from the end of the file.
            ' RowCount includes the header line.
            reader.BaseStream.Position = 0
            reader = New StreamReader(importInfo.FileStream, importInfo.Encoding)


            'Header auslesen
            Dim sHeader As String = reader.ReadLine()

            'CSV-Definition festlegen
            importInfo.LineDefinition = ParseLineDefinition(sHeader)

            Dim currentLine As Integer = 2
            Do While Not reader.EndOfStream
                Dim sRow As String = reader.ReadLine()
                sRow = sRow.Trim

                If progressInfo IsNot Nothing Then
                    progressInfo.Progress(currentLine - 1, importInfo.RowCount, sProgressName, Translate._T("Datensätze überprüfen"), False)
                End If

                If sRow <> "" Then
                    'jeden Datensatz auf Validität überprüfen
                    Dim info As New DTO.CSV.CSVOrderImportInfo
                    info.Order = GetOrderFromRow(importInfo.LineDefinition, sRow, currentLine)
                    info.RowNumber = currentLine
                    ' An entry is a duplicate if the database already has an order with that
                    ' reference. Otherwise it is compared without regard to case against earlier
                    ' rows of this file, so "AB1" after "ab1" is flagged. Duplicates are still
                    ' added to the result, and Skip is left false.
                    If importInfo.DB.GetSqlResult(Translate._C("SELECT COUNT(*) FROM [order] WHERE [reference]=?"), 0, info.Order.Reference) > 0 Then
                        info.Duplicate = True
                    ElseIf result.Where(Function(qItem As DTO.CSV.CSVOrderImportInfo) qItem.Order.Reference.ToLower = info.Order.Reference.ToLower).FirstOrDefault IsNot Nothing Then
                        info.Duplicate = True
                    Else
                        info.Duplicate = False
                    End If
                    info.Skip = False
                    result.Add(info)
                End If

                currentLine += 1
            Loop
        Finally
            ' This runs on success and on failure alike. It closes the reader and the stream and
            ' clears importInfo.FileStream, so the same import info cannot be read again.
            If reader IsNot Nothing Then
                reader.Close()
                reader = Nothing
            End If

            If importInfo.FileStream IsNot Nothing Then
                importInfo.FileStream.Close()
                importInfo.FileStream = Nothing
            End If
        End Try

        Return result

    End Function
    ''' <summary>
    ''' Splits the header on the detected separator and matches each name, ignoring case, against
    ''' the Name of the known field definitions. An unknown name, or a field named twice such as
    ''' "Reference;reference", throws.
    ''' </summary>
    Private Function ParseLineDefinition(line As String) As DTO.CSV.CSVLineDefinition
        Dim result As New DTO.CSV.CSVLineDefinition()

        'Seperator finden
        result.SeperatorChar = GetSeperatorFromHeaderLine(line)

        'aufsplitten in einzelne Felder und validieren
        Dim lst As List(Of String) = line.Split(result.SeperatorChar).ToList()
        For Each f In lst
            Dim fieldDef As DTO.CSV.FieldDefinition = mPossibleFields.Where(Function(qItem As DTO.CSV.FieldDefinition) qItem.Name.ToLower = f.ToLower()).SingleOrDefault()
            If fieldDef Is Nothing Then
                Throw New DTO.CSV.NoValidHeaderException(f)
            End If
            If result.Fields.Where(Function(qItem As DTO.CSV.FieldDefinition) qItem.Name = fieldDef.Name).SingleOrDefault IsNot Nothing Then
                Throw New DTO.CSV.DuplicateHeaderFieldException(fieldDef.Name)
            End If

            result.Fields.Add(fieldDef)
        Next

        Return result
    End Function

    ''' <summary>
    ''' The first separator from SeperatorChars found in the header is used. If the header contains
    ''' none, or also contains another one, it is rejected. "Reference;Name" gives ";", and
    ''' "Reference;Name,Street" throws.
    ''' </summary>
    Private Function GetSeperatorFromHeaderLine(line As String) As String
        Dim seperator As String = ""
        For Each s In SeperatorChars
            If line.Contains(s) Then
                seperator = s
                Exit For
            End If
        Next
        If seperator = "" Then Throw New DTO.CSV.InvalidSeperatorException()


        For Each s In SeperatorChars.Where(Function(qItem As String) qItem <> seperator)
            If line.Contains(s) Then Throw New DTO.CSV.InvalidSeperatorException()
        Next

        Return seperator
    End Function

#End Region 'Methods

End Class
End Namespace
