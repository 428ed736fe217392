' Stand-in for the WIN service's order calls: orders and series orders (templates) as rows of
' [order] and [orderTemplate], columns named like the DTO properties; figures from the counted signals.
Imports System.Globalization
Imports GARNELIA.WIN
Imports GARNELIA.WIN.DTO

Partial Public Class WinService

    Private Const ORDER_SELECT As String = "SELECT o.*, s.[name] AS [slaveName] FROM [order] o LEFT JOIN [slaveDevice] s ON s.[id]=o.[slaveId] "

    Public Function GetNow() As DateTime
        Return DateTime.Now
    End Function

    Public Function GetOrderById(orderId As Integer) As OrderProperties
        Return ReadOrders("WHERE o.[id]=?", orderId).FirstOrDefault()
    End Function

    Public Function GetOrderByNumber(number As Integer) As OrderProperties
        Return ReadOrders("WHERE o.[number]=?", CStr(number)).FirstOrDefault()
    End Function

    Public Function GetOrdersByReference(reference As String) As List(Of OrderProperties)
        Return ReadOrders("WHERE o.[reference]=?", reference)
    End Function

    Public Function GetOrdersByDescription(description As String) As List(Of OrderProperties)
        Return ReadOrders("WHERE o.[description]=?", description)
    End Function

    ''' <summary>A new order without a number gets its id as number; an order saved again needs an amount and pieces per signal.</summary>
    Public Function SaveOrder(order As OrderProperties, isNew As Boolean, options As OrderSaveOptions) As OrderProperties
        If Not isNew AndAlso order.TargetAmount <= 0D Then Throw New AmountRequiredException()
        If Not isNew AndAlso order.PiecesPerSignal <= 0D Then Throw New PiecesPerSignalRequiredException()
        Dim id As Integer = SaveRow("order", order, If(isNew, Nothing, order.Id))
        If order.Number = "" Then mHost.DB.Execute("UPDATE [order] SET [number]=? WHERE [id]=?", CStr(id), id)
        Return GetOrderById(id)
    End Function

    Public Sub DeleteOrder(orderId As Integer, options As OrderDeleteOptions)
        If mHost.DB.Execute("DELETE FROM [order] WHERE [id]=?", orderId) = 0 Then Throw New OrderNotFoundException()
    End Sub

    Public Function GetOrderTemplateById(templateId As Integer) As OrderTemplateProperties
        Return GetAllOrderTemplates().FirstOrDefault(Function(t) t.Id = templateId)
    End Function

    Public Function GetAllOrderTemplates() As List(Of OrderTemplateProperties)
        Return mHost.DB.GetDataTable("SELECT * FROM [orderTemplate] ORDER BY [id]").Rows.Cast(Of DataRow).Select(AddressOf ReadRow(Of OrderTemplateProperties)).ToList()
    End Function

    Public Function SaveOrderTemplate(template As OrderTemplateProperties, isNew As Boolean) As OrderTemplateProperties
        Return GetOrderTemplateById(SaveRow("orderTemplate", template, If(isNew, Nothing, template.Id)))
    End Function

    Public Sub DeleteOrderTemplate(templateId As Integer)
        mHost.DB.Execute("DELETE FROM [orderTemplate] WHERE [id]=?", templateId)
    End Sub

    ''' <summary>Runtime of what is left to make at the target time per signal, plus the setup time (the stand-in knows no breaks).</summary>
    Public Function GetTotalGrossOrderRuntime(order As OrderProperties, timestamp As DateTime) As TimeSpan
        Dim left As Decimal = Math.Max(0D, order.TargetAmount - order.RealSignals * order.PiecesPerSignal - order.AmountCorrection)
        Return TimeSpan.FromMinutes(order.TargetSetupTime) + TimeSpan.FromSeconds(CDbl(If(order.PiecesPerSignal = 0D, 0D, left / order.PiecesPerSignal * order.TimePerSignal)))
    End Function

    ''' <summary>Where a started order's run ends: now while it runs or has no end yet, else its end.</summary>
    Private Shared Function RunEnd(o As OrderProperties) As DateTime
        Return If(o.OrderState = OrderState.Working OrElse Not o.RealEndTime.HasValue, DateTime.Now, o.RealEndTime.Value)
    End Function

    Public Function GetOrderStatistic(orderId As Integer) As OrderStatistic
        FlushCounter()
        Dim o As OrderProperties = GetOrderById(orderId)
        If o Is Nothing Then Throw New OrderNotFoundException()
        Dim amount As Decimal = o.RealSignals * o.PiecesPerSignal + o.AmountCorrection
        Dim s As New OrderStatistic With {.Id = o.Id.Value, .Number = o.Number, .Reference = o.Reference, .Description = o.Description, .State = o.OrderState,
            .StateName = {"Gestoppt", "Unterbrochen", "Läuft", "Beendet"}(o.OrderState), .SlaveId = o.SlaveId, .SlaveName = o.SlaveName,
            .CounterDataCleared = o.CounterDataCleared, .Factor = o.PiecesPerSignal, .CorrectionAmount = o.AmountCorrection, .AmountDecimals = o.AmountDecimals,
            .AutoStopTimeEnabled = o.AutoStopTimeEnabled, .AutoStopTargetAmount = o.AutoStopTargetAmount, .RealCurrentAmount = amount, .RealTotalAmount = amount,
            .RealCurrentAmountNullable = amount, .TargetTotalAmount = o.TargetAmount, .TargetTimePerSignal = o.TimePerSignal, .TargetProductivity = 100D,
            .TargetSetupTime = TimeSpan.FromMinutes(o.TargetSetupTime), .TargetGrossSetupTime = TimeSpan.FromMinutes(o.TargetSetupTime),
            .RealSetupTime = TimeSpan.FromMinutes(o.RealSetupTime), .RealNetSetupTime = TimeSpan.FromMinutes(o.RealSetupTime),
            .TargetBeginTime = o.TargetBeginTime, .TargetEndTime = o.TargetEndTime, .RealBeginTime = o.RealBeginTime, .RealEndTime = o.RealEndTime}
        s.TargetNetProductionTime = TimeSpan.FromSeconds(CDbl(If(o.PiecesPerSignal = 0D, 0D, o.TargetAmount / o.PiecesPerSignal * o.TimePerSignal)))
        s.TargetGrossProductionTime = s.TargetNetProductionTime
        If o.TargetAmount > 0D Then
            s.RealTotalCompletition = amount * 100D / o.TargetAmount
            s.RealTotalCompletitionNullable = s.RealTotalCompletition
            s.RealCurrentCompletition = s.RealTotalCompletition
        End If
        If o.RealBeginTime.HasValue Then
            Dim runtime As TimeSpan = RunEnd(o) - o.RealBeginTime.Value
            s.RealCurrentProductionTime = runtime
            s.RealTotalGrossProductionTime = runtime
            s.RealTotalNetProductionTime = runtime
            s.RealCurrentProductionTimeHours = CDec(runtime.TotalHours)
            s.TargetCurrentAmount = If(o.TimePerSignal = 0D, 0D, Math.Min(o.TargetAmount, CDec(runtime.TotalSeconds) / o.TimePerSignal * o.PiecesPerSignal))
            s.TargetCurrentAmountNullable = s.TargetCurrentAmount
            If o.RealSignals > 0 Then
                s.RealCurrentTimePerSignal = CDec(runtime.TotalSeconds) / o.RealSignals
                If s.RealCurrentTimePerSignal > 0D AndAlso o.TimePerSignal > 0D Then s.RealCurrentProductivity = o.TimePerSignal * 100D / s.RealCurrentTimePerSignal
            End If
            s.RealGrossRemainingRuntime = GetTotalGrossOrderRuntime(o, DateTime.Now) - TimeSpan.FromMinutes(o.TargetSetupTime)
            If o.TargetBeginTime.HasValue Then s.ScheduleDeviation = o.RealBeginTime.Value - o.TargetBeginTime.Value
        End If
        Return s
    End Function

    Private Function ReadOrders(where As String, ParamArray values() As Object) As List(Of OrderProperties)
        Return mHost.DB.GetDataTable(ORDER_SELECT & where & " ORDER BY o.[id]", values).Rows.Cast(Of DataRow).Select(
            Function(r)
                Dim o As OrderProperties = ReadRow(Of OrderProperties)(r)
                o.AmountDecimals = Util.GetDecimalsCount(o.PiecesPerSignal)
                Return o
            End Function).ToList()
    End Function

    ''' <summary>The DTO's properties from the columns of the same name (first letter small).</summary>
    Private Shared Function ReadRow(Of T As New)(row As DataRow) As T
        Dim dto As New T
        For Each p In GetType(T).GetProperties()
            Dim column As String = Char.ToLower(p.Name(0)) & p.Name.Substring(1)
            If Not row.Table.Columns.Contains(column) OrElse IsDBNull(row(column)) Then Continue For
            Dim target As Type = If(Nullable.GetUnderlyingType(p.PropertyType), p.PropertyType)
            p.SetValue(dto, If(target.IsEnum, [Enum].ToObject(target, CInt(row(column))), Convert.ChangeType(row(column), target, CultureInfo.InvariantCulture)))
        Next
        Return dto
    End Function

    ''' <summary>Inserts (id Nothing) or updates the row from the DTO's properties that have a column; returns the id.</summary>
    Private Function SaveRow(table As String, dto As Object, id As Integer?) As Integer
        Dim columns = mHost.DB.GetDataTable("SELECT * FROM [" & table & "] WHERE 1=0").Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).Where(Function(c) c <> "id").ToList()
        Dim props = dto.GetType().GetProperties().Where(Function(p) columns.Contains(p.Name, StringComparer.OrdinalIgnoreCase)).ToList()
        Dim values As Object() = props.Select(Function(p) If(TypeOf p.GetValue(dto) Is [Enum], CInt(p.GetValue(dto)), p.GetValue(dto))).ToArray()
        If id.HasValue Then
            If mHost.DB.Execute("UPDATE [" & table & "] SET " & String.Join(", ", props.Select(Function(p) "[" & p.Name & "]=?")) & " WHERE [id]=?", values.Concat({id.Value}).ToArray()) = 0 Then Throw New OrderNotFoundException()
            Return id.Value
        End If
        mHost.DB.Execute("INSERT INTO [" & table & "] (" & String.Join(", ", props.Select(Function(p) "[" & p.Name & "]")) & ") VALUES (" & String.Join(", ", props.Select(Function(p) "?")) & ")", values)
        Return mHost.DB.GetLastInsertId()
    End Function

End Class
