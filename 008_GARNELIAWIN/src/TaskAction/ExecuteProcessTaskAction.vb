' Runs an external program as a task action. Placeholders in the configured arguments are filled
' from the slave state, the executable is checked to exist, and it is then started through the
' shell with its own folder as the working directory. Each outcome is written to the application
' log and to the task log via TaskInfoItemCache. If the task is set to wait, the call blocks until
' the process exits and records its exit code.
Imports System.Globalization
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.Cache
Imports System.IO
Imports System.Diagnostics

Namespace TaskAction
  Public Class ExecuteProcessTaskAction
    Inherits TaskActionBase

    Public Sub New()
      MyBase.New
    End Sub

    Public Overrides Function CanExecute(info As ITaskActionInfo) As Boolean
      If info Is Nothing Then
        Return False
      End If
      ' This is an exact type comparison, so a subclass of ExecuteProcessTaskActionInfo is
      ' rejected, and a null info gives False instead of throwing.
      Return info.GetType() Is GetType(ExecuteProcessTaskActionInfo)
    End Function

    Public Overrides Sub Execute(info As ITaskActionInfo)
      Dim appInfo As ExecuteProcessTaskActionInfo
      Dim params As String
      Dim workingDirectory As String

      ' Without SlaveStateInfo there is nothing to substitute or log against, so the action
      ' returns without writing any log entry.
      If info Is Nothing OrElse info.SlaveStateInfo Is Nothing Then Return

      Log.Debug("ExecuteProcessTaskAction wird ausgeführt")
      appInfo = CType(info, ExecuteProcessTaskActionInfo)
      Dim startInfo = New ProcessStartInfo()
      params = appInfo.Arguments
      workingDirectory = ""
      'repalce all parameters in params
      params = ReplaceParameter(params, info.SlaveStateInfo)
      startInfo.ErrorDialog = False 'möchte ich nicht dass der user rückfragen kann und program mit ja/nein antwort, das darf er mit ner slave action machen teilweise
      startInfo.UseShellExecute = True   'für startanweisung mit "" rein damit bei leerzeichen in pfad start funzt

      Dim startedProcess As Process = Nothing
      Try
        If Not File.Exists(appInfo.FileName) Then
          Log.Error(Translate._P("Fehler bei der Ausführung von Task %1 - %2", info.SlaveStateInfo.Config.Id.ToString(CultureInfo.InvariantCulture), info.SlaveStateInfo.Config.Name))
          TaskInfoItemCache.AddErrorMessageToTaskLog(info.TaskInfo.TaskConfig, Translate._T("Fehler bei der Ausführung von Prozess %1: Die Anwendungsdatei wurde nicht gefunden.", appInfo.FileName))
          Return ' file doesn't exists, Process.Start would launch windows search
        End If

        startInfo.FileName = appInfo.FileName
        startInfo.Arguments = params
        startInfo.UseShellExecute = True
        startInfo.CreateNoWindow = True
        Try
          ' For a file given as C:\Tools\run.exe this yields C:\Tools. If the call throws or gives
          ' an empty or null result, WorkingDirectory stays unset and the ProcessStartInfo default
          ' applies.
          workingDirectory = Path.GetDirectoryName(appInfo.FileName)
        Catch ex As Exception
          workingDirectory = ""
        End Try
        If Not String.IsNullOrWhiteSpace(workingDirectory) Then
          startInfo.WorkingDirectory = workingDirectory
        End If

        Log.Debug(Translate._P("Starte Prozess %1 Parameter: %2", startInfo.FileName, params))
        TaskInfoItemCache.AddInfoMessageToTaskLog(info.TaskInfo.TaskConfig, Translate._T("Starte Prozess %1 mit folgenden Parametern: %2", startInfo.FileName, params))

        startedProcess = Process.Start(startInfo)

        ' Waiting blocks the calling thread for as long as the process runs, and the exit code can
        ' only be logged after that.
        If info.TaskInfo.TaskConfig.WaitForExit Then
          TaskInfoItemCache.AddMessageToTaskLog(info.TaskInfo.TaskConfig, Translate._T("Prozess %1 wird ausgeführt", startInfo.FileName), TaskLogEntryType.Running)
          Log.Debug("Warte auf Prozessende")
          startedProcess.WaitForExit()
          TaskInfoItemCache.AddSuccessMessageToTaskLog(info.TaskInfo.TaskConfig, Translate._T("Prozess %1 wurde mit Code %2 beendet", startInfo.FileName, startedProcess.ExitCode))
        Else
          TaskInfoItemCache.AddSuccessMessageToTaskLog(info.TaskInfo.TaskConfig, Translate._T("Prozess %1 wurde erfolgreich gestartet", startInfo.FileName))
        End If

      Catch ex As Exception
        ' Failures from starting or waiting on the process are caught here and reported to both
        ' logs, not rethrown; the exception message goes into the task log.
        Log.Error(Translate._P("Fehler bei der Ausführung von Task %1 - %2", info.SlaveStateInfo.Config.Id.ToString(CultureInfo.InvariantCulture), info.SlaveStateInfo.Config.Name))
        TaskInfoItemCache.AddErrorMessageToTaskLog(info.TaskInfo.TaskConfig, Translate._T("Fehler bei der Ausführung von Prozess %1: %2", appInfo.FileName, ex.Message))
      Finally
        ' Dispose only releases this Process object; the started program keeps running when
        ' WaitForExit is off.
        If startedProcess IsNot Nothing Then startedProcess.Dispose()
      End Try

    End Sub
  End Class

End Namespace
