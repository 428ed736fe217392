' Shows queued change notifications one at a time, each on a four-channel control panel, taking
' them from the NotifyPopupFormHandler queue. The constructor translates the button captions and
' loads the first notification. OK stops the sound and loads the next queued item, or closes the
' form once the queue is empty. The title shows the count still queued plus the one on screen, and
' the form is brought back to the front whenever that count changes. A polling timer checks slaves
' and refreshes the count, and closing clears the queue and stops the sound and both timers.
Imports GARNELIA.WIN.DB

''' <summary>
''' Formular für Störungen 
''' </summary>
Public Class NotifyPopupForm
    Private gDB As Integer
    Private gApp As Integer
    ''' <summary>
    ''' Starts at -1 so the first UpdateNotifyQueueLength call raises the form for any non-negative
    ''' queue count.
    ''' </summary>
    Private LastNotifiedQueueLength As Integer = -1

    Public Sub New(ByVal data As DB.DTO.NotifyPopupData)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Translate.TranslateProperty(panCancel.Text)
        Translate.TranslateProperty(panCancel.TextBottom)

        Translate.TranslateProperty(panOK.Text)
        Translate.TranslateProperty(panOK.TextBottom)

        LoadNotify(data)
    End Sub

    Private Sub LoadNotify(ByVal data As DB.DTO.NotifyPopupData)
        ' A null notification leaves the previous display and the title untouched.
        If data Is Nothing Then Return
        lblTimestamp.Text = Translate._T("Am %1 um %2 Uhr", data.Queued.ToShortDateString(), data.Queued.ToShortTimeString())

        ctlControlPanel.SlaveName = data.SlaveName

        ctlControlPanel.SetSlaveStateText(Translate.TranslateString(data.Channel1Name), Translate.TranslateString(data.Channel2Name), Translate.TranslateString(data.Channel3Name), Translate.TranslateString(data.Channel4Name))
        ctlControlPanel.SetSlaveStateBlink(Translate.TranslateString(data.Channel1Name), Translate.TranslateString(data.Channel2Name), Translate.TranslateString(data.Channel3Name), Translate.TranslateString(data.Channel4Name))
        ctlControlPanel.SetSlaveStateColor(data.Channel1Color, data.Channel2Color, data.Channel3Color, data.Channel4Color)

        ctlControlPanel.SlaveState1 = data.Channel1State
        ctlControlPanel.SlaveState2 = data.Channel2State
        ctlControlPanel.SlaveState3 = data.Channel3State
        ctlControlPanel.SlaveState4 = data.Channel4State

        ctlControlPanel.SlaveState1Blink = data.Channel1StateBlink
        ctlControlPanel.SlaveState2Blink = data.Channel2StateBlink
        ctlControlPanel.SlaveState3Blink = data.Channel3StateBlink
        ctlControlPanel.SlaveState4Blink = data.Channel4StateBlink

        ctlControlPanel.SlaveStateErr = data.StateErr

        ' Runs after every channel and state value has been assigned, so each newly loaded
        ' notification starts with no hot state left over from the previous one.
        ctlControlPanel.ClearHotState()

        UpdateNotifyQueueLength()
    End Sub

    Public Sub UpdateNotifyQueueLength()
        Dim c As Integer = NotifyPopupFormHandler.GetNotifyCount()

        ' The count excludes the notification on screen, so 2 still queued gives a title of 3.
        Text = Translate._T("%1 Änderungsbenachrichtigungen", CStr(c + 1))


        If LastNotifiedQueueLength <> c Then
            LastNotifiedQueueLength = c

            ' Turning TopMost off before setting it again re-applies the topmost state. This
            ' happens only when the count changed, so an unchanged count on a timer tick does not
            ' pull the window forward.
            TopMost = False

            TopMost = True
            BringToFront()
        End If
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Dim data As DB.DTO.NotifyPopupData

        UtilOld.StopSoundFile()

        data = NotifyPopupFormHandler.DequeueNextNotify()

        ' An empty queue closes the form, and FormClosed then clears the handler.
        If data Is Nothing Then
            Me.Close()
        Else
            LoadNotify(data)
        End If
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub NotifyPopupForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Try

            NotifyPopupFormHandler.Clear()
            UtilOld.StopSoundFile()
            tmrBlink.Enabled = False
            tmrCheckSlaves.Enabled = False
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub tmrBlink_Tick(sender As Object, e As EventArgs) Handles tmrBlink.Tick
        ' Flips the blink phase every 500 ms, the interval set in Load.
        ctlControlPanel.BlinkHidden = Not ctlControlPanel.BlinkHidden
    End Sub

    Private Sub NotifyPopupForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            tmrBlink.Interval = 500
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub tmrCheckSlaves_Tick(sender As Object, e As EventArgs) Handles tmrCheckSlaves.Tick
        ' An abort request from the handler ends this tick with an exception before any slave
        ' check runs.
        If NotifyPopupFormHandler.IsThreadAbortRequested() Then
            Throw New Threading.ThreadInterruptedException
        End If

        NotifyPopupHandler.CheckSlaves()
        UpdateNotifyQueueLength()
    End Sub
End Class
