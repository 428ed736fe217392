''' <summary>
''' Shows a modal dialog that hosts a slave configuration control. ShowSlaveConfig remembers the
''' view id, has SlaveConfig load the settings for the given device, and then shows the form,
''' returning True only when the dialog ends with OK. The OK button sets OK only after
''' SlaveConfig.SaveConfig succeeds, while the close button and Escape set Cancel. The window
''' position is restored on Load and stored on FormClosed. The form resizes itself whenever the
''' embedded control reports a new size.
''' </summary>
Public Class frmConfigSlave
    Private mnViewId As Integer

    Public Function ShowSlaveConfig(sMacId As String, nDeviceType As DeviceTypeEnum, nViewId As Integer, nDefaultCounterTier As Integer?, allowEditCounterTier As Boolean, owner As System.Windows.Forms.IWin32Window, firmwareRevision As UInt16, Optional bProductivenessMod As Boolean = False) As Boolean

        mnViewId = nViewId
        ' The configuration is loaded before ShowDialog, so the control is already filled when the
        ' form appears.
        SlaveConfig.LoadConfig(sMacId, nDeviceType, mnViewId, nDefaultCounterTier, bProductivenessMod, firmwareRevision)
        ' ShowDialog blocks until a DialogResult is set, and any result other than OK returns
        ' False.
        Return Me.ShowDialog(owner) = Windows.Forms.DialogResult.OK


    End Function

    Private Sub grpClose_Click(sender As Object, e As EventArgs) Handles grpClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub grpOk_Click(sender As Object, e As EventArgs) Handles grpOk.Click

        Cursor.Current = Cursors.WaitCursor
        Try
            ' If the save returns False, no DialogResult is set and the dialog stays open.
            If SlaveConfig.SaveConfig() Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Finally
            ' The Finally block restores the cursor even if SaveConfig throws.
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub frmConfigSlave_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            Configuration.SaveWindowPos(Me)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub frmConfigSlave_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Escape Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub


    Sub New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        TranslateControls()
    End Sub

    Private Sub TranslateControls()
        Translate.TranslateProperty(Me.Text)

        Translate.TranslateProperty(Me.cmpnClose.Text)
        Translate.TranslateProperty(Me.cmpnClose.TextBottom)

        Translate.TranslateProperty(Me.cmpnNext.Text)
        Translate.TranslateProperty(Me.cmpnNext.TextBottom)
    End Sub

    Private Sub SlaveConfig_ShowProductiveChanged(nSlaveConfigWidth As Integer, nSlaveConfigHeight As Integer) Handles SlaveConfig.ShowProductiveChanged
        ' The control's left offset is added to the width and the bottom panel's height to the
        ' height. For example, a 400x300 control with Left 12 and a 50-pixel panel gives a 412x350
        ' client area.
        Me.ClientSize = New Size(nSlaveConfigWidth + SlaveConfig.Left, nSlaveConfigHeight + panBottom.Height)
    End Sub

    Private Sub frmConfigSlave_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Configuration.LoadWindowPos(Me)
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
