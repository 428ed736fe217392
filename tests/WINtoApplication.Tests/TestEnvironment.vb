Imports System.IO
Imports System.Threading
Imports GARNELIA.WIN.Cache
Imports GARNELIA.WIN.Client
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.TaskAction
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The stand-in service in-process on a free port with a data folder of its own (seed slaves: 2 Saw2
''' 0483A1, 4 Counter4 0483A3 counting), and what the tests share: tasks, a program, dialogs.
''' </summary>
Friend Module TestEnvironment

    Public ReadOnly DataDir As String = Path.Combine(Path.GetTempPath(), "WINtoApplication.Tests-" & Guid.NewGuid().ToString("N"))
    Private mHost As WinService.ServiceHost

    Public ReadOnly Property Host As WinService.ServiceHost
        Get
            If mHost Is Nothing Then
                Environment.SetEnvironmentVariable(Configuration.DATA_DIR_VARIABLE, DataDir)
                Configuration.Initialize(ConfigurationMode.Default)
                mHost = New WinService.ServiceHost(DataDir, "GARNELIA", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WinService.seed.txt"))
                mHost.Start(0)
                INI.SetValue(Configuration.DBConfigPath, "Service", "Port", mHost.Port)
            End If
            Return mHost
        End Get
    End Property

    ''' <summary>A client as the program makes it; the cache, the task file and task execution start empty and off.</summary>
    Public Function Reset() As WinServiceClient
        Assert.NotEqual(0, Host.Port)
        Dim client As New WinServiceClient("de", New ServiceExceptionHandler("WIN Service"))
        TaskInfoItemCache.ClearCache()
        File.Delete(Path.Combine(Configuration.LocalAppDataDir, "tasks.xml"))
        Handler.TaskHandler.IsTaskExecutionActive = False
        Configuration.ActivateTaskHandlerOnApplicationStartup = False
        Return client
    End Function

    Public Function NewTask(name As String, macId As String, program As String, arguments As String, Optional configure As Action(Of TaskSlave) = Nothing) As DTO.Task
        Dim slave As New TaskSlave With {.MacId = macId, .SlaveName = macId}
        If configure IsNot Nothing Then configure(slave)
        Return New DTO.Task With {.Id = Guid.NewGuid().ToString(), .Name = name, .Description = "", .IsActive = True,
            .Action = New ExecuteProcessTaskActionInfo With {.FileName = program, .Arguments = arguments}, .Slaves = New List(Of TaskSlave) From {slave}}
    End Function

    ''' <summary>A shell script that appends its arguments as one line to output.</summary>
    Public Function NewProgram(output As String) As String
        Dim script As String = Path.Combine(DataDir, Guid.NewGuid().ToString("N") & ".sh")
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "echo ""$@"" >> """ & output & """" & vbLf)
        Process.Start("chmod", "+x " & script).WaitForExit()
        Return script
    End Function

    Public Sub WaitUntil(condition As Func(Of Boolean))
        For i As Integer = 1 To 200
            Application.DoEvents()
            If condition() Then Return
            Thread.Sleep(50)
        Next
        Assert.True(condition(), "timed out")
    End Sub

    ''' <summary>Runs answer on the newest visible form of type T once the message loop waits (for modal dialogs).</summary>
    Public Sub OnDialog(Of T As Form)(answer As Action(Of T), Optional typeName As String = Nothing)
        Dim handler As EventHandler = Nothing
        handler = Sub()
                      Dim dialog As T = Application.OpenForms.OfType(Of T).LastOrDefault(Function(f) f.Visible AndAlso (typeName Is Nothing OrElse f.GetType().Name = typeName))
                      If dialog Is Nothing Then Return
                      RemoveHandler Application.Idle, handler
                      answer(dialog)
                  End Sub
        AddHandler Application.Idle, handler
    End Sub

    ''' <summary>Clicks a button of the next message box; the list gets its text.</summary>
    Public Function AnswerMessageBox(button As String) As List(Of String)
        Dim texts As New List(Of String)
        OnDialog(Of Form)(Sub(box)
                              texts.Add(Field(Of String)(box, "msgbox_text"))
                              Field(Of Button())(box, "buttons").First(Function(b) b IsNot Nothing AndAlso b.Text = button).PerformClick()
                          End Sub, "MessageBoxForm")
        Return texts
    End Function

    ''' <summary>A click on a tray menu item, as the menu reports it (Mono's PerformClick does not).</summary>
    Public Sub Click(menu As ToolStrip, item As ToolStripItem)
        menu.GetType().GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(menu, {New ToolStripItemClickedEventArgs(item)})
    End Sub

    Public Function Field(Of T)(target As Object, name As String) As T
        Return CType(target.GetType().GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(target), T)
    End Function

End Module
