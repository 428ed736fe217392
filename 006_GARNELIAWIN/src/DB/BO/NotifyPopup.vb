' Builds the data for a notification popup from a slave's notify state: the slave's name, and for
' each of four channels whether it is on, whether it blinks, its label and its color. Labels and
' colors are read from slaveStateRef rows keyed by slave id and position 1 to 4, so each call runs
' nine queries.
Imports GARNELIA.WIN.DB.Connector
Imports GARNELIA.WIN.DB.DTO
Imports GARNELIA.WIN.DTO

Namespace DB.BO
Public Class NotifyPopup
    Inherits BOBase

    Sub New(app As Application)
        MyBase.New(app)
    End Sub

    ''' <summary>
    ''' Queued takes the time the state was last received. The slave name comes from slaveDevice by
    ''' id.
    ''' </summary>
    Public Function GetNotifyData(notify As SlaveNotifyState) As NotifyPopupData
        Dim result As New NotifyPopupData
        result.Queued = notify.LastReceived
        result.SlaveName = Me.DB.GetSqlResult(Translate._C("SELECT [name] FROM [slaveDevice] WHERE [id]=?"), "", notify.SlaveId)

        ' A channel counts as on when its tier is On or Blink, so a blinking channel is both on
        ' and blinking.
        result.Channel1State = (notify.CurrentStateTier1 = SlaveTierState.On) Or (notify.CurrentStateTier1 = SlaveTierState.Blink)
        result.Channel2State = (notify.CurrentStateTier2 = SlaveTierState.On) Or (notify.CurrentStateTier2 = SlaveTierState.Blink)
        result.Channel3State = (notify.CurrentStateTier3 = SlaveTierState.On) Or (notify.CurrentStateTier3 = SlaveTierState.Blink)
        result.Channel4State = (notify.CurrentStateTier4 = SlaveTierState.On) Or (notify.CurrentStateTier4 = SlaveTierState.Blink)

        ' The blink flags also decide which label query each channel uses.
        result.Channel1StateBlink = (notify.CurrentStateTier1 = SlaveTierState.Blink)
        result.Channel2StateBlink = (notify.CurrentStateTier2 = SlaveTierState.Blink)
        result.Channel3StateBlink = (notify.CurrentStateTier3 = SlaveTierState.Blink)
        result.Channel4StateBlink = (notify.CurrentStateTier4 = SlaveTierState.Blink)

        ' Only tier 1 is checked for No24V, and that sets the error state for the whole popup.
        result.StateErr = (notify.CurrentStateTier1 = SlaveTierState.No24V)

        ' The query picks the slaveStateRef row whose blink flag matches the channel. A position
        ' can therefore have one label for steady and another for blinking. The comparison is
        ' chosen from the fixed texts "<>0" and "=0" and appended to the SQL, and the name found
        ' is passed through Translate.TranslateString.
        result.Channel1Name = Translate.TranslateString(Me.DB.GetSqlResult(Translate._C("SELECT [slaveState].[name] FROM [slaveState]" & _
                                                     " INNER JOIN [slaveStateRef] ON [slaveState].[id]=[slaveStateRef].[stateId]" & _
                                                     " WHERE [slaveStateRef].[pos]=1 AND [slaveStateRef].[slaveId]=? AND [slaveStateRef].[blink]") & IIf(result.Channel1StateBlink, Translate._C("<>0"), Translate._C("=0")), "", notify.SlaveId))
        result.Channel2Name = Translate.TranslateString(Me.DB.GetSqlResult(Translate._C("SELECT [slaveState].[name] FROM [slaveState]" & _
                                                     " INNER JOIN [slaveStateRef] ON [slaveState].[id]=[slaveStateRef].[stateId]" & _
                                                     " WHERE [slaveStateRef].[pos]=2 AND [slaveStateRef].[slaveId]=? AND [slaveStateRef].[blink]") & IIf(result.Channel2StateBlink, Translate._C("<>0"), Translate._C("=0")), "", notify.SlaveId))
        result.Channel3Name = Translate.TranslateString(Me.DB.GetSqlResult(Translate._C("SELECT [slaveState].[name] FROM [slaveState]" & _
                                                     " INNER JOIN [slaveStateRef] ON [slaveState].[id]=[slaveStateRef].[stateId]" & _
                                                     " WHERE [slaveStateRef].[pos]=3 AND [slaveStateRef].[slaveId]=? AND [slaveStateRef].[blink]") & IIf(result.Channel3StateBlink, Translate._C("<>0"), Translate._C("=0")), "", notify.SlaveId))
        result.Channel4Name = Translate.TranslateString(Me.DB.GetSqlResult(Translate._C("SELECT [slaveState].[name] FROM [slaveState]" & _
                                                     " INNER JOIN [slaveStateRef] ON [slaveState].[id]=[slaveStateRef].[stateId]" & _
                                                     " WHERE [slaveStateRef].[pos]=4 AND [slaveStateRef].[slaveId]=? AND [slaveStateRef].[blink]") & IIf(result.Channel4StateBlink, Translate._C("<>0"), Translate._C("=0")), "", notify.SlaveId))

        ' Colors are filtered only by position and slave, not by blink. The string is converted by
        ' UtilOld.FromHex with True as the second argument.
        result.Channel1Color = UtilOld.FromHex(Me.DB.GetSqlResult(Translate._C("SELECT [slaveStateRef].[color] FROM [slaveStateRef] WHERE [slaveStateRef].[pos]=1 AND [slaveStateRef].[slaveId]=?"), "", notify.SlaveId), True)
        result.Channel2Color = UtilOld.FromHex(Me.DB.GetSqlResult(Translate._C("SELECT [slaveStateRef].[color] FROM [slaveStateRef] WHERE [slaveStateRef].[pos]=2 AND [slaveStateRef].[slaveId]=?"), "", notify.SlaveId), True)
        result.Channel3Color = UtilOld.FromHex(Me.DB.GetSqlResult(Translate._C("SELECT [slaveStateRef].[color] FROM [slaveStateRef] WHERE [slaveStateRef].[pos]=3 AND [slaveStateRef].[slaveId]=?"), "", notify.SlaveId), True)
        result.Channel4Color = UtilOld.FromHex(Me.DB.GetSqlResult(Translate._C("SELECT [slaveStateRef].[color] FROM [slaveStateRef] WHERE [slaveStateRef].[pos]=4 AND [slaveStateRef].[slaveId]=?"), "", notify.SlaveId), True)

        Return result
    End Function
End Class
End Namespace
