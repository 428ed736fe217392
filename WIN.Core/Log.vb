Imports System.IO
Imports System.Text
Imports GARNELIA.WIN.Enumerations
Imports GARNELIA.WIN.Logging

Namespace Enumerations
    ''' <summary>A message is written where its level is at or below the level set.</summary>
    Public Enum LogLevel
        ''' <summary>
        ''' Write compares a message's level with the level set, and messages only ever carry Error
        ''' to Debug (1 to 4), so a setting of 0 suppresses that output entirely. With Info (3),
        ''' Error, Warning and Info lines are written and Debug lines are not.
        ''' </summary>
        None = 0
        DeactivateLogging = 0
        [Error] = 1
        Warning = 2
        Info = 3
        Debug = 4
        All = 5
    End Enum
End Namespace

Namespace Logging
    ''' <summary>
    ''' By default only the file gets output, at Info; console and debugger output stay off.
    ''' </summary>
    Public Class LogOptions
        Public Property AppName As String = ""
        Public Property Directory As String = ""
        Public Property FilenamePrefix As String = "GARNELIA-WIN"
        Public Property FileLogLevel As LogLevel = LogLevel.Info
        Public Property ConsoleLogLevel As LogLevel = LogLevel.None
        Public Property DebugLogLevel As LogLevel = LogLevel.None
        ''' <summary>Size of one file in KB; a larger file is continued in a new one.</summary>
        Public Property LogSize As Integer = 10240
        ''' <summary>
        ''' Cleanup treats a value of 0 or less here, or in MaxLogCount, as no limit.
        ''' </summary>
        Public Property MaxDays As Integer = 30
        Public Property MaxLogCount As Integer = 20
    End Class
End Namespace

''' <summary>The process's log: one file per start in the folder of the options.</summary>
Public Class Log

    ''' <summary>
    ''' Every access to the shared writer, options and index goes through this lock, so calls from
    ''' several threads cannot interleave lines or a file switch.
    ''' </summary>
    Private Shared ReadOnly mLock As New Object
    Private Shared mOptions As LogOptions
    Private Shared mWriter As StreamWriter
    ''' <summary>
    ''' Suffix of the current file name: reset by Open and raised by one each time Write starts a
    ''' new file.
    ''' </summary>
    Private Shared mFileIndex As Integer

    Public Shared Sub Open(options As LogOptions)
        SyncLock mLock
            ' Reopening first releases the old file, so a second Open switches files instead of
            ' leaking a writer.
            CloseWriter()
            mOptions = options
            mFileIndex = 0
            ' Without a file, mOptions is still set, so Write keeps serving console and debugger
            ' output.
            If options.FileLogLevel <> LogLevel.None AndAlso options.Directory <> "" Then
                IO.Directory.CreateDirectory(options.Directory)
                OpenWriter()
                mWriter.WriteLine("---- " & options.AppName & " ----")
            End If
        End SyncLock
    End Sub

    Public Shared Sub Close()
        SyncLock mLock
            CloseWriter()
            mOptions = Nothing
        End SyncLock
    End Sub

    ''' <summary>Deletes the log files of the prefix that are older than MaxDays, and the oldest
    ''' beyond MaxLogCount.</summary>
    Public Shared Sub Cleanup(options As LogOptions)
        If options.Directory = "" OrElse Not IO.Directory.Exists(options.Directory) Then Return
        ' Newest first, so the index i is the number of newer files; the pattern matches the names
        ' that OpenWriter builds.
        Dim files = New DirectoryInfo(options.Directory).GetFiles(options.FilenamePrefix & "_*.log").
            OrderByDescending(Function(f) f.LastWriteTime).ToList()
        For i As Integer = 0 To files.Count - 1
            Dim tooOld As Boolean = options.MaxDays > 0 AndAlso files(i).LastWriteTime < Now.AddDays(-options.MaxDays)
            ' With MaxLogCount 20, indexes 0 to 19 stay and every later file is deleted.
            Dim tooMany As Boolean = options.MaxLogCount > 0 AndAlso i >= options.MaxLogCount
            If tooOld OrElse tooMany Then
                Try
                    files(i).Delete()
                Catch ex As IOException
                    ' in use by another process
                End Try
            End If
        Next
    End Sub

    Public Shared Sub Debug(message As String)
        Write(LogLevel.Debug, message)
    End Sub

    Public Shared Sub Info(message As String)
        Write(LogLevel.Info, message)
    End Sub

    Public Shared Sub Warning(message As String)
        Write(LogLevel.Warning, message)
    End Sub

    Public Shared Sub [Error](message As String)
        Write(LogLevel.Error, message)
    End Sub

    Public Shared Sub [Error](message As String, ex As Exception)
        Write(LogLevel.Error, message & ": " & ex.ToString())
    End Sub

    Private Shared Sub Write(level As LogLevel, message As String)
        SyncLock mLock
            ' Messages before Open or after Close are dropped.
            If mOptions Is Nothing Then Return
            Dim line As String = String.Format("{0:yyyy-MM-dd HH:mm:ss.fff} [{1}] {2}", Now, level, message)
            If mWriter IsNot Nothing AndAlso level <= mOptions.FileLogLevel Then
                ' The size is checked before writing, so a file may exceed the limit by one line.
                ' With LogSize 10240 the limit is 10485760 bytes; the next line then goes to a new
                ' file.
                If mOptions.LogSize > 0 AndAlso mWriter.BaseStream.Length > mOptions.LogSize * 1024L Then
                    CloseWriter()
                    mFileIndex += 1
                    OpenWriter()
                End If
                mWriter.WriteLine(line)
            End If
            If level <= mOptions.ConsoleLogLevel Then Console.WriteLine(line)
            If level <= mOptions.DebugLogLevel Then System.Diagnostics.Debug.WriteLine(line)
        End SyncLock
    End Sub

    Private Shared Sub OpenWriter()
        ' The open time, process id and index make each rolled-over file a distinct name; append
        ' mode keeps content should a name recur.
        Dim name As String = String.Format("{0}_{1:yyyyMMdd_HHmmss}_{2}_{3}.log", mOptions.FilenamePrefix, Now,
                                           Process.GetCurrentProcess().Id, mFileIndex)
        ' AutoFlush makes the stream length that Write checks match what has been written.
        mWriter = New StreamWriter(Path.Combine(mOptions.Directory, name), True, Encoding.UTF8) With {.AutoFlush = True}
    End Sub

    Private Shared Sub CloseWriter()
        If mWriter IsNot Nothing Then
            mWriter.Dispose()
            mWriter = Nothing
        End If
    End Sub
End Class
