Imports System.Data.Common
Imports System.IO
Imports System.Reflection

Namespace Data

    ''' <summary>
    ''' The connection to the SQL Server database. Values fill the positional ? placeholders of the
    ''' SQL in their order.
    ''' </summary>
    Public Class SqlDatabase

        ''' <summary>
        ''' This may be Nothing, as CreateDatabase passes. Run then never retries and rethrows each
        ''' DbException.
        ''' </summary>
        Private ReadOnly mHandler As IServiceExceptionHandler
        Private mConnection As DbConnection
        ''' <summary>
        ''' Kept after Open so that Run can reconnect with the same settings after it closes a
        ''' failed connection.
        ''' </summary>
        Private mConnectionString As String

        ''' <summary>When set, a failing command asks the handler whether to reconnect and retry.</summary>
        Public Property EnableExceptionHandler As Boolean
        ''' <summary>
        ''' Built in the constructor around this instance. It reads Connection, so it only works
        ''' after Open.
        ''' </summary>
        Public ReadOnly Property SchemaTool As SchemaTool

        Public Sub New(exceptionHandler As IServiceExceptionHandler)
            mHandler = exceptionHandler
            SchemaTool = New SchemaTool(Me)
        End Sub

        ''' <summary>
        ''' The values are set through the builder's indexer, so the builder quotes any value that
        ''' holds separators such as semicolons.
        ''' </summary>
        Public Shared Function GetConnectionString(server As String, database As String, user As String, password As String) As String
            Dim builder As New DbConnectionStringBuilder
            builder("Data Source") = server
            builder("Initial Catalog") = database
            builder("User ID") = user
            builder("Password") = password
            Return builder.ConnectionString
        End Function

        ''' <summary>Creates the database and its tables and rows from the schema script.</summary>
        Public Shared Sub CreateDatabase(server As String, database As String)
            ' The database must exist before it can be opened below.
            SqlServer.Server.CreateDatabase(database)
            ' With no handler, a failing statement of the script throws at once instead of being
            ' retried.
            Dim db As New SqlDatabase(Nothing)
            db.Open(server, database, "", "")
            Try
                Using reader As New StreamReader(GetType(SqlDatabase).Assembly.GetManifestResourceStream("Schema.sql"))
                    ' The whole script runs as one command with no parameters, so it must not
                    ' contain ? placeholders.
                    db.Execute(reader.ReadToEnd())
                End Using
            Finally
                ' Runs even when the script fails, so the connection is not left open.
                db.Close()
            End Try
        End Sub

        Public Sub Open(server As String, database As String, user As String, password As String)
            ' Disposes any earlier connection, so calling Open again does not leave the old one
            ' open.
            Close()
            mConnectionString = GetConnectionString(server, database, user, password)
            Try
                mConnection = SqlServer.Server.Connect(mConnectionString)
            Catch ex As Exception
                ' Any failure is rethrown as a ConnectException with the original as its inner
                ' exception. Here %1, %2 and %3 become the database, the server and the cause.
                Throw New ConnectException(Translation.ParamReplace("Die Verbindung zur Datenbank '%1' auf '%2' konnte nicht hergestellt werden: %3", database, server, ex.Message), ex)
            End Try
        End Sub

        Public Sub Close()
            ' Does nothing when no connection is open, so Open can call it first.
            If mConnection IsNot Nothing Then mConnection.Dispose()
            mConnection = Nothing
        End Sub

        Public ReadOnly Property Connected As Boolean
            Get
                ' False both before any Open and while the connection exists but is not open.
                Return mConnection IsNot Nothing AndAlso mConnection.State = ConnectionState.Open
            End Get
        End Property

        Friend ReadOnly Property Connection As DbConnection
            Get
                Return mConnection
            End Get
        End Property

        Public Function Execute(sql As String, ParamArray values() As Object) As Integer
            Return Run(Function() CreateCommand(sql, values).ExecuteNonQuery())
        End Function

        ''' <summary>The first value of the first row, or defaultValue when there is no row or it is NULL.</summary>
        Public Function GetSqlResult(Of T)(sql As String, defaultValue As T, ParamArray values() As Object) As T
            ' The command is built inside the lambda, so after a reconnect in Run the retry builds
            ' a new command on the new connection.
            Dim result As Object = Run(Function() CreateCommand(sql, values).ExecuteScalar())
            If result Is Nothing OrElse result Is DBNull.Value Then Return defaultValue
            ' CTypeDynamic converts at run time. For example, @@IDENTITY arrives as a Decimal and
            ' becomes the Integer that GetLastInsertId asks for.
            Return CTypeDynamic(Of T)(result)
        End Function

        ''' <summary>The first row, or Nothing.</summary>
        Public Function GetDataRow(sql As String, ParamArray values() As Object) As DataRow
            Dim dt As DataTable = GetDataTable(sql, values)
            ' The whole result is read into a table and only its first row is kept.
            Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0))
        End Function

        Public Function GetDataTable(sql As String, ParamArray values() As Object) As DataTable
            Dim dt As New DataTable
            FillDataTable(GetDataAdapter(sql, values), dt)
            Return dt
        End Function

        Public Function GetDataTable(sql As String, parameters As List(Of DbParameter)) As DataTable
            Return GetDataTable(sql, parameters.ToArray())
        End Function

        ''' <summary>An adapter that inserts, updates and deletes the rows of the table it reads, by its key.</summary>
        Public Function GetDataAdapter(sql As String, ParamArray values() As Object) As DbDataAdapter
            Return SqlServer.Server.CreateDataAdapter(CreateCommand(sql, values))
        End Function

        Public Function FillDataTable(da As DbDataAdapter, dt As DataTable) As Integer
            Dim count As Integer = Run(Function() da.Fill(dt))
            ' Applied after the fill, to the rows it loaded; the count returned is the one from
            ' Fill.
            SqlServer.Server.UseDeclaredTypes(da, dt)
            Return count
        End Function

        Public Function UpdateDataTable(da As DbDataAdapter, dt As DataTable) As Integer
            Return Run(Function() da.Update(dt))
        End Function

        ''' <summary>The identity of the last row inserted on this connection.</summary>
        Public Function GetLastInsertId() As Integer
            ' @@IDENTITY is the last identity made on this connection in any scope, including
            ' inserts made by triggers. When there is none it is NULL, and 0 is returned.
            Return GetSqlResult("SELECT @@IDENTITY", 0)
        End Function

        Public Function CreateParameter(value As Object) As DbParameter
            Return SqlServer.Server.CreateParameter(value)
        End Function

        Private Function CreateCommand(sql As String, values() As Object) As DbCommand
            Dim cmd As DbCommand = SqlServer.Server.CreateCommand(mConnection, sql)
            For Each value As Object In values
                ' Values are added in order, one for each ? placeholder. A DbParameter is added as
                ' it is; any other value is wrapped. For example, Execute(sql, 5, "x") gives two
                ' parameters, 5 and then "x".
                cmd.Parameters.Add(If(TryCast(value, DbParameter), CreateParameter(value)))
            Next
            Return cmd
        End Function

        Private Function Run(Of T)(action As Func(Of T)) As T
            ' Counts the failed attempts, so the handler receives 1 for the first failure.
            Dim retryCount As Integer = 0
            Do
                Try
                    Return action()
                Catch ex As DbException When EnableExceptionHandler AndAlso mHandler IsNot Nothing
                    Dim retry As Boolean = False
                    retryCount += 1
                    mHandler.ServiceException(ex, retryCount, retry)
                    ' Throw without an argument keeps the original stack trace.
                    If Not retry Then Throw
                    Close()
                    ' If this reconnect fails, that exception leaves Run, because it is raised
                    ' inside the Catch block. Otherwise the loop runs the action again.
                    mConnection = SqlServer.Server.Connect(mConnectionString)
                    mHandler.ReconnectEvent(True)
                End Try
            Loop
        End Function

    End Class

    Public Class SchemaTool

        Private ReadOnly mDB As SqlDatabase

        Friend Sub New(db As SqlDatabase)
            mDB = db
        End Sub

        Public Function ColumnExists(table As String, column As String) As Boolean
            ' The restrictions are catalog, schema, table and column. Nothing matches any value,
            ' so a column of that name in a table of that name in any schema counts.
            Return mDB.Connection.GetSchema("Columns", {Nothing, Nothing, table, column}).Rows.Count > 0
        End Function

    End Class

    Public NotInheritable Class ToolBox

        ''' <summary>A date and time as SQL text, as the database keeps it.</summary>
        Public Shared Function SqlFormatDateTime(value As DateTime) As String
            ' Uses the invariant culture and a 24-hour clock to seconds. Any fraction of a second
            ' is dropped.
            Return value.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        End Function

    End Class

End Namespace
