' Builds chart point lists from a ProductivityPanelInfo or a TotalProductivityPanelInfo. Each
' point carries a translated series name, a 1-based argument, a time, a percentage, a color and a
' blink flag. In productivity-only mode there are always four points: productive, unproductive,
' undefined and a filler. Otherwise the list holds one point per tier selected by a
' StateDisplayMask plus off and error points. For totals it holds the states sorted by active
' time, capped at an entry limit, with a remainder point.
Imports System.Drawing
Imports GARNELIA.WIN.DB.DTO

''' <summary>
''' The service to get the SeriesData
''' </summary>
Public Class ProductivenessChartDataService
    Implements IProductivenessChartDataService

    ''' <summary>
    ''' returns the series for the chart
    ''' </summary>
    ''' <param name="info">The productivitypanelinfo containing the information about the real productivity</param>
    ''' <param name="options">The options containing parameters how to display the chart</param>
    Public Function GetSeries(info As ProductivityPanelInfo, options As ChartDataServiceOptions, displayMask As StateDisplayMask) As IEnumerable(Of ProductivenessSeries) Implements IProductivenessChartDataService.GetSeries
        If info Is Nothing Then
            Throw New ArgumentNullException(NameOf(info))
        End If

        If options Is Nothing Then
            Throw New ArgumentNullException(NameOf(options))
        End If

        Dim seriesList = New List(Of ProductivenessSeries)

        ' The productivity-only branch ignores both displayMask and IgnoreNotEvaluated.
        If options.OnlyProductivity Then
            seriesList.AddRange(GetOnlyProductiveSeries(info))
        Else
            seriesList.AddRange(GetAllStatesSeries(info, displayMask, options.IgnoreNotEvaluated))
        End If

        ' A List is returned, which matters because the configuration service's draw handler casts
        ' the chart's data source to List(Of ProductivenessSeries).
        Return seriesList
    End Function

    Public Function GetTotalSeries(info As TotalProductivityPanelInfo, options As ChartDataServiceOptions) As IEnumerable(Of ProductivenessSeries) Implements IProductivenessChartDataService.GetTotalSeries
        If info Is Nothing Then
            Throw New ArgumentNullException(NameOf(info))
        End If

        If options Is Nothing Then
            Throw New ArgumentNullException(NameOf(options))
        End If

        Dim seriesList = New List(Of ProductivenessSeries)

        If options.OnlyProductivity Then
            seriesList.AddRange(GetOnlyTotalProductiveSeries(info))
        Else
            ' A null MaxEntries becomes Integer.MaxValue, so the cap is never exceeded and no
            ' remainder point is added.
            Dim maxEntries = If(options.MaxEntries Is Nothing, Integer.MaxValue, options.MaxEntries)
            seriesList.AddRange(GetTotalStatesSeries(info, maxEntries))
        End If

        Return seriesList
    End Function

    Private Function GetTotalStatesSeries(info As TotalProductivityPanelInfo, maxEntries As Integer) As IEnumerable(Of ProductivenessSeries)
        Dim seriesList = New List(Of ProductivenessSeries)
        Dim sortedList As List(Of TotalProductivityPanelTierInfo)
        Dim totalActiveTime As Double = 0
        Dim takenSum As Double
        Dim restSum As Double
        Dim hasRest = False
        Dim argumentCounter = 1

        If info Is Nothing Then
            Throw New ArgumentNullException(NameOf(info))
        End If
        ' This sums over all states, including those cut off below; an empty state list sums to 0.
        totalActiveTime = info.States.Select(Function(qItem) qItem.ActiveTime).DefaultIfEmpty().Sum()
        ' Past the cap, only maxEntries - 1 states are kept, so the remainder point brings the
        ' total to exactly maxEntries. For example, 7 states with maxEntries 5 keep the 4 largest
        ' and add a remainder at argument 5. Ties in active time are ordered by name.
        If Not (info.States.Count > maxEntries) Then
            sortedList = info.States.OrderByDescending(Function(qItem) qItem.ActiveTime).ThenBy(Function(qItem) qItem.Name).ToList()
        Else
            sortedList = info.States.OrderByDescending(Function(qItem) qItem.ActiveTime).ThenBy(Function(qItem) qItem.Name).Take(maxEntries - 1).ToList()
            hasRest = True
        End If

        For Each item As TotalProductivityPanelTierInfo In sortedList
            ' PostIncrement hands out 1, 2, 3 and so on, leaving argumentCounter one past the last
            ' argument used; the remainder point takes that value.
            seriesList.Add(GetTotalSeriesObject(Translate._C("TotalStatesSeries"), PostIncrement(argumentCounter), item, item.Blink))
        Next

        If (hasRest) Then
            ' restSum holds the active time of the kept states, so totalActiveTime - restSum below
            ' is the time of the states left out.
            restSum = sortedList.Select(Function(qItem) qItem.ActiveTime).DefaultIfEmpty().Sum()
            ' For example, kept percentages of 30, 25, 15 and 10 sum to 80, giving the remainder
            ' 20; a sum of 100 or more clamps it to 0.
            takenSum = sortedList.Select(Function(qItem) qItem.ActiveTimePercentage).DefaultIfEmpty().Sum()

            ' The Double difference narrows to the Integer activeTime parameter and is rounded.
            ' The remainder point is white and never blinks.
            seriesList.Add(GetSeriesObject(Translate._C("TotalStatesSeries"), argumentCounter, totalActiveTime - restSum, If(takenSum < 100, 100 - takenSum, 0), Color.White, False, False))
        End If
        Return seriesList
    End Function

    Private Function GetOnlyTotalProductiveSeries(info As TotalProductivityPanelInfo) As IEnumerable(Of ProductivenessSeries)
        Dim seriesList = New List(Of ProductivenessSeries)

        seriesList.Add(GetSeriesObject(Translate._C("OnlyTotalProductiveSeries"), 1, info.TotalProductiveTime, info.TotalProductivePercentage, info.ColorProductive, False, True))
        seriesList.Add(GetSeriesObject(Translate._C("OnlyTotalProductiveSeries"), 2, info.TotalUnproductiveTime, info.TotalUnproductivePercentage, info.ColorUnproductive, False, True))
        seriesList.Add(GetSeriesObject(Translate._C("OnlyTotalProductiveSeries"), 3, info.TotalUndefinedTime, info.TotalUndefinedPercentage, info.ColorUndefined, False, True))

        ' When all three percentages are zero, the filler gets time 1 and 100 percent in black, so
        ' the chart has something non-zero to draw. Otherwise the filler carries zeros, which
        ' keeps the list at four points.
        If (info.TotalProductivePercentage + info.TotalUndefinedPercentage + info.TotalUnproductivePercentage) = 0 Then
            seriesList.Add(GetSeriesObject(Translate._C("OnlyTotalProductiveSeries"), 4, 1, 100, Color.Black, False, True))
        Else
            seriesList.Add(GetSeriesObject(Translate._C("OnlyTotalProductiveSeries"), 4, 0, 0, Color.Black, False, True))
        End If
        Return seriesList
    End Function

    Private Function GetAllStatesSeries(info As ProductivityPanelInfo, displayMask As StateDisplayMask, ignoreNotEvaluated As Boolean) As IEnumerable(Of ProductivenessSeries)
        Dim seriesList = New List(Of ProductivenessSeries)
        Dim tierInfos = New List(Of ProductivityPanelTierInfo)
        Dim i = 0

        tierInfos = GetTierInfos(info, displayMask)

        ' i advances before the skip test, so arguments follow each tier's position in the masked
        ' list and skipped tiers leave gaps. For example, Tier1, Tier2 and Off selected, with
        ' Tier2 not to be evaluated and ignoreNotEvaluated set, gives arguments 1 and 3.
        For Each tierInfo In tierInfos
            i += 1
            ' Nothing entries from GetTierInfos are skipped here.
            If tierInfo Is Nothing OrElse (tierInfo.StateProductive = ProductiveState.NotToEvaluate AndAlso ignoreNotEvaluated) Then Continue For
            seriesList.Add(GetSeriesObject(Translate._C("AllStatesSeries"), i, tierInfo, tierInfo.Blink, False))
        Next

        ' Off and error points follow all tiers, numbered on from the last tier position.
        If displayMask.HasFlag(StateDisplayMask.Off) Then
            If Not ((info.ProductiveOffState = ProductiveState.NotToEvaluate) AndAlso ignoreNotEvaluated) Then
                i += 1
                seriesList.Add(GetSeriesObject(Translate._C("AllStatesSeries"), i, info.OffTime, info.OffPercentage, info.ColorOff, False, False))
            End If
        End If

        If displayMask.HasFlag(StateDisplayMask.Error) Then
            If Not ((info.ProductiveErrorState = ProductiveState.NotToEvaluate) AndAlso ignoreNotEvaluated) Then
                i += 1
                ' The error time is the part of the total time that was not connected.
                seriesList.Add(GetSeriesObject(Translate._C("AllStatesSeries"), i, info.TotalTime - info.TotalConnectedTime, info.TotalConnectionErrorPercentage, info.ColorError, False, False))
            End If
        End If
        Return seriesList
    End Function

    Private Function GetTotalSeriesObject(name As String, argument As Integer, info As TotalProductivityPanelTierInfo, blink As Boolean) As ProductivenessSeries
        Return GetSeriesObject(name, argument, info.ActiveTime, info.ActiveTimePercentage, info.Color, blink, False)
    End Function

    ''' <summary>
    ''' The order is fixed, tier by tier with solid before blink, whatever the flag combination; a
    ''' selected tier whose info property is Nothing is added as Nothing.
    ''' </summary>
    Private Function GetTierInfos(info As ProductivityPanelInfo, displayMask As StateDisplayMask) As List(Of ProductivityPanelTierInfo)
        Dim list = New List(Of ProductivityPanelTierInfo)

        If displayMask.HasFlag(StateDisplayMask.Tier1) Then list.Add(info.State1Solid)
        If displayMask.HasFlag(StateDisplayMask.Tier1Blink) Then list.Add(info.State1Blink)
        If displayMask.HasFlag(StateDisplayMask.Tier2) Then list.Add(info.State2Solid)
        If displayMask.HasFlag(StateDisplayMask.Tier2Blink) Then list.Add(info.State2Blink)
        If displayMask.HasFlag(StateDisplayMask.Tier3) Then list.Add(info.State3Solid)
        If displayMask.HasFlag(StateDisplayMask.Tier3Blink) Then list.Add(info.State3Blink)
        If displayMask.HasFlag(StateDisplayMask.Tier4) Then list.Add(info.State4Solid)
        If displayMask.HasFlag(StateDisplayMask.Tier4Blink) Then list.Add(info.State4Blink)

        Return list

    End Function

    Private Function GetOnlyProductiveSeries(info As ProductivityPanelInfo) As List(Of ProductivenessSeries)
        Dim seriesList = New List(Of ProductivenessSeries)

        seriesList.Add(GetSeriesObject(Translate._C("OnlyProductiveSeries"), 1, info.TotalProductiveTime, info.TotalProductivePercentage, info.ColorProductive, False, True))
        seriesList.Add(GetSeriesObject(Translate._C("OnlyProductiveSeries"), 2, info.TotalUnproductiveTime, info.TotalUnproductivePercentage, info.ColorUnproductive, False, True))
        seriesList.Add(GetSeriesObject(Translate._C("OnlyProductiveSeries"), 3, info.TotalUndefinedTime, info.TotalUndefinedPercentage, info.ColorUndefined, False, True))

        ' Same filler rule as the totals variant.
        If (info.TotalProductivePercentage + info.TotalUndefinedPercentage + info.TotalUnproductivePercentage) = 0 Then
            seriesList.Add(GetSeriesObject(Translate._C("OnlyProductiveSeries"), 4, 1, 100, Color.Black, False, True))
        Else
            seriesList.Add(GetSeriesObject(Translate._C("OnlyProductiveSeries"), 4, 0, 0, Color.Black, False, True))
        End If

        Return seriesList

    End Function

    ''' <summary>
    ''' Every point in both public methods is created through this overload.
    ''' </summary>
    Private Function GetSeriesObject(name As String, argument As Integer, activeTime As Integer, percentage As Double, color As Color, blink As Boolean, onlyProductivity As Boolean) As ProductivenessSeries
        Return ProductivenessSeries.Create(name, argument, activeTime, percentage, color, blink, onlyProductivity)
    End Function

    Private Function GetSeriesObject(name As String, argument As Integer, info As ProductivityPanelTierInfo, blink As Boolean, onlyProductivity As Boolean) As ProductivenessSeries
        Return GetSeriesObject(name, argument, info.ActiveTime, info.ActiveTimePercentage, info.Color, blink, onlyProductivity)
    End Function

    ''' <summary>
    ''' Returns the value from before the increment, boxed as Object; the caller's Integer parameter
    ''' converts it back.
    ''' </summary>
    Private Function PostIncrement(ByRef number As Integer) As Object
        Dim value As Integer = number
        number += 1
        Return value
    End Function

End Class
