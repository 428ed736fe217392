Imports System.Data.Common
Imports GARNELIA.WIN.Data
Imports Xunit

''' <summary>SqlDatabase with the SQL forms of the first commit, on databases made from the schema.</summary>
Public Class SqlDatabaseTests

    Shared Sub New()
        Environment.SetEnvironmentVariable(Configuration.DATA_DIR_VARIABLE, IO.Path.Combine(IO.Path.GetTempPath(), "WIN.Core.Tests-" & Guid.NewGuid().ToString("N")))
    End Sub

    Private Shared Function NewDatabase() As SqlDatabase
        Dim name As String = "GARNELIA" & Guid.NewGuid().ToString("N")
        SqlDatabase.CreateDatabase("localhost", name)
        Dim db As New SqlDatabase(Nothing)
        db.Open("localhost", name, "sa", "")
        Return db
    End Function

    <Fact>
    Public Sub Schema_HoldsTheRowsThatTheProgramsRead()
        Dim db As SqlDatabase = NewDatabase()
        Assert.True(db.Connected)
        Assert.Matches("^[0-9a-f]{32}$", db.GetSqlResult("SELECT TOP 1 [databaseId] FROM [setting] ORDER BY [Id] ASC", ""))
        Assert.True(db.SchemaTool.ColumnExists("setting", "appRevision"))
        Assert.False(db.SchemaTool.ColumnExists("setting", "missing"))
        Assert.NotEqual("", db.GetSqlResult("SELECT [appRevision] FROM [setting]", ""))
        Assert.Equal("4", db.GetDataTable("SELECT MIN([id]) AS [mid], [name] FROM [productiveState] GROUP BY [name],[id] ORDER BY [id] ASC").Rows(3)("mid").ToString())
        Assert.Equal("Zähler", db.GetSqlResult("SELECT [slaveState].[name] FROM [slaveState] WHERE [slaveState].[internalState]=3", ""))
        Assert.Equal(0, db.GetSqlResult("SELECT COUNT(*) FROM [masterDevice]", 0))
        Assert.Equal(0, db.GetDataTable("SELECT * FROM [OrderView]").Rows.Count)
        db.Close()
        Assert.False(db.Connected)
    End Sub

    <Fact>
    Public Sub Open_MissingDatabase_ThrowsConnectException()
        Assert.Throws(Of ConnectException)(Sub() Call New SqlDatabase(Nothing).Open("localhost", "NoSuchDatabase", "sa", ""))
    End Sub

    ''' <summary>MarkerTemplate.Save, NormalizeDisplayOrder and Delete of 006, statement by statement.</summary>
    <Fact>
    Public Sub MarkerTemplate_AdapterInsertIdentityRowNumberAndDelete()
        Dim db As SqlDatabase = NewDatabase()
        Dim ids As New List(Of Integer)
        For Each order As Integer In {5, 9, 2}
            Dim dt As New DataTable
            Dim da As DbDataAdapter = db.GetDataAdapter("SELECT * FROM [markerTemplate] WHERE [id]=?", 0)
            db.FillDataTable(da, dt)
            Dim dr As DataRow = dt.NewRow
            dt.Rows.Add(dr)
            dr("name") = "Werkzeug" & order
            dr("text") = ""
            dr("color") = "FF"
            dr("displayOrder") = order
            db.UpdateDataTable(da, dt)
            ids.Add(db.GetLastInsertId())
        Next
        Assert.Equal({1, 2, 3}, ids)

        db.Execute("UPDATE [markerTemplate] SET [markerTemplate].[displayOrder]=(SELECT [n] FROM (SELECT ROW_NUMBER() OVER (ORDER BY [displayOrder]) AS [n], [id] FROM [markerTemplate]) AS [trn] WHERE [trn].[id]=[markerTemplate].[id])")
        Assert.Equal(3, db.GetSqlResult("SELECT [displayOrder] FROM [markerTemplate] WHERE [id]=?", 0, 2))
        Assert.Equal(1, db.GetSqlResult("SELECT [displayOrder] FROM [markerTemplate] WHERE [id]=?", 0, 3))

        Dim dtDel As New DataTable
        Dim daDel As DbDataAdapter = db.GetDataAdapter("SELECT * FROM [markerTemplate] WHERE [id]=?", 1)
        db.FillDataTable(daDel, dtDel)
        dtDel.Rows(0).Delete()
        db.UpdateDataTable(daDel, dtDel)
        Assert.Equal(0, db.GetSqlResult("SELECT [displayOrder] FROM [markerTemplate] WHERE [id]=?", 0, 1))
        Assert.Equal(2, db.GetSqlResult("SELECT COUNT(*) FROM [markerTemplate]", 0))
        Assert.Null(db.GetDataRow("SELECT * FROM [markerTemplate] WHERE [id]=?", 1))
    End Sub

    ''' <summary>The device save of 006 (composite keys, Boolean blink) and the reads that follow it.</summary>
    <Fact>
    Public Sub SlaveConfig_CompositeKeyUpsertCaseInsensitiveReadsTopAndIsNull()
        Dim db As SqlDatabase = NewDatabase()
        db.Execute("INSERT INTO [slaveDevice] ([macId], [name], [masterId]) VALUES (?, ?, ?)", "00A1B2", "Presse", 1)
        For Each value As String In {"FF0000", "00FF00"}
            Dim dt As New DataTable
            Dim da As DbDataAdapter = db.GetDataAdapter("SELECT * FROM [slaveStateRef] WHERE [slaveId]=? AND [pos]=? AND [blink]<>0", 1, 2)
            db.FillDataTable(da, dt)
            Dim dr As DataRow
            If dt.Rows.Count = 0 Then
                dr = dt.NewRow
                dt.Rows.Add(dr)
                dr("slaveId") = 1
                dr("pos") = 2
                dr("blink") = True
            Else
                dr = dt.Rows(0)
            End If
            dr("stateId") = 3
            dr("color") = value
            dr("productive") = 2
            db.UpdateDataTable(da, dt)
        Next
        Assert.Equal("00FF00", db.GetSqlResult("SELECT [slaveStateRef].[color] FROM [slaveStateRef] WHERE [slaveStateRef].[slaveId]=? AND [slaveStateRef].[pos]=2 AND [slaveStateRef].[blink]<>0", "", 1))
        Assert.Equal("Störung", db.GetSqlResult("SELECT [slaveState].[name] FROM [slaveStateRef] INNER JOIN [slaveState] ON [slaveStateRef].[stateId]=[slaveState].[id] WHERE [slaveStateRef].[slaveId]=? AND [slaveStateRef].[pos]=2 AND [slaveStateRef].[blink]<>0", "", 1))
        Assert.Equal("Presse", db.GetSqlResult("SELECT [name] FROM [slaveDevice] WHERE [macid]=?", "", "00a1b2"))
        Assert.Equal("1", db.GetSqlResult("SELECT TOP 1 [id] FROM [slaveDevice] ORDER BY [name] ASC", ""))
        Assert.Equal(3, db.GetSqlResult("SELECT CASE WHEN ISNULL([sd].[error], 1)=1 THEN 3 ELSE 0 END FROM [slaveDevice] LEFT JOIN [currentSlaveState] ON [slaveDevice].[id]=[currentSlaveState].[slaveId] LEFT JOIN [slaveData] AS [sd] ON [currentSlaveState].[slaveDataId]=[sd].[id]", 0))
    End Sub

    ''' <summary>Order.GetOrdersBySql of 006 with its parameter list and dates as text.</summary>
    <Fact>
    Public Sub Orders_ParameterListTopAndDateText()
        Dim db As SqlDatabase = NewDatabase()
        db.Execute("INSERT INTO [order] ([number], [slaveId], [orderState], [realBeginTime]) VALUES (?, ?, ?, ?)", "A-1", 1, 2, New DateTime(2024, 5, 1, 8, 0, 0))
        db.Execute("INSERT INTO [order] ([number], [orderState], [realBeginTime]) VALUES (?, ?, ?)", "A-2", 2, New DateTime(2024, 5, 2, 8, 0, 0))
        Dim p As New List(Of DbParameter) From {db.CreateParameter("a-%"), db.CreateParameter(2), db.CreateParameter(ToolBox.SqlFormatDateTime(New DateTime(2024, 5, 1, 9, 0, 0)))}
        Dim dt As DataTable = db.GetDataTable("SELECT TOP 1 [order].*, [slaveDevice].[name] AS [slaveName] FROM [order] LEFT JOIN [slaveDevice] ON [order].[slaveId]=[slaveDevice].[id] WHERE ([order].[number] LIKE ?) AND ([order].[OrderState] IN (?)) AND ([order].[realBeginTime]>?) ORDER BY [order].[id]", p)
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal("A-2", dt.Rows(0)("number"))
        Assert.Equal(New DateTime(2024, 5, 2, 8, 0, 0), dt.Rows(0)("realBeginTime"))
    End Sub

    Private Class RetryOnceHandler
        Implements IServiceExceptionHandler
        Public Calls As Integer
        Public Property ServerDisplayName As String Implements IServiceExceptionHandler.ServerDisplayName
        Public Sub ConnectException(ex As Exception, retryCount As Integer, ByRef retry As Boolean) Implements IServiceExceptionHandler.ConnectException
        End Sub
        Public Sub ServiceException(ex As Exception, retryCount As Integer, ByRef retry As Boolean) Implements IServiceExceptionHandler.ServiceException
            Calls += 1
            retry = retryCount = 1
        End Sub
        Public Sub ReconnectEvent(reconnected As Boolean) Implements IServiceExceptionHandler.ReconnectEvent
        End Sub
    End Class

    <Fact>
    Public Sub ExceptionHandler_DecidesOnRetryOnlyWhenEnabled()
        Dim name As String = "GARNELIA" & Guid.NewGuid().ToString("N")
        SqlDatabase.CreateDatabase("localhost", name)
        Dim handler As New RetryOnceHandler
        Dim db As New SqlDatabase(handler)
        db.Open("localhost", name, "sa", "")
        Assert.ThrowsAny(Of DbException)(Sub() db.Execute("SELECT * FROM [missing]"))
        Assert.Equal(0, handler.Calls)
        db.EnableExceptionHandler = True
        Assert.ThrowsAny(Of DbException)(Sub() db.Execute("SELECT * FROM [missing]"))
        Assert.Equal(2, handler.Calls)
        Assert.Equal(1, db.Execute("UPDATE [setting] SET [companyName]=?", "Firma"))
    End Sub

End Class
