' Shows routing state in a form. The constructor creates one RoutingInfo and hands it to both the
' tree view and the not-connected view, so both render the same object. Routing-changed and
' reconnect notifications from the global event service are moved onto the UI thread and reload
' that object from the service. The object's own RoutingChanged event then shows or collapses the
' not-connected panel. The subscriptions made in the constructor are removed again when the form
' closes, and the window position is saved then.
Imports GARNELIA.WIN.Client.Events

Public Class frmRouting

#Region "Variables"

    Private WithEvents moRoutingInfo As RoutingInfo

#End Region

#Region "Form Methods"
    Public Sub New()
        InitializeComponent()  'Windows Form-Design Unterstützung
        TranslateControls()
        moRoutingInfo = New RoutingInfo
        Me.RoutingTree.SetRoutingInfo(moRoutingInfo)
        RoutingNotConnected1.SetRoutingInfo(moRoutingInfo)
        ' This first check runs against the newly created info, before any data has been loaded.
        SetNonConnectedPanelVibility()
        gEventService.Subscribe(New RoutingChangedEvent(AddressOf RoutingChanged))
        gEventService.Subscribe(New ReconnectEvent(AddressOf ReconnectEvent))
        ' Performs the initial load; the MAC argument is ignored on the way to ReloadRoutingInfo.
        RoutingChanged("")
    End Sub


    Private Sub frmRouting_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        Try
            Configuration.SaveWindowPos(Me)

            gEventService.Unsubscribe(New ReconnectEvent(AddressOf ReconnectEvent))
            gEventService.Unsubscribe(New RoutingChangedEvent(AddressOf RoutingChanged))
        Catch ex As Exception
            Throw
        End Try


    End Sub

    ' Methode zum Übersetzen von Bezeichnungen
    Private Sub TranslateControls()
        Translate.TranslateProperty(Me.Text)
    End Sub

    ' Subs und Funktionen

    Public Sub NotifyViewChanged(Optional ByVal nViewId As Integer = -1, Optional ByVal nSlaveId As Integer = -1)
        ' Both parameters are ignored; both views are repainted in every case.
        Me.RoutingTree.Invalidate()
        RoutingNotConnected1.Invalidate()
    End Sub

#End Region

#Region "RoutingInfo"
    ''' <summary>
    ''' Reset the Visibility
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub moRoutingInfo_RoutingChanged() Handles moRoutingInfo.RoutingChanged
        SetNonConnectedPanelVibility()
    End Sub

    ''' <summary>
    ''' Apply the changes
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetNonConnectedPanelVibility()

        ' For example, a count of 2 gives True, so Panel2Collapsed becomes False and the panel is
        ' shown; a count of 0 collapses it.
        Dim nNotConnected = moRoutingInfo.NotConnectedSlavesCount > 0

        SplitContainer1.Panel2Collapsed = Not nNotConnected

    End Sub
#End Region

#Region "Changes"

    Private Delegate Sub RoutingChangedDelegate(ByVal masterMacId As String)
    Private Sub RoutingChanged(ByVal masterMacId As String)
        If Me.InvokeRequired Then
            Try
                ' Calls this same method again on the UI thread, where InvokeRequired is False, so
                ' the reload branch runs.
                Me.Invoke(New RoutingChangedDelegate(AddressOf RoutingChanged), masterMacId)
            Catch e As ObjectDisposedException
                ' Es kann passieren, dass Invoke während des Schließen des Forms ausgeführt wird 
                ' Dann wird die Exception einfach unterdrückt
            End Try
        Else
            ReloadRoutingInfo()
        End If
    End Sub

    Private Sub ReconnectEvent()
        If Me.InvokeRequired Then
            Try
                Me.Invoke(New Client.Events.Delegates.ReconnectEvent(AddressOf ReconnectEvent))
            Catch e As ObjectDisposedException
                ' Es kann passieren, dass Invoke während des Schließen des Forms ausgeführt wird 
                ' Dann wird die Exception einfach unterdrückt
            End Try
        Else
            ReloadRoutingInfo()
        End If
    End Sub
    Private Sub ReloadRoutingInfo()
        ' Fills the shared instance rather than replacing it, so the references given to both
        ' views in the constructor stay valid.
        moRoutingInfo.AssignInfo(gService.GetRoutingInfo())
    End Sub

#End Region

    Private Sub frmRouting_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Restores the position that is saved in FormClosed.
            Configuration.LoadWindowPos(Me)
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
