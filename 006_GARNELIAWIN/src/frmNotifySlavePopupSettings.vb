' Lets the user edit one slave's popup notification settings through a modal dialog. ShowDialog
' stores the given SlaveNotifyConfig and loads the slave's info and client settings. It fills four
' tier combos and the delay field, then builds a signal tower preview from the slave's
' non-blinking states. cmdOK_Click writes the selections and delay back into that stored config
' and closes the dialog with OK. ShowDialog therefore has to run before the OK handler.
Imports GARNELIA.WIN.DB.DTO

''' <summary>
''' Dialog zur Konfiguration der Popup Anmeldung von Slaves.
''' </summary>
Public Class frmNotifySlavePopupSettings

    ''' <summary>
    ''' Set only by ShowDialog and updated in cmdOK_Click, so it is Nothing if the form is shown
    ''' some other way.
    ''' </summary>
    Private mConfig As SlaveNotifyConfig
    ''' <summary>
    ''' Comes from the constructor and is used to look up the slave by its id.
    ''' </summary>
    Private mService As Client.WinServiceClient

    Public Sub New(service As Client.WinServiceClient)
        InitializeComponent()
        Translate.TranslateProperty(lblTitle.Text) 'Leider geht die Einstellung im Formular nicht...
        Me.mService = service
    End Sub

    ''' <summary>
    ''' Dialog für Stufe anzeigen. Ersetzt Me.ShowDialog2(owner)
    ''' </summary>
    ''' <param name="config">Konfiguration für stufe</param>
    ''' <param name="owner">Owner des Dialogs</param>
    ''' <returns>True falls Dialog mit OK verlassen wurde, ansonsten False</returns>
    Public Shadows Function ShowDialog(
        config As SlaveNotifyConfig,
        owner As IWin32Window
       ) As Boolean

        mConfig = config

        'Info über Slave holen
        Dim slave As DTO.SlaveInfo = mService.GetSlaveConfigById(CShort(config.SlaveId))
        ' An unknown slave id aborts before the form opens, so no combo is filled with partial
        ' data.
        If slave Is Nothing Then Throw New SlaveNotFoundException()

        'Text verschiedener Verbindungen holen
        Dim settings As DTO.ClientSetting = MainModule.gService.GetClientSetting(True)

        'Informationen in das Formular setzen
        txtTimeout.Value = config.NotifyTimeOffset
        ' Each tier combo gets its tier number (1S to 4S), the tier's current state and the texts
        ' for the off and connection-error states from the client settings.
        DTOToolBox.SlaveNotifyConfig.InitStateSelectionCombo(Tier1Combo, slave, 1S, config.NotifyStateTier1, settings.SlaveStateOffText, settings.SlaveStateConnectionErrorText)
        DTOToolBox.SlaveNotifyConfig.InitStateSelectionCombo(Tier2Combo, slave, 2S, config.NotifyStateTier2, settings.SlaveStateOffText, settings.SlaveStateConnectionErrorText)
        DTOToolBox.SlaveNotifyConfig.InitStateSelectionCombo(Tier3Combo, slave, 3S, config.NotifyStateTier3, settings.SlaveStateOffText, settings.SlaveStateConnectionErrorText)
        DTOToolBox.SlaveNotifyConfig.InitStateSelectionCombo(Tier4Combo, slave, 4S, config.NotifyStateTier4, settings.SlaveStateOffText, settings.SlaveStateConnectionErrorText)

        'Signal Tower konfigurieren
        SignalTower.HasState4 = False
        SignalTower.HasState3 = False
        SignalTower.HasState2 = False
        SignalTower.HasState1 = False
        ' All four lamps were switched off just above, so only positions returned by this query
        ' are enabled. Only states with blink=0 are read.
        Dim states As DataTable = gDB.GetDataTable(Translate._C("SELECT [slaveStateRef].[pos], [slaveStateRef].[color] FROM [slaveStateRef] WHERE [slaveStateRef].[slaveId]=? AND [slaveStateRef].[blink]=0"), config.SlaveId)
        For Each row As DataRow In states.Rows
            ' Rows whose pos is not 1 to 4 match no case and are ignored.
            Select Case row(Translate._C("pos"))
                Case 1
                    SignalTower.HasState1 = True
                    ' The stored color string is converted to a Color and kept as its ARGB
                    ' integer.
                    SignalTower.StateColor1 = Util.ColorFromString(CStr(row(Translate._C("color")))).ToArgb
                Case 2
                    SignalTower.HasState2 = True
                    SignalTower.StateColor2 = Util.ColorFromString(CStr(row(Translate._C("color")))).ToArgb
                Case 3
                    SignalTower.HasState3 = True
                    SignalTower.StateColor3 = Util.ColorFromString(CStr(row(Translate._C("color")))).ToArgb
                Case 4
                    SignalTower.HasState4 = True
                    SignalTower.StateColor4 = Util.ColorFromString(CStr(row(Translate._C("color")))).ToArgb
            End Select
        Next

        'Signalturm anzeigen
        SignalTower.SlaveState1 = True
        SignalTower.SlaveState2 = True
        SignalTower.SlaveState3 = True
        SignalTower.SlaveState4 = True

        ' The DialogResult is reduced to a Boolean, so Cancel and closing the window both give
        ' False.
        If MyBase.ShowDialog(owner) = DialogResult.OK Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub picTimeoutInfo_MouseEnter(sender As Object, e As EventArgs) Handles picTimeoutInfo.MouseEnter
        ' Places the tooltip at the icon's lower right corner.
        Dim pos As Point = New Point(picTimeoutInfo.Width, picTimeoutInfo.Height)
        Dim text As String = Translate._T(
            "Sie werden erst über eine Änderung informiert, wenn der neue Zustand" & vbNewLine &
            "der Stufe mindestens die angegebene Verzögerungszeit unverändert ist."
           )
        ttTimeout.ToolTipIcon = ToolTipIcon.Info
        ttTimeout.ToolTipTitle = Translate._T("Verzögerungszeit")
        UtilOld.ShowTooltipAtPosition(picTimeoutInfo, ttTimeout, pos, text, True)
    End Sub

    Private Sub picTimeoutInfo_MouseLeave(sender As Object, e As EventArgs) Handles picTimeoutInfo.MouseLeave
        ttTimeout.Hide(picTimeoutInfo)
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        ' Copies the selected state of each tier combo into the matching tier field of mConfig.
        DTOToolBox.SlaveNotifyConfig.SetNotifySlaveState(Tier1Combo, mConfig.NotifyStateTier1)
        DTOToolBox.SlaveNotifyConfig.SetNotifySlaveState(Tier2Combo, mConfig.NotifyStateTier2)
        DTOToolBox.SlaveNotifyConfig.SetNotifySlaveState(Tier3Combo, mConfig.NotifyStateTier3)
        DTOToolBox.SlaveNotifyConfig.SetNotifySlaveState(Tier4Combo, mConfig.NotifyStateTier4)
        mConfig.NotifyTimeOffset = Convert.ToInt32(txtTimeout.Value)

        ' Setting DialogResult closes the modal form, so ShowDialog returns True.
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
