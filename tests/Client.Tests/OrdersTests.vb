Imports System.IO
Imports GARNELIA.WIN.DB.DTO
Imports GARNELIA.WIN.DB.DTO.CSV
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.Modules.OrderManagement
Imports Xunit

''' <summary>GARNELIA-WIN.exe (006): the order list and its jobs, behind the licence check.</summary>
Public Class OrdersTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance of the class for each test and disposes it afterwards, so
    ''' StopClient runs after every test, whether it passed or failed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        StopClient()
    End Sub

    ''' <summary>
    ''' Starts the client and puts the order tables back to one baseline, so each test sees the same
    ''' rows whatever earlier tests added. The reset must run before ShowOrder so that the list
    ''' loads the cleaned rows.
    ''' </summary>
    Private Function OpenOrders() As OrdersForm
        Dim main As MainForm = StartClient()
        main.Show()
        ' In LIKE an underscore matches exactly one character, so only four-character numbers
        ' starting with 100 survive. Orders added by other tests, such as B-1, its copy or the
        ' imported C-1, are removed.
        MainModule.gDB.Execute("DELETE FROM [order] WHERE [number] NOT LIKE '100_'")
        ' Setting the reference equal to the number is what lets State look an order up by its
        ' number. The state, wait mode and real times are cleared so that every order starts out
        ' stopped and not waiting.
        MainModule.gDB.Execute("UPDATE [order] SET [orderState]=0, [waitMode]=0, [reference]=[number], [realBeginTime]=NULL, [realEndTime]=NULL")
        MainModule.gDB.Execute("DELETE FROM [orderTemplate]")
        ' The cast assumes that ShowOrder leaves the order list as the main window's active MDI
        ' child.
        main.ShowOrder()
        Return DirectCast(main.ActiveMdiChild, OrdersForm)
    End Function

    ''' <summary>
    ''' Reads the grid's rows in view order after filtering, so counts and numbers reflect the
    ''' current filters rather than the table.
    ''' </summary>
    Private Function Orders(form As OrdersForm) As List(Of XPO.Order)
        Return Enumerable.Range(0, form.viewOrders.RowCount).Select(Function(i) DirectCast(form.viewOrders.GetRow(i), XPO.Order)).ToList()
    End Function

    Private Sub Focus(form As OrdersForm, number As String)
        ' Looks up the database id for the number and hands it to the form, which focuses that
        ' row. Later ribbon commands act on the focused order.
        form.ShowOrder(CInt(MainModule.gDB.GetSqlResult("SELECT [id] FROM [order] WHERE [number]=?", 0, number)), False)
    End Sub

    ''' <summary>
    ''' Reads the order from the service rather than from the grid, so assertions see what was
    ''' saved. Single throws unless exactly one order carries that reference.
    ''' </summary>
    Private Function State(number As String) As OrderProperties
        Return MainModule.gService.GetOrdersByReference(number).Single()
    End Function

    ''' <summary>Runs the action; each window that opens meanwhile is handed at idle time to the next step.</summary>
    Private Sub WithDialogs(action As Action, ParamArray steps() As Action(Of Form))
        ' Snapshot of the windows already open, so the handler only picks up windows opened by the
        ' action.
        Dim known = Application.OpenForms.Cast(Of Form).ToList()
        Dim queue As New Queue(Of Action(Of Form))(steps)
        ' The action usually blocks in a modal dialog. The dialog's message loop still raises
        ' Application.Idle, and that is how the steps run while the action waits.
        Dim handler As EventHandler = Sub()
                                          ' Takes the newest visible window that has not been
                                          ' handed out yet. Each idle event hands at most one
                                          ' window to one step.
                                          Dim dialog = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Visible AndAlso Not known.Contains(f))
                                          ' Once every step is used, further windows are ignored
                                          ' and left to whatever code opened them.
                                          If dialog Is Nothing OrElse queue.Count = 0 Then Return
                                          ' The window is marked as known before its step runs, so
                                          ' a window that opens while the step runs goes to the
                                          ' following step instead of this one again.
                                          known.Add(dialog)
                                          queue.Dequeue()(dialog)
                                      End Sub
        AddHandler Application.Idle, handler
        Try
            action()
        Finally
            ' Removed in Finally, so a failing action cannot leave the handler attached and firing
            ' during later tests.
            RemoveHandler Application.Idle, handler
        End Try
        ' Fails when fewer windows appeared than steps were given.
        Assert.Empty(queue)
    End Sub

    ''' <summary>
    ''' Builds a step that presses the button whose text matches on the window handed in.
    ''' </summary>
    Private Function Click(text As String) As Action(Of Form)
        Return Sub(f) FindButton(f, text).PerformClick()
    End Function

    <Fact>
    Public Sub ListFiltersOrdersAndShowsTheFocusedOne()
        Dim form = OpenOrders()
        ' The reset leaves six orders.
        Assert.Equal(6, form.viewOrders.RowCount)
        ' Picks the slave entry by its display text. Only Lathe3's orders, 1003 and 1005, remain.
        form.cboSlaveFilter.SelectedItem = form.cboSlaveFilter.Properties.Items.Cast(Of Object).First(Function(i) i.ToString() = "Lathe3")
        Assert.Equal({"1003", "1005"}, Orders(form).Select(Function(o) o.Number).OrderBy(Function(n) n))
        ' Going back to the first entry lets the next check filter by number alone, as its single
        ' result shows.
        form.cboSlaveFilter.SelectedIndex = 0
        ' A leading star acts as a wildcard, so "*4" keeps numbers ending in 4, which leaves just
        ' 1004.
        form.txtOrderFilter.Text = "*4"
        ' The text filter is applied by a timer, so messages are pumped until the timer has fired
        ' and turned itself off.
        Do While form.tmrFilterReload.Enabled
            Application.DoEvents()
        Loop
        Assert.Equal("1004", Orders(form).Single().Number)
        ' With one row left, that row is focused and its slave and state fill the detail fields.
        Assert.Equal("Press1", form.txtSlaveName.Text)
        Assert.Equal("Gestoppt", form.txtOrderState.Text)
    End Sub

    <Fact>
    Public Sub OrdersAreCreatedCopiedAndDeleted()
        Dim form = OpenOrders()
        Dim refused As String = Nothing
        ' Without an amount the order is refused; with one it is saved.
        WithDialogs(AddressOf form.RibbonAddNewPressed, Sub(f)
                                                            Dim edit = DirectCast(f, EditOrderForm)
                                                            edit.txtReference.Text = "B-1"
                                                            ' Answer presses OK on the message raised by the
                                                            ' first OK and returns the message's text. The form
                                                            ' stays open for the second try.
                                                            refused = Answer(AddressOf edit.btnOk.PerformClick, "OK")
                                                            ' The amount is set as a Decimal value.
                                                            edit.txtAmount.EditValue = 10D
                                                            edit.btnOk.PerformClick()
                                                        End Sub)
        Assert.Equal("Bitte geben Sie eine Menge ein.", refused)
        ' A newly saved order becomes the selected row.
        Assert.Equal("B-1", form.GetSelectedOrder().Reference)
        ' Copying opens the edit form for the selected order, and pressing OK saves the copy.
        WithDialogs(AddressOf form.mnuCtxCopyOrder.PerformClick, Sub(f) DirectCast(f, EditOrderForm).btnOk.PerformClick())
        ' The copy has a number of its own.
        Assert.Equal(2, Orders(form).Where(Function(o) o.Reference = "B-1").Select(Function(o) o.Number).Distinct().Count())
        ' Deleting asks for confirmation. 7 means the six reset orders plus one of the two B-1
        ' orders.
        WithDialogs(AddressOf form.RibbonDeletePressed, Click("Yes"))
        Assert.Equal(7, form.viewOrders.RowCount)
    End Sub

    <Fact>
    Public Sub SeriesOrderIsListedSwitchedAndDeleted()
        Dim form = OpenOrders()
        ' Switches the module to series orders, so that "add new" creates a template.
        form.RibbonShowTemplatesPressed()
        Assert.True(form.ShowOrderTemplates)
        WithDialogs(AddressOf form.RibbonAddNewPressed, Sub(f)
                                                            Dim edit = DirectCast(f, EditOrderForm)
                                                            edit.txtReference.Text = "S-1"
                                                            edit.cboSlave.SelectedIndex = 1
                                                            ' The template option makes OK save a series order
                                                            ' instead of an order, so the order count below
                                                            ' stays at six.
                                                            edit.OrderTemplateRadioButton.Checked = True
                                                            edit.btnOk.PerformClick()
                                                        End Sub)
        Dim row = DirectCast(form.viewOrderTemplate.GetRow(0), OrderTemplateRow)
        Assert.Equal("S-1", row.Reference)
        Assert.True(row.ScheduleEnabled)
        Assert.Equal(6, form.viewOrders.RowCount)
        ' A click on the schedule switch of the row saves the series order.
        ClickCell(form.viewOrderTemplate, 0, form.colTemplateActive)
        ' Read back through the service to prove that the toggle was saved, not just shown.
        Assert.False(MainModule.gService.GetOrderTemplateById(row.Id).ScheduleEnabled)
        ' With the template grid focused, the selection and the delete act on the series order and
        ' not on an order.
        form.grdOrderTemplate.Focus()
        Assert.Equal("S-1", form.GetSelectedOrderTemplate().Reference)
        WithDialogs(AddressOf form.RibbonDeletePressed, Click("Yes"))
        Assert.Equal(0, form.viewOrderTemplate.RowCount)
    End Sub

    <Fact>
    Public Sub OrdersStartStopAndWaitForTheirSignal()
        Dim form = OpenOrders()
        ' 1003 and 1005 are both Lathe3 orders.
        Focus(form, "1003")
        form.RibbonStartPressed()
        Focus(form, "1005")
        ' Starting a second order on the same slave asks first. Yes stops 1003 and starts 1005, as
        ' the next two asserts show.
        WithDialogs(AddressOf form.RibbonStartPressed, Click("Yes"))
        Assert.Equal(OrderState.Stopped, State("1003").OrderState)
        Assert.Equal(OrderState.Working, State("1005").OrderState)
        form.RibbonStopPressed()
        Focus(form, "1003")
        ' Start-on-counter only sets the wait mode, so the stop command reads "Warten beenden"
        ' (end waiting) instead of ending the order.
        form.RibbonStartOnCounterPressed()
        Assert.Equal("Warten beenden", form.GetStopText(form.GetSelectedOrder()))
        ' A single count signal for the order's slave is enough to move the waiting order to
        ' Working.
        ServiceCommand("count " & State("1003").SlaveId & " 1")
        Assert.Equal(OrderState.Working, State("1003").OrderState)
        Focus(form, "1002")
        form.RibbonStartOnOrderSignalPressed()
        Assert.True(form.IsWaitForStartOnSignal(form.GetSelectedOrder()))
        form.RibbonStopPressed()
        ' Stopping a signal-waiting order clears its wait mode in the database.
        Assert.Equal(OrderWaitForStartMode.None, State("1002").WaitMode)
    End Sub

    <Fact>
    Public Sub QuickStartFindsTheOrderByItsReference()
        Dim form = OpenOrders()
        WithDialogs(AddressOf form.RibbonQuickStartOrderPressed, Sub(f)
                                                                     Dim quick = DirectCast(f, QuickStartOrderForm)
                                                                     quick.optSearchByReference.Checked = True
                                                                     ' After the reset, reference 1002 is order 1002.
                                                                     quick.txtNumber.Text = "1002"
                                                                     quick.cmdOK.PerformClick()
                                                                 End Sub, Click("OK"))
        Assert.Equal(OrderState.Working, State("1002").OrderState)
        Assert.Equal("1002", form.GetSelectedOrder().Number)
    End Sub

    <Fact>
    Public Sub CsvImportSkipsTheDuplicate()
        Dim form = OpenOrders()
        ' The import's workers report to the window's thread, as in the program (not to the test's context).
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Dim file = Path.Combine(DataDir, "orders.csv")
        ' Semicolon-separated with a header. 1001 already exists as a reference, so it is a
        ' duplicate, while C-1 is new.
        IO.File.WriteAllText(file, "JobNumber;Description;Quantity" & vbCrLf & "1001;Doppelt;10" & vbCrLf & "C-1;Neu;20" & vbCrLf)
        WithDialogs(AddressOf form.RibbonCSVImportPressed, Sub(f)
                                                               Dim import = DirectCast(f, CSVImportForm)
                                                               import.txtFilename.Text = file
                                                               import.btnNext.PerformClick()
                                                               ' Presses Next at each idle time once the success
                                                               ' page shows, which closes the wizard. The
                                                               ' IsDisposed check keeps the handler from touching
                                                               ' the wizard after it has closed.
                                                               AddHandler Application.Idle, Sub() If import.page3Success.Visible AndAlso Not import.IsDisposed Then import.btnNext.PerformClick()
                                                           End Sub, Sub(f) DirectCast(f, CSVDuplicateForm).btnNo.PerformClick())
        ' Filtering on a non-empty description leaves only imported rows, and C-1 is the only one,
        ' so the duplicate was not imported.
        Assert.Equal({"C-1"}, Orders(form).Where(Function(o) o.Description <> "").Select(Function(o) o.Reference))
    End Sub

    <Fact>
    Public Sub OrderSwitchesToItsProductivityAndRuntimeAndIsFoundByItsSlave()
        Dim form = OpenOrders()
        Focus(form, "1001")
        ' The order is started so that it is processing on its slave when the slave lookup below
        ' runs.
        form.RibbonStartPressed()
        form.mnuSwichToProductivity.PerformClick()
        Assert.IsType(Of frmProductiveness)(MainModule.gfMain.ActiveMdiChild)
        ' Brings the order list back to the front before its second menu command.
        form.Activate()
        form.mnuSwitchToRuntime.PerformClick()
        Assert.IsType(Of frmSlaveRuntime)(MainModule.gfMain.ActiveMdiChild)
        ' Looking up processing orders by slave id activates the existing order list again and
        ' focuses 1001, the order running on that slave.
        MainModule.gfMain.ShowProcessingOrders(State("1001").SlaveId.Value)
        Assert.Same(form, MainModule.gfMain.ActiveMdiChild)
        Assert.Equal("1001", form.GetSelectedOrder().Number)
    End Sub

    <Fact>
    Public Sub RulesFollowTheOrderState()
        Dim form = OpenOrders()
        ' Builds DTOs in memory with slave 1, so the rules are checked without touching the
        ' database.
        Dim order = Function(state As OrderState, mode As OrderWaitForStartMode) New OrderProperties With {.SlaveId = 1, .OrderState = state, .WaitMode = mode}
        Dim stopped = order(OrderState.Stopped, OrderWaitForStartMode.None)
        Dim working = order(OrderState.Working, OrderWaitForStartMode.None)
        Dim completed = order(OrderState.Completed, OrderWaitForStartMode.None)
        Dim waiting = order(OrderState.Stopped, OrderWaitForStartMode.Counter)
        ' Start is allowed while stopped, including stopped-and-waiting; Stop is allowed while
        ' working or waiting.
        Assert.Equal({True, False, False, True}, {stopped, working, completed, waiting}.Select(Function(o) form.CanStart(o)))
        Assert.Equal({False, True, False, True}, {stopped, working, completed, waiting}.Select(Function(o) form.CanStop(o)))
        ' Editing is refused only for a completed order; deleting is refused only for a working
        ' one.
        Assert.Equal({True, True, False}, {stopped, working, completed}.Select(Function(o) form.CanEdit(o, Nothing)))
        Assert.Equal({True, False, True}, {stopped, working, completed}.Select(Function(o) form.CanDelete(o, Nothing)))
        ' An order without a slave cannot start.
        Assert.False(form.CanStart(New OrderProperties))
        ' With no order and a template given, the template rules apply, and both allow editing and
        ' deleting.
        Assert.True(form.CanEdit(Nothing, New OrderTemplateProperties) AndAlso form.CanDelete(Nothing, New OrderTemplateProperties))
        Assert.Equal({"Auftrag beenden", "Warten beenden"}, {working, waiting}.Select(Function(o) form.GetStopText(o)))
        Assert.True(form.IsWaitForStartOnCounter(waiting) AndAlso Not form.IsWaitForStartOnSignal(waiting))
        ' Only a slave with a tier of the order-signal colour (Saw2) can wait for the order signal.
        Assert.True(form.CanWaitForStartOnOrderSignal(State("1001")))
        Assert.False(form.CanWaitForStartOnOrderSignal(State("1003")))
    End Sub

    <Fact>
    Public Sub FilterStringsTakeMasksSlaveStatesAndDates()
        OpenOrders()
        Dim filter As New OrderFilter With {.OrderNumberMask = "A*", .OrderReferenceMask = "O'N**", .FilterSlaveId = True, .FilterOrderState = {OrderState.Working, OrderState.Completed},
            .DateStart = #2026-12-01 10:00#}
        ' Each '*' becomes '%' and the quote is doubled. The unset description mask becomes Like
        ' '%', FilterSlaveId without an id becomes Is Null, and Working and Completed become 2 and
        ' 3. The start time keeps only its date.
        Assert.Equal("([Number] Like 'A%') AND ([Reference] Like 'O''N%%') AND ([Description] Like '%') AND ([SlaveId] Is Null) AND ([OrderState] IN (2, 3)) AND (RealBeginTime>#12/01/2026#)",
                     MainModule.gApp.BO.Order.GetXpoFilterString(filter))
        Dim p As New List(Of Common.DbParameter)
        ' The SQL form passes values as parameters and has no description clause. The date is
        ' written inline using the toolbox's SQL format.
        Assert.Equal("([OrderView].[number] LIKE ?) AND ([OrderView].[reference] LIKE ?) AND ([OrderView].[slaveId] IS NULL) AND ([OrderView].[OrderState] IN (?, ?)) AND ([OrderView].[realBeginTime]>'" & Data.ToolBox.SqlFormatDateTime(filter.DateStart.Value) & "')",
                     MainModule.gApp.BO.Order.GetSqlFilterString(filter, p, "OrderView"))
        ' In the parameter "O'N**" becomes "O'N%": the quote stays single and the double star
        ' collapses, whereas the XPO string above keeps '%%'.
        Assert.Equal({"A%", "O'N%", 2, 3}, p.Select(Function(x) x.Value))
        ' Empty masks and an empty state list give a condition that matches no row.
        Assert.Equal("(1=0)", MainModule.gApp.BO.Order.GetXpoFilterString(New OrderFilter With {.OrderNumberMask = "", .OrderReferenceMask = "", .OrderDescriptionMask = "", .FilterOrderState = {}}))
        Dim q As New List(Of Common.DbParameter)
        ' Runs the generated clause against the view with its parameters. "**3" matches only 1003.
        Assert.Equal(1, MainModule.gDB.GetDataTable("SELECT * FROM [OrderView] WHERE " & MainModule.gApp.BO.Order.GetSqlFilterString(New OrderFilter With {.OrderNumberMask = "**3"}, q, "OrderView"), q).Rows.Count)
    End Sub

    <Fact>
    Public Sub CsvHeaderAndFieldsAreChecked()
        OpenOrders()
        ' Writes the text to a file and returns either the parsed rows or the CSVException thrown.
        Dim check = Function(text As String) As Object
                        Dim file = Path.Combine(DataDir, "check.csv")
                        IO.File.WriteAllText(file, text)
                        Try
                            Return MainModule.gApp.BO.CSVImport.GetOrderImportInfo(New CSVImportInfo With {.FileStream = IO.File.OpenRead(file), .DB = MainModule.gDB, .App = MainModule.gApp}, Nothing, "")
                        Catch ex As CSVException
                            Return ex
                        End Try
                    End Function
        ' Pipes are accepted as the separator, the header is matched without regard to case, and
        ' lines end in LF only. x-1 repeats X-1 regardless of case, and an empty Machine field is
        ' allowed.
        Dim rows = DirectCast(check("jobnumber|Quantity|Machine" & vbLf & "X-1|5|Counter4" & vbLf & "x-1|6|"), List(Of CSVOrderImportInfo))
        Assert.Equal({False, True}, rows.Select(Function(r) r.Duplicate))
        Assert.Equal(5D, rows(0).Order.TargetAmount)
        Assert.Equal(MainModule.gApp.BO.SlaveDevice.GetSlaveDeviceFromName("Counter4").Id, rows(0).Order.SlaveId)
        ' Mixing ';' and ',' in the header is refused.
        Assert.IsType(Of InvalidSeperatorException)(check("JobNumber;Quantity,Machine"))
        ' "Menge" is not an accepted header field.
        Assert.IsType(Of NoValidHeaderException)(check("JobNumber;Menge"))
        Assert.IsType(Of DuplicateHeaderFieldException)(check("JobNumber;JobNumber"))
        Assert.Contains("Anzahl der Felder", Assert.IsType(Of FieldCountException)(check("JobNumber;Quantity" & vbLf & "X-1")).Message)
        ' A file saved with a byte order mark, as spreadsheets save it, keeps its header.
        Assert.Single(DirectCast(check(ChrW(&HFEFF) & "JobNumber;Quantity" & vbLf & "B-1;5"), List(Of CSVOrderImportInfo)))
        ' Mill9 matches no slave.
        Assert.IsType(Of UnknownSlaveException)(check("JobNumber;Machine" & vbLf & "X-1;Mill9"))
        ' Saw2 exists but is not a counter slave, so it cannot take imported orders.
        Assert.IsType(Of NoCounterSlaveException)(check("JobNumber;Machine" & vbLf & "X-1;Saw2"))
    End Sub

End Class
