Imports GARNELIA.WIN.UI

Namespace UI
    ''' <summary>
    ''' What a refresh button needs of a form's automatic refresh.
    ''' </summary>
    Public Interface IAutoRefreshHandler
        Inherits IDisposable
        Sub ForceRefresh()
        Property AutoRefreshAllowed As Boolean
        Property AutoRefreshEnabled As Boolean
        Property AutoRefreshInterval As TimeSpan
        Property RefreshAction As Action
    End Interface
End Namespace

''' <summary>
''' A refresh button whose drop-down switches the automatic refresh of its handler on and off.
''' </summary>
Public Class RefreshUserControl
    Inherits DevExpress.XtraEditors.DropDownButton

    Private ReadOnly mMenu As New ContextMenuStrip()
    ''' <summary>
    ''' Kept so the AutoRefreshEnabled setter can set the check mark of the menu's only item.
    ''' </summary>
    Private ReadOnly mAutoItem As ToolStripMenuItem

    Public Sub New()
        Text = Translate._T("Aktualisieren")
        ' The click goes through AutoRefreshEnabled, so toggling reaches the handler and the check
        ' mark in one step.
        mAutoItem = New ToolStripMenuItem(Translate._T("Automatisch aktualisieren"), Nothing, Sub() AutoRefreshEnabled = Not AutoRefreshEnabled)
        mMenu.Items.Add(mAutoItem)
    End Sub

    Public Property AutoRefreshHandler As IAutoRefreshHandler
    ''' <summary>
    ''' When False, a click anywhere on the button forces a refresh, including the arrow area.
    ''' </summary>
    Public Property AllowDropDown As Boolean = True
    Public Property AutoRefreshIntervalMin As TimeSpan
    Public Property AutoRefreshIntervalMax As TimeSpan

    Public Property ToolTip As String
        Get
            Return AccessibleDescription
        End Get
        Set(value As String)
            AccessibleDescription = value
        End Set
    End Property

    Public Property AutoRefreshEnabled As Boolean
        Get
            ' Without a handler, automatic refresh reads as off.
            Return AutoRefreshHandler IsNot Nothing AndAlso AutoRefreshHandler.AutoRefreshEnabled
        End Get
        Set(value As Boolean)
            If AutoRefreshHandler IsNot Nothing Then AutoRefreshHandler.AutoRefreshEnabled = value
            ' The check mark is set whether or not a handler is attached.
            mAutoItem.Checked = value
        End Set
    End Property

    Public Property AutoRefreshInterval As TimeSpan
        Get
            ' Zero without a handler; the setter then does nothing.
            Return If(AutoRefreshHandler Is Nothing, TimeSpan.Zero, AutoRefreshHandler.AutoRefreshInterval)
        End Get
        Set(value As TimeSpan)
            If AutoRefreshHandler IsNot Nothing Then AutoRefreshHandler.AutoRefreshInterval = value
        End Set
    End Property

    Protected Overrides Sub OnClick(e As EventArgs)
        MyBase.OnClick(e)
        ' The cursor is converted to client coordinates. On a button 100 pixels wide, a click at X
        ' 90 (beyond 84) opens the menu just below the button, while a click at X 50 forces a
        ' refresh; with no handler, such a click does nothing.
        If AllowDropDown AndAlso PointToClient(Cursor.Position).X > Width - 16 Then
            mMenu.Show(Me, 0, Height)
        ElseIf AutoRefreshHandler IsNot Nothing Then
            AutoRefreshHandler.ForceRefresh()
        End If
    End Sub
End Class

''' <summary>
''' Covers a form's content while a calculation runs and shows its progress text.
''' </summary>
Public Class CalculationProgressPanel
    Inherits DevExpress.XtraWaitForm.ProgressPanel

    Public Sub SetProgressMessageText(text As String)
        ' The progress text is shown as the panel's Description.
        Description = text
    End Sub
End Class
