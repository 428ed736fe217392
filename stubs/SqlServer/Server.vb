' Stands in for Microsoft SQL Server and its client library: each database is a SQLite file
' (Mono.Data.Sqlite) in DataFolder, and the T-SQL that the code sends is rewritten here.
Imports System.Data.Common
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Public NotInheritable Class Server

    Private Shared mDataFolder As String

    ''' <summary>
    ''' Folder of the database files: set here, else the environment variable GARNELIA_SQLSERVER_DATA,
    ''' else the folder "SqlServer" in the programs' data folder (GARNELIA_WIN_DATA or the default).
    ''' </summary>
    Public Shared Property DataFolder As String
        Get
            If mDataFolder <> "" Then Return mDataFolder
            Dim dir As String = Environment.GetEnvironmentVariable("GARNELIA_SQLSERVER_DATA")
            If dir <> "" Then Return dir
            dir = Environment.GetEnvironmentVariable("GARNELIA_WIN_DATA")
            If dir = "" Then dir = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "GARNELIA", "GARNELIA-WIN")
            Return Path.Combine(dir, "SqlServer")
        End Get
        Set(value As String)
            mDataFolder = value
        End Set
    End Property

    Public Shared Function GetDatabasePath(database As String) As String
        Return Path.Combine(DataFolder, database & ".sqlite")
    End Function

    ''' <summary>Creates an empty database; fails when it exists.</summary>
    Public Shared Sub CreateDatabase(database As String)
        Dim file As String = GetDatabasePath(database)
        If IO.File.Exists(file) Then Throw New IOException("Die Datenbank '" & database & "' existiert bereits.")
        Directory.CreateDirectory(DataFolder)
        SqliteConnection.CreateFile(file)
    End Sub

    ''' <summary>Opens the database that "Initial Catalog" of a SQL Server connection string names.</summary>
    Public Shared Function Connect(connectionString As String) As DbConnection
        Dim builder As New DbConnectionStringBuilder With {.ConnectionString = connectionString}
        Dim file As String = GetDatabasePath(CStr(builder("Initial Catalog")))
        If Not IO.File.Exists(file) Then Throw New IOException("Die Datenbank '" & CStr(builder("Initial Catalog")) & "' existiert nicht auf dem Server.")
        Dim conn As New SqliteConnection("Data Source=" & file & ";Version=3;Default Timeout=30")
        conn.Open()
        Return conn
    End Function

    Public Shared Function CreateCommand(connection As DbConnection, sql As String) As DbCommand
        Return New SqliteCommand(Rewrite(sql), DirectCast(connection, SqliteConnection))
    End Function

    Public Shared Function CreateParameter(value As Object) As DbParameter
        Return New SqliteParameter With {.Value = If(value, DBNull.Value)}
    End Function

    ''' <summary>An adapter whose INSERT, UPDATE and DELETE find the rows by their key.</summary>
    Public Shared Function CreateDataAdapter(selectCommand As DbCommand) As DbDataAdapter
        Dim da As New SqliteDataAdapter(DirectCast(selectCommand, SqliteCommand))
        Dim builder As New SqliteCommandBuilder(da) With {.ConflictOption = ConflictOption.OverwriteChanges}
        Return da
    End Function

    ''' <summary>SQL Server reads INT columns as Int32; SQLite reads its integers (the keys too) as Int64.</summary>
    Public Shared Sub UseInt32(dt As DataTable)
        For Each c As DataColumn In dt.Columns.Cast(Of DataColumn).Where(Function(col) col.DataType Is GetType(Long)).ToList()
            Dim int32 As DataColumn = dt.Columns.Add(c.ColumnName & "#", GetType(Integer))
            For Each r As DataRow In dt.Rows
                r(int32) = If(IsDBNull(r(c)), DBNull.Value, CObj(CInt(r(c))))
            Next
            int32.SetOrdinal(c.Ordinal)
            dt.Columns.Remove(c)
            int32.ColumnName = c.ColumnName
            dt.AcceptChanges()
        Next
    End Sub

    ''' <summary>T-SQL to SQLite: DBCC SHRINKDATABASE, TOP n, ISNULL, identity, NEWID, qualified SET targets and the DDL types.</summary>
    Public Shared Function Rewrite(sql As String) As String
        If Regex.IsMatch(sql, "^\s*DBCC\s+SHRINKDATABASE\b", RegexOptions.IgnoreCase) Then Return "VACUUM"
        Dim top As Match = Regex.Match(sql, "^(\s*SELECT\s+)TOP\s*\(?\s*(\d+)\s*\)?\s", RegexOptions.IgnoreCase)
        If top.Success Then sql = top.Groups(1).Value & sql.Substring(top.Length) & " LIMIT " & top.Groups(2).Value
        sql = Regex.Replace(sql, "^(\s*UPDATE\s+\[?(\w+)\]?\s+SET\s+)\[?\2\]?\.", "$1", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "\bISNULL\s*\(", "IFNULL(", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "@@IDENTITY|\bSCOPE_IDENTITY\s*\(\s*\)", "last_insert_rowid()", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "\bNEWID\s*\(\s*\)", "lower(hex(randomblob(16)))", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "\bINT\s+IDENTITY\s*(\(\s*1\s*,\s*1\s*\))?\s+PRIMARY\s+KEY", "INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase)
        ' SQL Server compares and sorts text without regard to case.
        Return Regex.Replace(sql, "(?<=\]\s+)(N?VARCHAR\s*\(\s*\d+\s*\)|N?TEXT)(?=[\s,)])", "$1 COLLATE NOCASE", RegexOptions.IgnoreCase)
    End Function

End Class
