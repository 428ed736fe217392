Imports System.IO
Imports System.Reflection
Imports GARNELIA.WIN.Client
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.Modules.XmlInterface
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The stand-in service in-process on a free port, its own data folder, and Admin.exe's start behind the licence check.</summary>
Friend Module TestAdmin

    Public ReadOnly DataDir As String = Path.Combine(Path.GetTempPath(), "Admin.Tests-" & Guid.NewGuid().ToString("N"))
    Private mHost As WinService.ServiceHost

    ''' <summary>The connect file names the database and the stand-in's port; the service runs here.</summary>
    Public Sub StartService()
        If mHost IsNot Nothing Then Return
        Environment.SetEnvironmentVariable(Configuration.DATA_DIR_VARIABLE, DataDir)
        Configuration.Initialize(ConfigurationMode.Default)
        mHost = New WinService.ServiceHost(DataDir, "GARNELIA", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WinService.seed.txt"))
        mHost.Start(0)
        SetConnectFile(True, True)
    End Sub

    Public Sub SetConnectFile(database As Boolean, hosting As Boolean)
        INI.SetValue(Configuration.DBConfigPath, "Database", "Database", If(database, "GARNELIA", ""))
        INI.SetValue(Configuration.DBConfigPath, "Service", "HostingEnabled", If(hosting, 1, 0))
        INI.SetValue(Configuration.DBConfigPath, "Service", "Port", mHost.Port)
    End Sub

    Public Function NewClient() As WinServiceClient
        StartService()
        Return New WinServiceClient("de", Nothing)
    End Function

    ''' <summary>The service's XML interface settings, saved before a form loads them.</summary>
    Public Sub SaveSettings(export As XmlExportSetting, import As XmlImportSetting)
        Using client As WinServiceClient = NewClient()
            client.SaveXmlExportSetting(export)
            client.SaveXmlImportSetting(import)
        End Using
    End Sub

    Public Function Export() As XmlExportSetting
        Using client As WinServiceClient = NewClient()
            Return client.GetXmlExportSetting()
        End Using
    End Function

    Public Function Import() As XmlImportSetting
        Using client As WinServiceClient = NewClient()
            Return client.GetXmlImportSetting()
        End Using
    End Function

    ''' <summary>The XML interface dialog as the main window opens it, shown.</summary>
    Public Function ShowDialogForm() As XMLInterfaceConfigForm
        Dim form As New XMLInterfaceConfigForm(NewClient())
        form.Show()
        Return form
    End Function

    ''' <summary>WMain's steps after the licence check: the wizard or the server check end it, else the screen check and the main window.</summary>
    Public Function StartAdmin() As MainForm
        StartService()
        If Not Configuration.DbConfigured OrElse Configuration.RequireUpdateProcess Then
            Process.Start(Configuration.DBWizardExePath, If(Configuration.RequireUpdateProcess, "--update", ""))
            Return Nothing
        End If
        If Not Configuration.WinServiceHostingEnabled Then
            MsgBox("Die GARNELIA-WIN Administrationskonsole ist nur auf dem GARNELIA-WIN Server verfügbar.", MsgBoxStyle.Exclamation, MainModule.ApplicationName)
            Return Nothing
        End If
        MainModule.CheckScreenSize()
        Return New MainForm()
    End Function

    ''' <summary>
    ''' Runs the action; the first window that it opens (with this button, if one is named) is
    ''' answered at idle time, as the user sees it: by respond, else by a click on the button.
    ''' Returns that window's message (a message box's text, else its title), or Nothing.
    ''' </summary>
    Public Function Answer(action As Action, button As String, Optional respond As Action(Of Form) = Nothing) As String
        Dim known As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList()
        Dim message As String = Nothing
        Dim handler As EventHandler = Nothing
        handler = Sub()
                      Dim dialog As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(
                          Function(f) f.Visible AndAlso Not known.Contains(f) AndAlso (button Is Nothing OrElse FindButton(f, button) IsNot Nothing))
                      If dialog Is Nothing Then Return
                      RemoveHandler Application.Idle, handler
                      Dim text As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                      message = If(text Is Nothing, dialog.Text, CStr(text.GetValue(dialog)))
                      If respond Is Nothing Then FindButton(dialog, button).PerformClick() Else respond(dialog)
                  End Sub
        AddHandler Application.Idle, handler
        Try
            action()
        Finally
            RemoveHandler Application.Idle, handler
        End Try
        Return message
    End Function

    Public Function FindButton(dialog As Control, text As String) As Button
        Return AllControls(dialog).OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = text)
    End Function

    Public Function AllControls(parent As Control) As List(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c))).ToList()
    End Function

End Module
