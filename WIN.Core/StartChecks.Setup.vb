''' <summary>What the set-up left on this workstation: a database, the WIN service.</summary>
Partial Public Class Configuration

    ''' <summary>The connect file names a database ([Database] Database).</summary>
    Public Shared ReadOnly Property DbConfigured As Boolean
        Get
            Return INI.GetValue(DBConfigPath, "Database", "Database", "") <> ""
        End Get
    End Property

    ''' <summary>The WIN service runs on this workstation ([Service] HostingEnabled of the connect file).</summary>
    Public Shared ReadOnly Property WinServiceHostingEnabled As Boolean
        Get
            Return INI.GetValue(DBConfigPath, "Service", "HostingEnabled", False)
        End Get
    End Property

End Class

''' <summary>Shows the wait cursor until it is disposed.</summary>
Public NotInheritable Class WaitCursor
    Implements IDisposable

    Public Sub New()
        Cursor.Current = Cursors.WaitCursor
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Cursor.Current = Cursors.Default
    End Sub
End Class
