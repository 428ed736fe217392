' Runs a refresh action either on demand or each time a timer ticks, and lets callers switch the
' timer on or off and change its interval. Each of the three option setters stores its value under
' a shared lock. Only when the value really changes does the setter reapply all three options to
' the timer, which stops it, sets the new interval and restarts it only when both enabled and
' allowed. Manual and timed refreshes both go through RefreshInternal. Its flag, guarded by the
' same lock, lets only one run of the action happen at a time and blocks runs after disposal.
Imports GARNELIA.WIN.UI

Public Class FormAutoRefreshHandler
    Implements IAutoRefreshHandler

    ''' <summary>
    ''' Runs the action at once, whatever the timer options are; the True/False result of
    ''' RefreshInternal is only logged, and an exception from the action reaches the caller.
    ''' </summary>
    Public Sub ForceRefresh() Implements IAutoRefreshHandler.ForceRefresh
        If Not DesignMode Then Log.Debug(Translate._C("%1: Starte manuellen Refresh.", "ForceRefresh"))
        Dim refreshed As Boolean = RefreshInternal()
        If Not DesignMode Then Log.Debug(Translate._C("%1: Manueller Refresh beendet. (%2)", "ForceRefresh", If(refreshed, Translate._C("Ausgeführt"), Translate._C("Nicht ausgeführt")))) ' $NON-NLS-0$
    End Sub

    ''' <summary>
    '''   Wenn <c>True</c>, wird der AutoRefresh-Vorgang nach dem Ablauf des Intervalls automatisch ausgelöst.
    ''' </summary>
    Property AutoRefreshAllowed As Boolean Implements IAutoRefreshHandler.AutoRefreshAllowed
        Get
            SyncLock mLockObject
                Return mAutoRefreshAllowed
            End SyncLock
        End Get
        Set
            ' The old value is read for the log before the lock is taken, so under concurrent
            ' writes it may already be stale.
            If Not DesignMode Then Log.Debug(Translate._C("Setze %1 : %2 => %3", "AutoRefreshAllowed", mAutoRefreshAllowed, Value))
            SyncLock mLockObject
                ' Exit Property leaves the SyncLock block and releases the lock; setting an
                ' unchanged value skips the timer reset, so the running countdown is not
                ' restarted.
                If mAutoRefreshAllowed = Value Then Exit Property
                mAutoRefreshAllowed = Value
            End SyncLock
            ' Runs outside the lock and passes the new value directly, while the other two options
            ' are read through their getters, which take the lock again.
            HandleChangedOptions(AutoRefreshEnabled, AutoRefreshInterval, Value)
        End Set
    End Property

    ''' <summary>
    '''   Führt bei Ablauf des Intervals die AutoRefresh-Aktion aus.
    ''' </summary>
    Property AutoRefreshEnabled As Boolean Implements IAutoRefreshHandler.AutoRefreshEnabled
        Get
            SyncLock mLockObject
                Return mAutoRefreshEnabled
            End SyncLock
        End Get
        Set
            If Not DesignMode Then Log.Debug(Translate._C("Setze %1 : %2 => %3", "AutoRefreshEnabled", mAutoRefreshEnabled, Value))
            SyncLock mLockObject
                If mAutoRefreshEnabled = Value Then Exit Property
                mAutoRefreshEnabled = Value
            End SyncLock
            HandleChangedOptions(Value, AutoRefreshInterval, AutoRefreshAllowed)
        End Set
    End Property
    ''' <summary>
    ''' With these defaults the timer stays off until AutoRefreshEnabled is set to True.
    ''' </summary>
    Private mAutoRefreshAllowed As Boolean = True
    Private mAutoRefreshEnabled As Boolean = False

    ''' <summary>
    '''   Enthält das Interval, nach dessen Ablauf der AutoRefresh-Vorgang ausgelöst wird.
    '''   Ob der Vorgang ausgelöst oder abgebrochen wird, hängt von <see cref="AutoRefreshAllowed" /> ab.
    ''' </summary>
    Property AutoRefreshInterval As TimeSpan Implements IAutoRefreshHandler.AutoRefreshInterval
        Get
            SyncLock mLockObject
                Return mAutoRefreshInterval
            End SyncLock
        End Get
        Set
            If Not DesignMode Then Log.Debug(Translate._C("Setze %1 : %2 => %3", "AutoRefreshInterval", mAutoRefreshInterval.ToString(), Value.ToString()))
            SyncLock mLockObject
                If mAutoRefreshInterval = Value Then Exit Property
                mAutoRefreshInterval = Value
            End SyncLock
            HandleChangedOptions(AutoRefreshEnabled, Value, AutoRefreshAllowed)
        End Set
    End Property
    ''' <summary>
    ''' The configured default is taken as a number of seconds.
    ''' </summary>
    Private mAutoRefreshInterval As TimeSpan = TimeSpan.FromSeconds(Configuration.DefaultAutoRefreshInterval)

    Private Sub HandleChangedOptions(autoRefreshEnabled As Boolean, autoRefreshInterval As TimeSpan, autoRefreshAllowed As Boolean)
        If Not DesignMode Then Log.Debug(Translate._C("%1: Enabled=%2, Interval=%3", "HandleChangedOptions", autoRefreshEnabled, autoRefreshInterval.ToString()))
        ' Stopping the timer before changing it means any reapplied option starts the countdown
        ' afresh.
        AutoRefreshTimer.Enabled = False
        ' For example 30 seconds gives 30000; CInt rounds fractional milliseconds, and intervals
        ' above Integer.MaxValue milliseconds (about 24.8 days) make it throw.
        AutoRefreshTimer.Interval = CInt(autoRefreshInterval.TotalMilliseconds)
        ' The expression equals enabled AndAlso allowed, so enabled True with allowed False leaves
        ' the timer stopped; in design mode it is never started.
        If Not DesignMode Then AutoRefreshTimer.Enabled = If(Not autoRefreshEnabled, False, autoRefreshAllowed)
    End Sub

    ''' <summary>
    '''   Führt die Aktion <see cref="RefreshAction"/> aus. Wenn die Aktion bereits ausgeführt
    '''   wird oder <see cref="RefreshAction"/> Nothing ist, wird <c>False</c> zurückgegeben.
    '''   Wenn die Aktion ausgeführt wurde, wird <c>True</c> zurückgegeben.
    ''' </summary>
    Private Function RefreshInternal() As Boolean
        ' The unlocked read rejects busy or disposed states cheaply; the check inside the lock is
        ' what stops two callers from both setting the flag.
        If Not mRefreshing AndAlso Not mDisposed Then ' Schnelles Prüfen vor dem Synchronisierten Code
            SyncLock mLockObject
                ' A missing action returns False without touching the flag.
                If mRefreshing OrElse mDisposed OrElse RefreshAction Is Nothing Then Return False
                mRefreshing = True
            End SyncLock
        Else
            Return False ' Direkt Abbruch
        End If

        If Not DesignMode Then Log.Debug(Translate._C("%1 wird ausgeführt", "RefreshAction")) ' $NON-NLS-0$
        Try
            ' RefreshAction is read again here outside the lock, so the null-conditional call
            ' covers it having become Nothing since the check.
            RefreshAction?.Invoke()
        Catch ex As Exception
            If Not DesignMode Then Log.[Error](Translate._C("Fehler beim Ausführen der %1:", "RefreshAction"), ex)
            ' The error is rethrown to ForceRefresh or the tick handler, while Finally still
            ' clears the flag so later refreshes are not blocked for good.
            Throw
        Finally
            SyncLock mLockObject
                mRefreshing = False
            End SyncLock
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Set and cleared only inside the lock; True while the action is running.
    ''' </summary>
    Private mRefreshing As Boolean = False

    Private mDisposed As Boolean = False
    Private ReadOnly mLockObject As New Object()

#Region "IDisposable Support"
    ''' <summary> IDisposable </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        ' Later calls return at once, so components and the base class are disposed only once.
        If mDisposed Then Exit Sub
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
            ' Set in Finally, so even if disposing components throws, RefreshInternal refuses
            ' every later run.
            mDisposed = True
        End Try
    End Sub

    ''' <summary> IDisposable </summary>
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        ' The finalizer is skipped because cleanup has already run.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    ''' <summary>
    ''' Unlike ForceRefresh this logs without a DesignMode check; in the shown code the timer is
    ''' only enabled outside design mode.
    ''' </summary>
    Private Sub AutoRefreshTimer_Tick(sender As Object, e As EventArgs) Handles AutoRefreshTimer.Tick
        Log.Debug(Translate._C("%1: Starte getakteten Refresh.", "ForceRefresh"))
        Dim refreshed As Boolean = RefreshInternal()
        Log.Debug(Translate._C("%1: Getakteter Refresh beendet. (%2)", "ForceRefresh", If(refreshed, Translate._C("Ausgeführt"), Translate._C("Nicht ausgeführt")))) ' $NON-NLS-0$
    End Sub

End Class
