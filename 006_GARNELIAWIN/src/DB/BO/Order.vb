' Reads orders from the [order] table, together with the name of each order's slave device, into
' OrderProperties objects. It also turns an OrderFilter into filter text. Each query method builds
' a WHERE fragment and a positional parameter list and passes both to GetOrdersBySql, which runs
' the query and maps every row through GetOrder. GetSqlFilterString produces the parameterised SQL
' form, and GetXpoFilterString produces a criteria string with the values written inline.
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.DB.DTO
Imports GARNELIA.WIN.Data
Namespace DB.BO
Public Class Order
    Inherits BOBase

    Sub New(app As Application)
        MyBase.New(app)
    End Sub

    ''' <summary>
    ''' Returns True only for a Stopped or Completed order that has a slave whose [slaveStateRef]
    ''' rows include at least one with the configured order-signal color. Any other state, or an
    ''' order without a slave, returns False before any query runs.
    ''' </summary>
    Public Function CanWaitForStartOnOrderSignal(orderDTO As OrderProperties) As Boolean
        If orderDTO.OrderState <> OrderState.Stopped And orderDTO.OrderState <> OrderState.Completed Then Return False
        If orderDTO.SlaveId Is Nothing Then Return False

        Dim sql As String = Translate._C("SELECT COUNT(*) FROM [slaveStateRef] WHERE [slaveId]=? AND [color]=?")
        Dim count = DB.GetSqlResult(sql, 0, orderDTO.SlaveId.Value, Configuration.Colors.ColorOrderSignalString)
        If count = 0 Then Return False

        Return True
    End Function


    ''' <summary>
    ''' SingleOrDefault gives Nothing when the slave has no Working order, and throws if it has more
    ''' than one.
    ''' </summary>
    Public Function GetWorkingOrder(slaveId As Integer) As OrderProperties
        Dim params As New List(Of Common.DbParameter)
        Dim sqlWhere As String = Translate._C("[order].[orderState]=? AND [order].[slaveId]=?")
        params.Add(DB.CreateParameter(CInt(OrderState.Working)))
        params.Add(DB.CreateParameter(slaveId))

        Return GetOrdersBySql(sqlWhere, params, "", False).SingleOrDefault
    End Function


    ''' <summary>
    ''' Selects the slave's orders that overlap the range [dStart, dEnd): Working orders that began
    ''' before dEnd, and Completed orders that began before dEnd and ended at or after dStart. For
    ''' example, with a range of 08:00 to 16:00, a Completed order from 06:00 to 09:00 is included,
    ''' but one from 05:00 to 07:59 is not.
    ''' </summary>
    Public Function GetWorkingOrCompletedOrdersInRange(slaveId As Integer, dStart As DateTime, dEnd As DateTime) As List(Of OrderProperties)
        Dim sqlWhere As String
        Dim params As New List(Of Common.DbParameter)

        sqlWhere = Translate._C("[order].[slaveId]=? AND (")
        sqlWhere &= Translate._C("([order].[orderState]=? AND [order].[realBeginTime]<?) OR ")
        sqlWhere &= Translate._C("([order].[orderState]=? AND [order].[realBeginTime]<? AND [order].[realEndTime]>=?)")
        sqlWhere &= Translate._C(")")

        ' Parameters are positional, so they follow the "?" marks in order: the slave, then state
        ' and end for the Working branch, then state, end and start for the Completed branch.
        params.Add(DB.CreateParameter(slaveId))

        params.Add(DB.CreateParameter(CInt(OrderState.Working)))
        params.Add(DB.CreateParameter(ToolBox.SqlFormatDateTime(dEnd)))

        params.Add(DB.CreateParameter(CInt(OrderState.Completed)))
        params.Add(DB.CreateParameter(ToolBox.SqlFormatDateTime(dEnd)))
        params.Add(DB.CreateParameter(ToolBox.SqlFormatDateTime(dStart)))

        Return GetOrdersBySql(sqlWhere, params, "", False)
    End Function

    ''' <summary>
    ''' GetSqlFilterString fills params in the order of its placeholders, so the list must be passed
    ''' on unchanged.
    ''' </summary>
    Public Function GetOrdersByFilter(filter As OrderFilter) As List(Of OrderProperties)
        Dim params As New List(Of Common.DbParameter)
        Dim sqlWhere = GetSqlFilterString(filter, params)
        Return GetOrdersBySql(sqlWhere, params, "", False)
    End Function

    ''' <summary>
    ''' The LEFT JOIN keeps orders that have no slave, or a slave id with no device row; their slave
    ''' name comes back null. An empty sqlWhere or orderBySql leaves that clause out, and onlyFirst
    ''' adds TOP 1. The entries in p bind to the "?" marks in order.
    ''' </summary>
    Public Function GetOrdersBySql(sqlWhere As String, p As List(Of Common.DbParameter), orderBySql As String, onlyFirst As Boolean) As List(Of OrderProperties)
        Dim res As New List(Of OrderProperties)
        Dim sql As String = Translate._C("SELECT " & If(onlyFirst, Translate._C("TOP 1 "), "") & "[order].*, [slaveDevice].[name] AS [slaveName] FROM [order] LEFT JOIN [slaveDevice] ON [order].[slaveId]=[slaveDevice].[id]")
        If sqlWhere <> "" Then sql &= Translate._C(" WHERE ") & sqlWhere
        If orderBySql <> "" Then sql &= Translate._C(" ORDER BY ") & orderBySql

        Dim dt As DataTable = DB.GetDataTable(sql, p)
        For Each dr In dt.Rows
            res.Add(GetOrder(dr))
        Next
        Return res
    End Function


    ''' <summary>
    ''' Only the slave id, slave name, template id and the four begin/end time columns are checked
    ''' for DBNull (slave name becomes "", the rest become Nothing). Every other column is assigned
    ''' directly, so it is expected to hold a value.
    ''' </summary>
    Private Function GetOrder(drOrder As DataRow) As OrderProperties
        Dim res As New OrderProperties
        res.Id = drOrder(Translate._C("id"))
        res.Number = drOrder(Translate._C("number"))
        res.Reference = drOrder(Translate._C("reference"))
        res.Description = drOrder(Translate._C("description"))
        res.SlaveId = If(drOrder(Translate._C("slaveId")) Is DBNull.Value, Nothing, drOrder(Translate._C("slaveId")))
        res.SlaveName = If(drOrder(Translate._C("slaveName")) Is DBNull.Value, "", drOrder(Translate._C("slaveName")))
        res.OrderState = drOrder(Translate._C("orderState"))
        res.WaitMode = drOrder(Translate._C("waitMode"))
        res.OrderTemplateId = If(drOrder(Translate._C("orderTemplateId")) Is DBNull.Value, Nothing, drOrder(Translate._C("orderTemplateId")))
        res.PiecesPerSignal = drOrder(Translate._C("piecesPerSignal"))
        res.TimePerSignal = drOrder(Translate._C("timePerSignal"))
        res.AmountCorrection = drOrder(Translate._C("amountCorrection"))
        res.TargetBeginTime = If(drOrder(Translate._C("targetBeginTime")) Is DBNull.Value, Nothing, drOrder(Translate._C("targetBeginTime")))
        res.TargetEndTime = If(drOrder(Translate._C("targetEndTime")) Is DBNull.Value, Nothing, drOrder(Translate._C("targetEndTime")))
        res.TargetAmount = drOrder(Translate._C("targetAmount"))
        res.TargetSetupTime = drOrder(Translate._C("targetSetupTime"))
        res.RealBeginTime = If(drOrder(Translate._C("realBeginTime")) Is DBNull.Value, Nothing, drOrder(Translate._C("realBeginTime")))
        res.RealEndTime = If(drOrder(Translate._C("realEndTime")) Is DBNull.Value, Nothing, drOrder(Translate._C("realEndTime")))
        res.RealSignals = drOrder(Translate._C("realSignals"))
        res.RealSetupTime = drOrder(Translate._C("realSetupTime"))
        res.AutoStopTimeEnabled = drOrder(Translate._C("autoStopTimeEnabled"))
        res.AutoStopTime = drOrder(Translate._C("autoStopTime"))
        res.AutoStopTimeDays = drOrder(Translate._C("autoStopTimeDays"))
        res.AutoStopTargetAmount = drOrder(Translate._C("autoStopTargetAmount"))
        res.CounterDataCleared = drOrder(Translate._C("counterDataCleared"))

        ' AmountDecimals is not stored in the row; it is computed from PiecesPerSignal.
        res.AmountDecimals = Util.GetDecimalsCount(res.PiecesPerSignal)

        Return res
    End Function

    ''' <summary>
    ''' Appends each parameter to the caller's list p in placeholder order. orderTableName lets the
    ''' fragment point at another name for the order table, such as an alias in a join. It is
    ''' wrapped in brackets and defaults to order.
    ''' </summary>
    Public Function GetSqlFilterString(options As OrderFilter, p As List(Of Common.DbParameter), Optional orderTableName As String = Nothing) As String
        Dim qres As New List(Of String)

        Dim numberMask As String = PrepareSqlLikeFilterText(options.OrderNumberMask)
        Dim referenceMask As String = PrepareSqlLikeFilterText(options.OrderReferenceMask)
        Dim descriptionMask As String = PrepareSqlLikeFilterText(options.OrderDescriptionMask)

        If orderTableName Is Nothing Then orderTableName = Translate._C("order")
        orderTableName = Translate._C("[") & orderTableName & Translate._C("]")

        ' A mask that prepares to a bare "%" (empty, "*" or "**") adds no condition.
        If numberMask <> Translate._C("%") Then
            qres.Add(orderTableName & Translate._C(".[number] LIKE ?"))
            p.Add(DB.CreateParameter(numberMask))
        End If

        If referenceMask <> Translate._C("%") Then
            qres.Add(orderTableName & Translate._C(".[reference] LIKE ?"))
            p.Add(DB.CreateParameter(referenceMask))
        End If

        If descriptionMask <> Translate._C("%") Then
            qres.Add(orderTableName & Translate._C(".[description] LIKE ?"))
            p.Add(DB.CreateParameter(descriptionMask))
        End If

        ' FilterSlaveId decides whether the slave is tested at all. When it is set, a Nothing
        ' SlaveId selects orders that have no slave.
        If options.FilterSlaveId Then
            If options.SlaveId Is Nothing Then
                qres.Add(orderTableName & Translate._C(".[slaveId] IS NULL"))
            Else
                qres.Add(orderTableName & Translate._C(".[slaveId]=?"))
                p.Add(DB.CreateParameter(options.SlaveId))
            End If
        End If

        ' Nothing means any state is allowed, and an empty list adds 1=0 so nothing matches.
        ' Otherwise each state gets one placeholder and one integer parameter, so two states give
        ' IN (?, ?).
        If options.FilterOrderState IsNot Nothing Then
            If options.FilterOrderState.Count = 0 Then
                qres.Add(Translate._C("1=0"))
            Else

                Dim items As New List(Of String)
                For Each Item As OrderState In options.FilterOrderState
                    items.Add(Translate._C("?"))
                    p.Add(DB.CreateParameter(CInt(Item)))
                Next
                qres.Add(orderTableName & Translate._C(".[OrderState] IN (") & String.Join(Translate._C(", "), items) & Translate._C(")"))
            End If
        End If

        ' Dates are written into the text as quoted literals rather than parameters, and both
        ' bounds are strict.
        If options.DateStart IsNot Nothing Then qres.Add(orderTableName & Translate._C(".[realBeginTime]>'") & ToolBox.SqlFormatDateTime(options.DateStart.Value) & Translate._C("'"))
        If options.DateEnd IsNot Nothing Then qres.Add(orderTableName & Translate._C(".[realBeginTime]<'") & ToolBox.SqlFormatDateTime(options.DateEnd.Value) & Translate._C("'"))

        ' 1=1 keeps the result non-empty when no filter applies, so callers can always place it
        ' after WHERE.
        If qres.Count = 0 Then qres.Add(Translate._C("1=1"))

        ' Each condition is wrapped in parentheses before joining with AND, e.g.
        ' "([order].[number] LIKE ?) AND ([order].[slaveId] IS NULL)".
        qres = qres.Select(Function(qItem) Translate._C("(") & qItem & Translate._C(")")).ToList

        Return String.Join(Translate._C(" AND "), qres.ToArray)
    End Function

    ''' <summary>
    ''' Turns "*" wildcards into "%" and collapses runs. For example "A**B" becomes "A%B", and "**"
    ''' becomes "%", which then counts as no filter; so does an empty mask, as in the XPO version.
    ''' </summary>
    Private Function PrepareSqlLikeFilterText(text As String) As String
        text = text.Replace("*", Translate._C("%"))
        'Remove double %, because without double % only first result is shown
        Do While text.Contains(Translate._C("%%"))
            text = text.Replace(Translate._C("%%"), Translate._C("%"))
        Loop
        If text = "" Then text = Translate._C("%")

        Return text
    End Function


    ''' <summary>
    ''' Values are written inline instead of as parameters. Unlike the SQL form, a mask is skipped
    ''' only when it is empty, so "*" still adds Like '%'. With no conditions the result is an empty
    ''' string rather than 1=1.
    ''' </summary>
    Public Function GetXpoFilterString(options As OrderFilter) As String
        Dim qres As New List(Of String)


        If options.OrderNumberMask <> "" Then
            qres.Add(Translate._C("[Number] Like ") & PrepareXpoLikeFilterText(options.OrderNumberMask))
        End If

        If options.OrderReferenceMask <> "" Then
            qres.Add(Translate._C("[Reference] Like ") & PrepareXpoLikeFilterText(options.OrderReferenceMask))
        End If

        If options.OrderDescriptionMask <> "" Then
            qres.Add(Translate._C("[Description] Like ") & PrepareXpoLikeFilterText(options.OrderDescriptionMask))
        End If

        If options.FilterSlaveId Then
            If options.SlaveId Is Nothing Then
                qres.Add(Translate._C("[SlaveId] Is Null"))
            Else
                qres.Add(Translate._C("[SlaveId]=") & options.SlaveId)
            End If
        End If

        If options.FilterOrderState IsNot Nothing Then
            If options.FilterOrderState.Count = 0 Then
                qres.Add(Translate._C("1=0"))
            Else
                Dim items = String.Join(Translate._C(", "), options.FilterOrderState.Select(Function(qItem) CInt(qItem)).ToArray)
                qres.Add(Translate._C("[OrderState] IN (") & items & Translate._C(")"))
            End If
        End If

        ' PrepareXpoDateFilterText keeps only the date, so the time of day in DateStart and
        ' DateEnd is dropped.
        If options.DateStart IsNot Nothing Then qres.Add(Translate._C("RealBeginTime>") & PrepareXpoDateFilterText(options.DateStart.Value))
        If options.DateEnd IsNot Nothing Then qres.Add(Translate._C("RealBeginTime<") & PrepareXpoDateFilterText(options.DateEnd.Value))

        qres = qres.Select(Function(qItem) Translate._C("(") & qItem & Translate._C(")")).ToList

        Return String.Join(Translate._C(" AND "), qres.ToArray)
    End Function

    ''' <summary>
    ''' Doubles single quotes so the value stays inside its quoted literal; for example, a'b*
    ''' becomes 'a''b%'. Runs of "%" are not collapsed here.
    ''' </summary>
    Private Function PrepareXpoLikeFilterText(text As String) As String
        text = text.Replace("*", Translate._C("%"))
        text = text.Replace(Translate._C("'"), Translate._C("''"))

        Return Translate._C("'") & text & Translate._C("'")
    End Function

    ''' <summary>
    ''' The invariant culture keeps the MM/dd/yyyy output independent of the user's regional
    ''' settings.
    ''' </summary>
    Private Function PrepareXpoDateFilterText(value As DateTime) As String
        Return "#" & value.ToString(Translate._C("MM/dd/yyyy"), Globalization.CultureInfo.InvariantCulture) & "#"
    End Function

End Class
End Namespace
