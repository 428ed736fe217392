' Polls the database connection settings from Configuration on a timer and raises the shared
' IniFileChanged event when they differ from the last read. StartIniFileMonitoring records a
' baseline and starts the timer. Each tick re-reads the settings, stores a copy as the new
' baseline and compares old and new property by property through reflection. All shared state sits
' behind one lock object, which the tick handler re-enters through the property accessors.
Imports System.Reflection
Imports GARNELIA.WIN.Tools

Namespace Tools
    ''' <summary>
    ''' Verwaltet die Überwachung der win.ini Datei und kann Benachrichtigungen versenden
    ''' </summary>
    Public NotInheritable Class IniFileWatcher
        ''' <summary>
        ''' Interval used by the parameterless start overload, while the other overload rejects
        ''' values of 1 or less.
        ''' </summary>
        Private Const DEFAULT_INTERVALL As Integer = 60000

        Private Shared LockObject As New Object()

        Public Shared Event IniFileChanged As EventHandler(Of EventArgs)


        ''' <summary>
        ''' The class has no instances and is used only through its shared members.
        ''' </summary>
        Private Sub New()
        End Sub


#Region "Properties"

        Private Shared Property LastDbConnectionInfo() As DbConnectionInfo
            Get
                SyncLock LockObject
                    If mLastDbConnectionInfo IsNot Nothing Then
                        ' Returns a clone, so the tick handler keeps a snapshot that a later
                        ' setter call cannot change.
                        Return DirectCast(mLastDbConnectionInfo.Clone(), DbConnectionInfo)
                    Else
                        Return Nothing
                    End If
                End SyncLock
            End Get
            Set(value As DbConnectionInfo)
                SyncLock LockObject
                    mLastDbConnectionInfo = value
                End SyncLock
            End Set
        End Property
        Private Shared mLastDbConnectionInfo As DbConnectionInfo


        Private Shared ReadOnly Property PropertyInfoList() As PropertyInfo()
            Get
                SyncLock LockObject
                    If mPropertyInfoList Is Nothing Then
                        ' The public instance properties of DbConnectionInfo are read once and
                        ' cached for every later comparison.
                        mPropertyInfoList = GetType(DbConnectionInfo).GetProperties(BindingFlags.[Public] Or BindingFlags.Instance)
                    End If
                    Return mPropertyInfoList
                End SyncLock
            End Get
        End Property
        Private Shared mPropertyInfoList As PropertyInfo()

        Private Shared ReadOnly Property Timer() As Timer
            Get
                SyncLock LockObject
                    If mTimer Is Nothing Then
                        mTimer = New Timer()
                        ' The handler is attached only when the timer is first created, so
                        ' repeated starts never add duplicate Tick subscriptions.
                        AddHandler mTimer.Tick, AddressOf Timer_Tick
                    End If
                    Return mTimer
                End SyncLock
            End Get
        End Property
        Private Shared mTimer As Timer

#End Region


        Public Shared Sub StartIniFileMonitoring()
            StartIniFileMonitoring(DEFAULT_INTERVALL)
        End Sub

        Public Shared Sub StartIniFileMonitoring(intervall As Integer)
            If intervall <= 1 Then
                Throw New ArgumentOutOfRangeException("intervall")
            End If

            ' A running timer is stopped before a fresh baseline is taken, so comparisons start
            ' from the settings as of this call.
            If Timer.Enabled Then
                StopIniFileMonitoring()
            End If

            LastDbConnectionInfo = Configuration.GetDbConnectInfo()

            Timer.Interval = intervall
            Timer.Start()
        End Sub


        Private Shared Sub Timer_Tick()
            Dim newDbInfos As DbConnectionInfo = Nothing
            Dim oldDbInfos As DbConnectionInfo = Nothing
            ' If the baseline is Nothing, the tick does nothing, and only a successful read
            ' replaces it, so monitoring stays idle until it is started again.
            If LastDbConnectionInfo IsNot Nothing Then
                ' Dbconnectionstring kann gelesen werden

                SyncLock LockObject
                    ' The timer is stopped during the read and started again afterwards, so the
                    ' next interval begins after the read completes.
                    Timer.Stop()
                    oldDbInfos = LastDbConnectionInfo
                    newDbInfos = Configuration.GetDbConnectInfo()
                    ' A failed read keeps the previous baseline, but newDbInfos stays Nothing, so
                    ' the comparison below reports a change.
                    If newDbInfos IsNot Nothing Then
                        LastDbConnectionInfo = DirectCast(newDbInfos.Clone(), DbConnectionInfo)
                    End If
                    Timer.Start()
                End SyncLock

                ' LastDbConnectionInfo ist nicht Nothing
                If Not CheckIfDbConnectionInfosAreEqual(oldDbInfos, newDbInfos) Then
                    ' win Event verschicken.
                    RaiseEvent IniFileChanged(Nothing, New EventArgs())
                End If
            Else
                ' Dbconnection konnte nicht gelesen werden -> bewust nichts ausführen
            End If
        End Sub


        Public Shared Sub StopIniFileMonitoring()
            If Timer.Enabled Then
                Timer.Stop()
            End If
        End Sub


        ''' <summary>
        ''' Returns True only if every property pair matches or has Nothing on either side. For
        ''' example, "A" against Nothing counts as equal, while "A" against "B" stops the loop with
        ''' False.
        ''' </summary>
        Private Shared Function CheckIfDbConnectionInfosAreEqual(connectionInfo As DbConnectionInfo, connectionInfoToCompare As DbConnectionInfo) As Boolean
            Dim equal As Boolean = True
            If connectionInfo Is Nothing Or connectionInfoToCompare Is Nothing Then
                ' Im Zweifelsfall als ungleich gewertet
                Return False
            End If

            ' Any exception, such as a failing getter or values that cannot be compared with =,
            ' lands in the Catch and yields False.
            Try
                For Each pi As PropertyInfo In PropertyInfoList
                    Dim oldObj As Object = pi.GetValue(connectionInfo, Nothing)
                    Dim newObj As Object = pi.GetValue(connectionInfoToCompare, Nothing)

                    ' Wenn einer von beiden Null ist, nicht werten
                    If oldObj IsNot Nothing AndAlso newObj IsNot Nothing AndAlso Not (oldObj = newObj) Then
                        ' Nicht equal, da Properties nicht gleich sind
                        equal = False
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ' Im Zweifelsfall ungleich, so wird das Event ausgelöst
                equal = False
            End Try

            Return equal
        End Function

    End Class

End Namespace
