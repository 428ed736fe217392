' Base for task actions. Subclasses decide in CanExecute which info objects they handle and run
' them in Execute, and they can call ReplaceParameter to fill %...% placeholders in a command
' line. ReplaceParameter collects each placeholder and its value from the slave's config, signal
' state and counter/order data into one dictionary. It then substitutes each value after passing
' it through Softwork.IO.File.QuoteCommandline.
Imports System.Globalization
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.Cache
Imports System.IO
Imports Softwork

Namespace TaskAction
  Public MustInherit Class TaskActionBase

    Public MustOverride Function CanExecute(info As ITaskActionInfo) As Boolean
    Public MustOverride Sub Execute(info As ITaskActionInfo)

    Protected Sub New()
    End Sub

    ''' <summary>
    ''' Each tier state goes in as is under %state1% to %state4%. Dictionary.Add would throw on a
    ''' key that is already present, so each helper runs once per replacement set.
    ''' </summary>
    Private Sub AddSignalStateReplacementValues(signalState As SlaveSignalStateInfo, ByRef dict As Dictionary(Of String, String))
      If signalState Is Nothing Then Return
      dict.Add(Translate._C("%state1%"), signalState.Tier1State)
      dict.Add(Translate._C("%state2%"), signalState.Tier2State)
      dict.Add(Translate._C("%state3%"), signalState.Tier3State)
      dict.Add(Translate._C("%state4%"), signalState.Tier4State)
    End Sub

    Private Sub AddSignalStateNameReplacementValues(slaveInfo As SlaveInfo, signalState As SlaveSignalStateInfo, ByRef dict As Dictionary(Of String, String))
      If slaveInfo Is Nothing OrElse signalState Is Nothing Then Return
      dict.Add(Translate._C("%statename1%"), GetStateName(signalState.Tier1State, slaveInfo.Tier1Solid, slaveInfo.Tier1Blink))
      dict.Add(Translate._C("%statename2%"), GetStateName(signalState.Tier2State, slaveInfo.Tier2Solid, slaveInfo.Tier2Blink))
      dict.Add(Translate._C("%statename3%"), GetStateName(signalState.Tier3State, slaveInfo.Tier3Solid, slaveInfo.Tier3Blink))
      dict.Add(Translate._C("%statename4%"), GetStateName(signalState.Tier4State, slaveInfo.Tier4Solid, slaveInfo.Tier4Blink))
    End Sub

    ''' <summary>
    ''' All six performance placeholders are first filled with the "&lt;nicht vorhanden&gt;" text,
    ''' so they are still replaced when the device or its data gives no value. The later assignments
    ''' overwrite by key instead of adding.
    ''' </summary>
    Private Sub AddSlavePerformanceReplacementValues(slaveState As SlaveStateInfo, dict As Dictionary(Of String, String))
      If slaveState Is Nothing Then Return

      dict.Add(Translate._C("%counter%"), Translate._T("<nicht vorhanden>"))
      dict.Add(Translate._C("%order-id%"), Translate._T("<nicht vorhanden>"))
      dict.Add(Translate._C("%order-number%"), Translate._T("<nicht vorhanden>"))
      dict.Add(Translate._C("%order-description%"), Translate._T("<nicht vorhanden>"))
      dict.Add(Translate._C("%order-total%"), Translate._T("<nicht vorhanden>"))
      dict.Add(Translate._C("%order-progression%"), Translate._T("<nicht vorhanden>"))

      ' Devices that are not PerformanceSlave keep the "<nicht vorhanden>" texts.
      If slaveState.Config.DeviceType <> DeviceTypeEnum.PerformanceSlave Then Return

      If slaveState.CounterInfo IsNot Nothing Then
        dict(Translate._C("%counter%")) = Util.FormatDecimals(slaveState.CounterInfo.RawCounterValue, slaveState.CounterInfo.CounterDecimals)
      End If

      If slaveState.OrderInfo IsNot Nothing Then
        dict(Translate._C("%order-id%")) = slaveState.OrderInfo.Number.ToString(CultureInfo.InvariantCulture)
        dict(Translate._C("%order-number%")) = slaveState.OrderInfo.Reference
        dict(Translate._C("%order-description%")) = slaveState.OrderInfo.Description
        dict(Translate._C("%order-total%")) = Util.FormatDecimals(slaveState.OrderInfo.TargetAmount, slaveState.OrderInfo.AmountDecimals)
        If slaveState.CounterInfo IsNot Nothing Then
          ' Progress is counter over target as a percentage with no decimals, so 250 of 1000 gives
          ' 25. A zero target keeps the default text instead of dividing by zero.
          If slaveState.OrderInfo.TargetAmount <> 0D Then
            dict(Translate._C("%order-progression%")) = Util.FormatDecimals((slaveState.CounterInfo.RawCounterValue / slaveState.OrderInfo.TargetAmount) * 100D, 0)
          End If
        End If
      End If
    End Sub

    Public Function ReplaceParameter(input As String, slaveState As SlaveStateInfo) As String
      Dim result As String
      Dim replacements = New Dictionary(Of String, String)

      ' Now is formatted with the invariant culture, so the text does not depend on the user's
      ' regional settings.
      replacements.Add(Translate._C("%time%"), Now.ToString(CultureInfo.InvariantCulture))

      If slaveState IsNot Nothing Then
        'slave and tier name/ids
        replacements.Add(Translate._C("%slaveid%"), slaveState.Config.Id)
        replacements.Add(Translate._C("%name%"), slaveState.Config.Name)

        If slaveState.SignalState IsNot Nothing Then
          'signal states
          AddSignalStateReplacementValues(slaveState.SignalState, replacements)
          AddSignalStateNameReplacementValues(slaveState.Config, slaveState.SignalState, replacements)
        End If

        'performance values
        Me.AddSlavePerformanceReplacementValues(slaveState, replacements)
      End If

      result = input
      For Each old In replacements
        ' String.Replace is ordinal and case-sensitive, so %Name% is left untouched. Placeholders
        ' with no entry also stay in the text, for example %state1% when there is no signal state.
        result = result.Replace(old.Key, Softwork.IO.File.QuoteCommandline(old.Value))
      Next

      Return result
    End Function

    ''' <summary>
    ''' A blinking tier uses the blink configuration's name if one exists and otherwise falls back
    ''' to the solid configuration's name. With neither configured, the result is "&lt;Nicht
    ''' belegt&gt;".
    ''' </summary>
    Private Function GetStateName(state As SlaveTierState, solidConfig As SlaveStateRef, blinkConfig As SlaveStateRef) As String
      If state = SlaveTierState.Blink AndAlso blinkConfig IsNot Nothing Then
        Return Translate.TranslateString(blinkConfig.Name)
      End If
      If solidConfig IsNot Nothing Then
        Return Translate.TranslateString(solidConfig.Name)
      End If
      Return Translate._T("<Nicht belegt>")
    End Function

  End Class
End Namespace
