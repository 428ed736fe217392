' Converts productivity calculation results into panel display objects and derives which state
' columns a set of panels should show. GetSlavePanelInfoFromCalculationResult builds one machine's
' panel by picking up to four state tiers, each split into solid and blinking, and converting each
' through GetProductivityPanelTierInfoFromSlaveStateProductivity.
' GetTotalPanelInfoFromCalculationResult does the same for the aggregate over all machines.
' GetStateDisplayMask then reads a list of the per-machine panels and sets one flag per column
' that at least one panel needs, using IsStateToDisplay to skip empty tiers and, optionally, tiers
' marked not to evaluate. All members are shared and keep no state between calls.
Imports System.Linq.Expressions
Imports GARNELIA.WIN.DB.DTO
Imports GARNELIA.WIN.DTO

Public NotInheritable Class ProductivenessToolbox

    ''' <summary>
    ''' The private constructor and NotInheritable together mean the class is never instantiated or
    ''' extended; it serves only as a holder for shared functions.
    ''' </summary>
    Private Sub New()
    End Sub


    ''' <summary>
    ''' All durations are copied as TimeSpan.TotalSeconds, so the panel receives fractional seconds
    ''' as Double; for example, 1 minute 30.5 seconds becomes 90.5. The showOrderProductivity flag
    ''' selects whether RangeProductivity carries the order-based figures or the whole-range
    ''' figures.
    ''' </summary>
    Public Shared Function GetSlavePanelInfoFromCalculationResult(calculationResult As SlaveProductivity, showOrderProductivity As Boolean) As ProductivityPanelInfo
        ' Each tier slot takes the first state whose Pos and IsBlink match. If a machine has no
        ' state for a position and blink combination, that slot is Nothing. If two states share a
        ' combination, only the first in SlaveStates is used.
        Dim result = New ProductivityPanelInfo() With
            {
                .SlaveId = calculationResult.SlaveId,
                .SlaveName = calculationResult.SlaveName,
                .DeviceType = calculationResult.DeviceType,
                .IsCounter = calculationResult.IsCounter,
                .RangeProductivity = New RangeProductivityInfo(),
                .TotalConnectedTime = calculationResult.TotalConnectedTime.TotalSeconds,
                .TotalTime = calculationResult.TotalTime.TotalSeconds,
                .IsNoProductiveStateConfigured = calculationResult.NoProductivityStatesConfigured,
                .IsProductivityStateNotEvaluate = calculationResult.OnlyProductivityStateDoNotEvaluateConfigured,
                .ShiftFilterSupported = calculationResult.ShiftFilterSupported,
                .ColorOff = calculationResult.OffStateColor,
                .StateOffName = calculationResult.OffStateName,
                .ProductiveOffState = calculationResult.OffStateProductive,
                .OffTime = calculationResult.OffStateTotalTime.TotalSeconds,
                .OffPercentage = calculationResult.OffStateTotalPercentage,
                .ColorError = calculationResult.ConnectionErrorStateColor,
                .StateErrorName = calculationResult.ConnectionErrorStateName,
                .ProductiveErrorState = calculationResult.ConnectionErrorStateProductive,
                .TotalConnectionErrorPercentage = calculationResult.ConnectionErrorStateTotalPercentage,
                .State1Solid =
                    GetProductivityPanelTierInfoFromSlaveStateProductivity(
                        (From qItem In calculationResult.SlaveStates
                         Where qItem.Pos = 1 And
                       Not qItem.IsBlink
                         Select qItem).FirstOrDefault()),
                .State1Blink =
                GetProductivityPanelTierInfoFromSlaveStateProductivity(
                    (From qItem In calculationResult.SlaveStates
                     Where qItem.Pos = 1 And
                   qItem.IsBlink
                     Select qItem).FirstOrDefault()),
                .State2Solid =
                    GetProductivityPanelTierInfoFromSlaveStateProductivity(
                        (From qItem In calculationResult.SlaveStates
                         Where qItem.Pos = 2 And
                       Not qItem.IsBlink
                         Select qItem).FirstOrDefault()),
                .State2Blink =
                GetProductivityPanelTierInfoFromSlaveStateProductivity(
                    (From qItem In calculationResult.SlaveStates
                     Where qItem.Pos = 2 And
                   qItem.IsBlink
                     Select qItem).FirstOrDefault()),
                .State3Solid =
                    GetProductivityPanelTierInfoFromSlaveStateProductivity(
                        (From qItem In calculationResult.SlaveStates
                         Where qItem.Pos = 3 And
                       Not qItem.IsBlink
                         Select qItem).FirstOrDefault()),
                .State3Blink =
                GetProductivityPanelTierInfoFromSlaveStateProductivity(
                    (From qItem In calculationResult.SlaveStates
                     Where qItem.Pos = 3 And
                   qItem.IsBlink
                     Select qItem).FirstOrDefault()),
                .State4Solid =
                    GetProductivityPanelTierInfoFromSlaveStateProductivity(
                        (From qItem In calculationResult.SlaveStates
                         Where qItem.Pos = 4 And
                       Not qItem.IsBlink
                         Select qItem).FirstOrDefault()),
                .State4Blink =
                GetProductivityPanelTierInfoFromSlaveStateProductivity(
                    (From qItem In calculationResult.SlaveStates
                     Where qItem.Pos = 4 And
                   qItem.IsBlink
                     Select qItem).FirstOrDefault())
            }

        ' Unlike the total panel, which takes its category names from the calculation result, the
        ' per-machine panel passes fixed keys through the translator.
        result.ProductiveName = Translate.TranslateString("Produktiv")
        result.UnproductiveName = Translate.TranslateString("Nicht produktiv")
        result.IgnoredName = Translate.TranslateString("Nicht auswerten")
        result.UndefinedName = Translate.TranslateString("Nicht definiert")

        ' Category colours come from SpecialColors, not from the calculation result, so every
        ' machine panel shows the same three colours. The off and connection error colours above
        ' are the exception and are still taken per machine.
        result.ColorProductive = SpecialColors.Productive
        result.ColorUnproductive = SpecialColors.Unproductive
        result.ColorUndefined = SpecialColors.Undefined

        ' Each of these lookups uses First(), so ProductiveStates must hold an entry for
        ' Unproductive, Productive, NotToEvaluate and Undefined. If any one is missing, First
        ' throws InvalidOperationException and no panel is built.
        result.TotalUnproductiveTime =
            (From qItem In calculationResult.ProductiveStates
             Where
                 qItem.ProductiveState = ProductiveState.Unproductive _
             Select qItem).First() _
                .ProductiveStateTotalTime.TotalSeconds


        result.TotalProductiveTime =
           (From qItem In calculationResult.ProductiveStates
            Where
                qItem.ProductiveState = ProductiveState.Productive _
            Select qItem).First() _
               .ProductiveStateTotalTime.TotalSeconds


        result.TotalIgnoredTime =
       (From qItem In calculationResult.ProductiveStates
        Where
            qItem.ProductiveState = ProductiveState.NotToEvaluate _
        Select qItem).First() _
           .ProductiveStateTotalTime.TotalSeconds

        result.TotalUndefinedTime =
      (From qItem In calculationResult.ProductiveStates
       Where
           qItem.ProductiveState = ProductiveState.Undefined _
       Select qItem).First() _
          .ProductiveStateTotalTime.TotalSeconds

        result.TotalUnproductivePercentage =
        (From qItem In calculationResult.ProductiveStates
         Where
             qItem.ProductiveState = ProductiveState.Unproductive _
         Select qItem).First() _
            .ProductiveStateTotalPercentage

        result.TotalIgnoredPercentage =
       (From qItem In calculationResult.ProductiveStates
        Where
            qItem.ProductiveState = ProductiveState.NotToEvaluate _
        Select qItem).First() _
           .ProductiveStateTotalPercentage

        result.TotalProductivePercentage =
            (From qItem In calculationResult.ProductiveStates
             Where
                 qItem.ProductiveState = ProductiveState.Productive _
             Select qItem).First() _
                .ProductiveStateTotalPercentage


        result.TotalUndefinedPercentage =
            (From qItem In calculationResult.ProductiveStates
             Where
                 qItem.ProductiveState = ProductiveState.Undefined _
             Select qItem).First() _
                .ProductiveStateTotalPercentage

        ' Only RangeProductivity depends on the flag. All the times and percentages above are the
        ' same in either mode.
        If showOrderProductivity Then
            result.RangeProductivity.Productivity = calculationResult.OrderProductivityPercentage
            result.RangeProductivity.RealTimePerSignal = calculationResult.OrderRealTimePerSignal
            result.RangeProductivity.TargetTimePerSignal = calculationResult.OrderTargetTimePerSignal
        Else
            result.RangeProductivity.Productivity = calculationResult.TotalProductivityPercentage
            result.RangeProductivity.RealTimePerSignal = calculationResult.TotalRealTimePerSignal
            result.RangeProductivity.TargetTimePerSignal = calculationResult.TotalTargetTimePerSignal
        End If

        Return result
    End Function

    ''' <summary>
    ''' Builds the aggregate panel by copying names, colours, times and percentages directly from
    ''' the combined result. Only the per-state names in States are translated. States keeps the
    ''' order of StateProductivityList, with one entry per list item.
    ''' </summary>
    Public Shared Function GetTotalPanelInfoFromCalculationResult(
                calculationResult As SlaveProductivityCalculationResult) As TotalProductivityPanelInfo
        Dim result = New TotalProductivityPanelInfo() With
            {
                .ColorProductive = calculationResult.ProductiveStateColor,
                .ColorUndefined = calculationResult.UndefinedStateColor,
                .ColorUnproductive = calculationResult.UnproductiveStateColor,
                .IsNoProductiveStateConfigured = calculationResult.AllSlavesHaveOnlyUndefiniedProductiveStates,
                .IsProductivityStateNotEvaluate =
                    calculationResult.AllSlavesHaveOnlyDoNotEvaluateProductiveStates,
                .ProductiveName = calculationResult.ProductiveStateName,
                .States =
                    (From qItem In calculationResult.StateProductivityList
                     Select New TotalProductivityPanelTierInfo() With
                         {
                             .ActiveTime = qItem.StateTotalTime.TotalSeconds,
                             .ActiveTimePercentage = qItem.StateTotalPercentage,
                             .Blink = qItem.Blink,
                             .Color = qItem.StateColor,
                             .Name = Translate.TranslateString(qItem.StateName)
                         }).
                        ToList(),
                .TotalProductivePercentage = calculationResult.ProductiveStateTotalPercentage,
                .TotalProductiveTime = calculationResult.ProductiveStateTotalTime.TotalSeconds,
                .TotalUndefinedPercentage = calculationResult.UndefinedStateTotalPercentage,
                .TotalUndefinedTime = calculationResult.UndefinedStateTotalTime.TotalSeconds,
                .TotalUnproductivePercentage = calculationResult.UnproductiveStateTotalPercentage,
                .TotalUnproductiveTime = calculationResult.UnproductiveStateTotalTime.TotalSeconds,
                .UndefinedName = calculationResult.UndefinedStateName,
                .UnproductiveName = calculationResult.UnproductiveStateName
            }


        Return result
    End Function

    ''' <summary>
    ''' Empty tiers never set a flag because IsStateToDisplay rejects Nothing. With an empty list,
    ''' the result is Off plus Error when ignoreNotEvaluated is False, and no flags at all when it
    ''' is True.
    ''' </summary>
    Public Shared Function GetStateDisplayMask(infos As List(Of ProductivityPanelInfo),
                                               ignoreNotEvaluated As Boolean) _
        As StateDisplayMask
        ' Passing Nothing is rejected up front rather than failing inside the first query.
        If infos Is Nothing Then
            Throw New ArgumentNullException("infos")
        End If

        ' An uninitialised enum local starts at zero, so flags are only ever added with Or and
        ' never removed.
        Dim result As StateDisplayMask
        ' When not-evaluated states are kept, the off and error columns are always shown. When
        ' they are ignored, each of these columns appears only if at least one panel's off or
        ' error state is something other than NotToEvaluate. For example, if two panels both have
        ' NotToEvaluate as their off state, the Off flag is left clear.
        If Not ignoreNotEvaluated Then
            result = result Or StateDisplayMask.Off Or StateDisplayMask.[Error]
        Else
            If _
                (From qItem In infos
                 Where
                     Not qItem.ProductiveOffState = ProductiveState.NotToEvaluate _
                 Select qItem).Any() Then
                result = result Or StateDisplayMask.Off
            End If
            If _
                (From qItem In infos
                 Where
                     Not qItem.ProductiveErrorState = ProductiveState.NotToEvaluate _
                 Select qItem).Any() Then
                result = result Or
                         StateDisplayMask.[Error]
            End If
        End If


        ' The same test is repeated for each of the eight tier slots. A flag is set if at least
        ' one panel has that slot filled and, when ignoring is on, the slot is not NotToEvaluate.
        ' For example, if one panel has State2Blink set to NotToEvaluate and another has it as
        ' Nothing, Tier2Blink is set when ignoreNotEvaluated is False and left clear when it is
        ' True.
        If _
            (From qItem In infos
             Where
                 IsStateToDisplay(qItem.State1Blink, ignoreNotEvaluated) _
             Select qItem).Any() Then
            result = result Or StateDisplayMask.Tier1Blink
        End If

        If _
            (From qItem In infos
             Where
                 IsStateToDisplay(qItem.State1Solid, ignoreNotEvaluated) _
             Select qItem).Any() Then
            result = result Or StateDisplayMask.Tier1
        End If


        If _
            (From qItem In infos
             Where
                 IsStateToDisplay(qItem.State2Blink, ignoreNotEvaluated) _
             Select qItem).Any() Then
            result = result Or StateDisplayMask.Tier2Blink
        End If

        If _
            (From qItem In infos
             Where
                 IsStateToDisplay(qItem.State2Solid, ignoreNotEvaluated) _
             Select qItem).Any() Then
            result = result Or StateDisplayMask.Tier2
        End If

        ' TIER 3
        If _
            (From qItem In infos
             Where
                 IsStateToDisplay(qItem.State3Blink, ignoreNotEvaluated) _
             Select qItem).Any() Then
            result = result Or StateDisplayMask.Tier3Blink
        End If
        If _
            (From qItem In infos
             Where
                 IsStateToDisplay(qItem.State3Solid, ignoreNotEvaluated) _
             Select qItem).Any() Then
            result = result Or StateDisplayMask.Tier3
        End If

        ' TIER 4
        If _
            (From qItem In infos
             Where
                 IsStateToDisplay(qItem.State4Blink, ignoreNotEvaluated) _
             Select qItem).Any() Then
            result = result Or StateDisplayMask.Tier4Blink
        End If
        If _
            (From qItem In infos
             Where
                 IsStateToDisplay(qItem.State4Solid, ignoreNotEvaluated) _
             Select qItem).Any() Then
            result = result Or StateDisplayMask.Tier4
        End If

        Return result
    End Function

    ''' <summary>
    ''' A tier is hidden if it is absent. It is also hidden if the caller asked to ignore
    ''' not-evaluated states and this tier is marked NotToEvaluate. Every other tier counts as
    ''' displayable, whether productive, unproductive or undefined.
    ''' </summary>
    Private Shared Function IsStateToDisplay(tierInfo As ProductivityPanelTierInfo, ignoreNotEvaluated As Boolean) As Boolean
        If tierInfo Is Nothing Then
            Return False
        End If

        ' AndAlso short-circuits, so StateProductive is read only when ignoring is requested. That
        ' read also comes after the Nothing check has already returned.
        If ignoreNotEvaluated AndAlso tierInfo.StateProductive = ProductiveState.NotToEvaluate Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns Nothing for a missing state so that the empty tier slot stays Nothing in the panel.
    ''' The state name is translated here, and the time is converted to seconds.
    ''' </summary>
    Private Shared Function GetProductivityPanelTierInfoFromSlaveStateProductivity(slaveProd As SlaveStateProductivity) _
        As ProductivityPanelTierInfo
        ' Pos is read through Value. The callers in this class only pass items that matched a Pos
        ' of 1 to 4, so a value is present on that path.
        Return If(slaveProd Is Nothing, Nothing, New ProductivityPanelTierInfo() With
            {
                .ActiveTime = slaveProd.StateTotalTime.TotalSeconds,
                .Blink = slaveProd.IsBlink,
                .Color = slaveProd.StateColor,
                .Name = Translate.TranslateString(slaveProd.StateName),
                .Pos = slaveProd.Pos.Value,
                .StateId = slaveProd.StateId,
                .StateProductive = slaveProd.ProductiveState,
                .ActiveTimePercentage = slaveProd.StateTotalPercentage
            })
    End Function

End Class
