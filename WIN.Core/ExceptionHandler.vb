Imports System.IO
Imports System.Threading
Imports System.Xml.Serialization
Imports GARNELIA.WIN.DTO

''' <summary>
''' HandleException falls back to a message box for any action when no report file could be written.
''' </summary>
Public Enum ExceptionHandlingAction
    ''' <summary>Writes the report and shows it with ErrorReport.exe; the program goes on.</summary>
    [Default]
    ''' <summary>Writes the report and shows the message in a message box.</summary>
    ShowBox
    ''' <summary>Writes the report, shows it with ErrorReport.exe and ends the program.</summary>
    TermApp
End Enum

''' <summary>
''' Catches the exceptions that nothing else handles, writes each to a report file (the exception
''' chain with class name, message and stack frames) and handles it as the action says.
''' </summary>
Public Class ExceptionHandler

    ''' <summary>
    ''' This is set only by Initialize. Before that call it is 0, which is Default.
    ''' </summary>
    Private Shared mAction As ExceptionHandlingAction

    Public Shared Sub Initialize(action As ExceptionHandlingAction)
        mAction = action
        ' CatchException sends exceptions on the UI thread to Application.ThreadException. Windows
        ' Forms only allows setting this mode before any control is created.
        Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)
        AddHandler Application.ThreadException, Sub(sender, e) HandleException(e.Exception)
        ' This catches exceptions on other threads. A thrown object that is not an Exception
        ' becomes Nothing through TryCast, and HandleException then ignores it.
        AddHandler AppDomain.CurrentDomain.UnhandledException,
            Sub(sender, e) HandleException(TryCast(e.ExceptionObject, Exception))
    End Sub

    Public Shared Sub HandleException(ex As Exception)
        If ex Is Nothing Then Return
        Dim file As String = Nothing
        Try
            Log.Error(ex.ToString())
            ' If writing fails with an IO or access error, file stays Nothing. Other exceptions
            ' from WriteReport, such as serializer errors, leave this method.
            file = WriteReport(ex)
        Catch writeError As Exception When TypeOf writeError Is IOException OrElse TypeOf writeError Is UnauthorizedAccessException
            Log.Error(writeError.Message)
        End Try
        ' ShowBox, or a missing report, gives a message box. Default and TermApp otherwise start
        ' the report viewer.
        If mAction = ExceptionHandlingAction.ShowBox OrElse file Is Nothing Then
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ShowReport(file)
        End If
        ' Under TermApp the process ends with exit code 1 after the box is closed or the viewer
        ' has been started.
        If mAction = ExceptionHandlingAction.TermApp Then Environment.Exit(1)
    End Sub

    ''' <summary>Writes the report of the exception into the temp folder and returns its path.</summary>
    Public Shared Function WriteReport(ex As Exception) As String
        Dim report As New ExceptionReportInfo With {
            .ApplicationName = Application.ProductName,
            .ApplicationVersion = Util.GetAppVersion(),
            .Timestamp = Now,
            .Exception = ExceptionInfo.FromException(ex)}
        Directory.CreateDirectory(Configuration.TempDir)
        ' Now is read again here, so the timestamp in the name can differ slightly from Timestamp.
        ' Two reports written in the same millisecond share one name.
        Dim file As String = Path.Combine(Configuration.TempDir, String.Format("ErrorReport_{0:yyyyMMdd_HHmmss_fff}.xml", Now))
        ' FileMode.Create overwrites a file of the same name, so the later of two same-named
        ' reports remains.
        Using stream As New FileStream(file, FileMode.Create)
            Dim serializer As New XmlSerializer(GetType(ExceptionReportInfo))
            serializer.Serialize(stream, report)
        End Using
        Return file
    End Function

    ''' <summary>
    ''' This reads a file written by WriteReport. Malformed XML makes XmlSerializer throw an
    ''' InvalidOperationException.
    ''' </summary>
    Public Shared Function LoadFromFile(file As String) As ExceptionReportInfo
        Using stream As New FileStream(file, FileMode.Open, FileAccess.Read)
            Dim serializer As New XmlSerializer(GetType(ExceptionReportInfo))
            Return CType(serializer.Deserialize(stream), ExceptionReportInfo)
        End Using
    End Function

    Private Shared Sub ShowReport(file As String)
        Try
            ' The quotes keep a temp path that contains spaces as one /REPORT argument.
            Process.Start(Configuration.ErrorReportExePath, String.Format("/REPORT ""{0}"" /LANGUAGE {1}", file, Configuration.Language))
        Catch ex As ComponentModel.Win32Exception
            Log.Error(ex.Message)
        End Try
    End Sub
End Class

Namespace DTO
    Public Class ExceptionReportInfo
        Public Property ApplicationName As String
        Public Property ApplicationVersion As String
        Public Property Timestamp As DateTime
        Public Property Exception As ExceptionInfo
    End Class

    Public Class ExceptionInfo
        Public Property ClassName As String
        Public Property Message As String
        ''' <summary>
        ''' StackFrames starts as an empty list, so an exception without frames serializes with no
        ''' entries rather than Nothing.
        ''' </summary>
        Public Property StackFrames As New List(Of ExceptionStackFrameInfo)
        Public Property InnerException As ExceptionInfo

        ''' <summary>
        ''' The method recurses through InnerException, so the result is a chain with one
        ''' ExceptionInfo per nested exception, ending in Nothing.
        ''' </summary>
        Public Shared Function FromException(ex As Exception) As ExceptionInfo
            If ex Is Nothing Then Return Nothing
            Dim info As New ExceptionInfo With {.ClassName = ex.GetType().Name, .Message = ex.Message,
                                                .InnerException = FromException(ex.InnerException)}
            ' Passing False skips file and line information. GetFrames can return Nothing, which
            ' the check below handles.
            Dim frames = New StackTrace(ex, False).GetFrames()
            If frames IsNot Nothing Then
                For Each frame As StackFrame In frames
                    Dim method = frame.GetMethod()
                    ' Frames whose method cannot be resolved are skipped. A method without a
                    ' declaring type is recorded with empty Namespace and ModuleName.
                    If method Is Nothing Then Continue For
                    info.StackFrames.Add(New ExceptionStackFrameInfo With {
                        .Namespace = If(method.DeclaringType?.Namespace, ""),
                        .ModuleName = If(method.DeclaringType?.Name, ""),
                        .Method = method.Name})
                Next
            End If
            Return info
        End Function
    End Class

    Public Class ExceptionStackFrameInfo
        Public Property [Namespace] As String
        Public Property ModuleName As String
        Public Property Method As String
    End Class
End Namespace
