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

    ''' <summary>
    ''' Each column as SQL Server reads it for its declared type. SQLite reads its identity keys (INTEGER PRIMARY KEY,
    ''' the declared type kept in a comment by Rewrite) and integer expressions as Int64; expressions become Int32.
    ''' </summary>
    Public Shared Sub UseDeclaredTypes(da As DbDataAdapter, dt As DataTable)
        Dim schema As DataTable
        Using reader As DbDataReader = da.SelectCommand.ExecuteReader(CommandBehavior.SchemaOnly)
            schema = reader.GetSchemaTable()
        End Using
        For Each c As DataColumn In dt.Columns.Cast(Of DataColumn).Where(Function(col) col.DataType Is GetType(Long)).ToList()
            Dim info As DataRow = schema.Rows.Cast(Of DataRow).FirstOrDefault(Function(r) CStr(r("ColumnName")) = c.ColumnName)
            Dim table As String = If(info Is Nothing, "", TryCast(info("BaseTableName"), String))
            Dim declared As String = "INT"
            If table <> "" Then
                Dim ddl As DbCommand = CreateCommand(da.SelectCommand.Connection, "SELECT [sql] FROM [sqlite_master] WHERE [type]='table' AND [name]=?")
                ddl.Parameters.Add(CreateParameter(table))
                Dim key As Match = Regex.Match(CStr(ddl.ExecuteScalar()), "\[" & Regex.Escape(CStr(info("BaseColumnName"))) & "\]\s+INTEGER PRIMARY KEY AUTOINCREMENT(?: /\*(\w+)\*/)?", RegexOptions.IgnoreCase)
                If Not key.Success Then Continue For
                If key.Groups(1).Success Then declared = key.Groups(1).Value
            End If
            Dim type As Type = {GetType(Byte), GetType(Short), GetType(Integer), GetType(Long)}(Array.IndexOf({"TINYINT", "SMALLINT", "INT", "BIGINT"}, declared.ToUpperInvariant()))
            Dim typed As DataColumn = dt.Columns.Add(c.ColumnName & "#", type)
            For Each r As DataRow In dt.Rows
                r(typed) = If(IsDBNull(r(c)), DBNull.Value, Convert.ChangeType(r(c), type))
            Next
            typed.SetOrdinal(c.Ordinal)
            dt.Columns.Remove(c)
            typed.ColumnName = c.ColumnName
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
        sql = Regex.Replace(sql, "\b((?:TINY|SMALL|BIG)?INT)\s+IDENTITY\s*(\(\s*1\s*,\s*1\s*\))?\s+PRIMARY\s+KEY", "INTEGER PRIMARY KEY AUTOINCREMENT /*$1*/", RegexOptions.IgnoreCase)
        ' SQL Server compares and sorts text without regard to case.
        Return Regex.Replace(sql, "(?<=\]\s+)(N?VARCHAR\s*\(\s*\d+\s*\)|N?TEXT)(?=[\s,)])", "$1 COLLATE NOCASE", RegexOptions.IgnoreCase)
    End Function

End Class
