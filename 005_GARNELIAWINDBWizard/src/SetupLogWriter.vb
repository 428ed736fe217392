' Writes setup messages to a single log file through ISetupLog, and each instance starts with an
' empty file. Close flushes and releases the writer. Dispose calls Close once.
Imports System.IO
Imports GARNELIA.WIN.Install

Public Class SetupLogWriter
    Implements ISetupLog
    Implements IDisposable

    Private mSetupLogStreamWriter As StreamWriter
    Private mLogFilePath As String

    Public Sub New(logFilePath As String)
        mLogFilePath = logFilePath
        ' Deleting first means the append-mode writer below always starts an empty file;
        ' File.Delete does not fail when the file is absent.
        File.Delete(logFilePath)
        mSetupLogStreamWriter = New StreamWriter(logFilePath, True)
    End Sub

    Public Sub WriteError(message As String, ex As Exception) Implements ISetupLog.WriteError
        ' ex.ToString() adds the exception type, message and stack trace after the caller's text.
        mSetupLogStreamWriter.WriteLine(Translate._C("%1: %2", message, ex.ToString()))
    End Sub

    Public Sub WriteLine(message As String) Implements ISetupLog.WriteLine
        mSetupLogStreamWriter.WriteLine(message)
    End Sub

    Public Sub Flush() Implements ISetupLog.Flush
        mSetupLogStreamWriter.Flush()
    End Sub

    Public Sub Close() Implements ISetupLog.Close
        If mSetupLogStreamWriter IsNot Nothing Then
            mSetupLogStreamWriter.Flush()
            mSetupLogStreamWriter.Close()
            ' Clearing the field makes a second Close, or a Dispose after Close, do nothing.
            mSetupLogStreamWriter = Nothing
        End If
    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                Me.Close()
            End If
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Me.Dispose(True)
    End Sub
#End Region
End Class
