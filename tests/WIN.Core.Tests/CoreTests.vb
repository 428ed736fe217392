Imports System.IO
Imports GARNELIA.WIN.Enumerations
Imports GARNELIA.WIN.Logging
Imports Xunit

''' <summary>The log that every program's start rests on.</summary>
Public Class CoreTests

    ''' <summary>
    ''' A new folder for each run, so logs from earlier runs cannot change the counts.
    ''' </summary>
    Private Shared ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "CoreTests-" & Guid.NewGuid().ToString("N"))

    <Fact>
    Public Sub Log_WritesByLevelAndCleanupKeepsTheNewest()
        Dim dir As String = Path.Combine(Folder, "Log")
        Dim options As New LogOptions With {.Directory = dir, .FilenamePrefix = "Test", .FileLogLevel = LogLevel.Info, .MaxDays = 30, .MaxLogCount = 2}
        Directory.CreateDirectory(dir)
        ' Three old logs, aged one, two and three days. The third is then aged 31 days, beyond
        ' MaxDays of 30.
        For i As Integer = 1 To 3
            File.WriteAllText(Path.Combine(dir, "Test_old" & i & ".log"), "")
            File.SetLastWriteTime(Path.Combine(dir, "Test_old" & i & ".log"), Now.AddDays(-i))
        Next
        File.SetLastWriteTime(Path.Combine(dir, "Test_old3.log"), Now.AddDays(-31))

        ' Test_old3 is beyond both MaxDays and the MaxLogCount of 2, so only the two newest files
        ' remain.
        Log.Cleanup(options)
        Assert.Equal({"Test_old1.log", "Test_old2.log"}, Directory.GetFiles(dir).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))

        Log.Open(options)
        Log.Info("Start")
        Log.Debug("nicht im Log")
        Log.Close()
        ' The old files have one underscore and do not match this pattern, so Single finds only
        ' the log that Open created. Debug is below the Info file level and is not written.
        Dim text As String = File.ReadAllText(Directory.GetFiles(dir, "Test_*_*_*.log").Single())
        Assert.Contains("[Info] Start", text)
        Assert.DoesNotContain("nicht im Log", text)
    End Sub

End Class
