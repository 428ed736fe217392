Imports System.Data.Common
Imports GARNELIA.WIN.Data
Imports Xunit

''' <summary>SqlDatabase's refusal of a missing database and its retry, which the client's connection rests on.</summary>
Public Class SqlDatabaseTests

    Shared Sub New()
        ' A unique data folder per test process, set before Configuration is used.
        Environment.SetEnvironmentVariable(Configuration.DATA_DIR_VARIABLE, IO.Path.Combine(IO.Path.GetTempPath(), "WIN.Core.Tests-" & Guid.NewGuid().ToString("N")))
    End Sub

    <Fact>
    Public Sub Open_MissingDatabase_ThrowsConnectException()
        ' With no handler given, opening a database the server does not have throws
        ' ConnectException.
        Assert.Throws(Of ConnectException)(Sub() Call New SqlDatabase(Nothing).Open("localhost", "NoSuchDatabase", "sa", ""))
    End Sub

    ''' <summary>
    ''' Counts ServiceException calls and asks for a retry only on the first attempt. A statement
    ''' that keeps failing therefore reaches the handler twice before the exception passes on.
    ''' </summary>
    Private Class RetryOnceHandler
        Implements IServiceExceptionHandler
        Public Calls As Integer
        Public Property ServerDisplayName As String Implements IServiceExceptionHandler.ServerDisplayName
        Public Sub ConnectException(ex As Exception, retryCount As Integer, ByRef retry As Boolean) Implements IServiceExceptionHandler.ConnectException
        End Sub
        Public Sub ServiceException(ex As Exception, retryCount As Integer, ByRef retry As Boolean) Implements IServiceExceptionHandler.ServiceException
            Calls += 1
            ' Retry is True only when retryCount is 1.
            retry = retryCount = 1
        End Sub
        Public Sub ReconnectEvent(reconnected As Boolean) Implements IServiceExceptionHandler.ReconnectEvent
        End Sub
    End Class

    <Fact>
    Public Sub ExceptionHandler_DecidesOnRetryOnlyWhenEnabled()
        Dim name As String = "GARNELIA" & Guid.NewGuid().ToString("N")
        SqlDatabase.CreateDatabase("localhost", name)
        Dim handler As New RetryOnceHandler
        Dim db As New SqlDatabase(handler)
        db.Open("localhost", name, "sa", "")
        ' While EnableExceptionHandler is off, the failure goes straight to the caller and the
        ' handler is not called.
        Assert.ThrowsAny(Of DbException)(Sub() db.Execute("SELECT * FROM [missing]"))
        Assert.Equal(0, handler.Calls)
        db.EnableExceptionHandler = True
        Assert.ThrowsAny(Of DbException)(Sub() db.Execute("SELECT * FROM [missing]"))
        ' Once enabled, failure 1 asks for a retry and failure 2 does not: two calls, and the
        ' exception still reaches the caller.
        Assert.Equal(2, handler.Calls)
        ' The new database has a setting row, so the parameterised update reports one row changed.
        Assert.Equal(1, db.Execute("UPDATE [setting] SET [companyName]=?", "Firma"))
    End Sub

End Class
