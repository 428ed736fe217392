Imports System.Globalization
Imports System.Xml.Linq
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.TaskAction

''' <summary>
''' Static converter between TaskSlave and its XML element; it cannot be instantiated.
''' </summary>
Public NotInheritable Class TaskSlaveBO
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Returns Nothing for a null slave or task. XElement.Add ignores Nothing, so such a slave is
    ''' left out of the Slaves element.
    ''' </summary>
    Public Shared Function ConvertTaskSlaveToXElement(slave As TaskSlave, task As Task) As XElement
        If slave Is Nothing Then
            Return Nothing
        End If
        ' The task argument is used only in this null check; none of its data goes into the
        ' element, so any non-null task yields the same XML for a given slave.
        If task Is Nothing Then
            Return Nothing
        End If

        Log.Debug(Translate._P("TaskSlaveBO->ConvertTaskToXElement: Erzeuge xml-Element für Slave %1 / %2", slave.MacId.ToString(CultureInfo.InvariantCulture), slave.SlaveName))

        ' Element names come from Translate._C. ConvertXElementToTaskSlave looks children up with
        ' the same keys, so a renamed key must change in both methods, or reading silently falls
        ' back to the defaults.
        Dim _slaveElement = New XElement(Translate._C("TaskSlave"))

        Dim _macIdElement = New XElement(Translate._C("MacId"), slave.MacId)
        Dim _runOnTier1ChangedElement = New XElement(Translate._C("RunOnTier1Changed"), slave.RunOnTier1Changed)
        Dim _runOnTier2ChangedElement = New XElement(Translate._C("RunOnTier2Changed"), slave.RunOnTier2Changed)
        Dim _runOnTier3ChangedElement = New XElement(Translate._C("RunOnTier3Changed"), slave.RunOnTier3Changed)
        Dim _runOnTier4ChangedElement = New XElement(Translate._C("RunOnTier4Changed"), slave.RunOnTier4Changed)
        ' If SlaveName is Nothing, LINQ to XML ignores the null content and writes an empty Name
        ' element. On read, that gives an empty string, not the "unbekannt" fallback, because the
        ' element itself is present.
        Dim _nameElement = New XElement(Translate._C("Name"), slave.SlaveName)
        Dim _tier1DurationElement = New XElement(Translate._C("Tier1Duration"), slave.Tier1Duration)
        Dim _tier2DurationElement = New XElement(Translate._C("Tier2Duration"), slave.Tier2Duration)
        Dim _tier3DurationElement = New XElement(Translate._C("Tier3Duration"), slave.Tier3Duration)
        Dim _tier4DurationElement = New XElement(Translate._C("Tier4Duration"), slave.Tier4Duration)
        ' LINQ to XML writes decimals and booleans in invariant XML format, which matches the
        ' InvariantCulture parsing on read.
        Dim _counterValueElement = New XElement(Translate._C("CounterValue"), slave.CounterValue)
        Dim _orderProgressionElement = New XElement(Translate._C("OrderProgression"), slave.OrderProgression)
        Dim _notifyAppOnCounterValueChangedElement = New XElement(Translate._C("NotifyAppOnCounterValueChanged"), slave.NotifyAppOnCounterValueChanged)

        ' The order of the children differs from the order they are declared above. The reader
        ' finds each child by name, so reordering these Add calls does not affect a round trip.
        _slaveElement.Add(_macIdElement)
        _slaveElement.Add(_nameElement)
        _slaveElement.Add(_runOnTier1ChangedElement)
        _slaveElement.Add(_runOnTier2ChangedElement)
        _slaveElement.Add(_runOnTier3ChangedElement)
        _slaveElement.Add(_runOnTier4ChangedElement)

        _slaveElement.Add(_tier1DurationElement)
        _slaveElement.Add(_tier2DurationElement)
        _slaveElement.Add(_tier3DurationElement)
        _slaveElement.Add(_tier4DurationElement)

        _slaveElement.Add(_counterValueElement)
        _slaveElement.Add(_orderProgressionElement)
        _slaveElement.Add(_notifyAppOnCounterValueChangedElement)

        ' The element's ToString() output is built before Log.Debug is called, so it is produced
        ' on every conversion whether or not debug output is written.
        Log.Debug(Translate._P("TaskSlaveBO->ConvertTaskToXElement: Erzeuge xml-Element für Slave %1 / %2 => Ergebnis: ", slave.MacId.ToString(CultureInfo.InvariantCulture), _slaveElement.ToString()))
        Return _slaveElement
    End Function

    ''' <summary>
    ''' Every child is optional and a missing one yields a default: "unbekannt" for MacId and Name,
    ''' False for flags, 0 for numbers. A present but malformed value throws instead.
    ''' </summary>
    Public Shared Function ConvertXElementToTaskSlave(element As XContainer) As TaskSlave
        ' A null container gives Nothing rather than a default slave, so callers must handle
        ' Nothing.
        If element Is Nothing Then
            Return Nothing
        End If
        Dim _result As New TaskSlave()

        ' Element returns the first child with the given name. Any later duplicate of the same
        ' child is ignored.
        Dim _macIdElement = element.Element(Translate._C("MacId"))
        Dim _runOnTier1ChangedElement = element.Element(Translate._C("RunOnTier1Changed"))
        Dim _runOnTier2ChangedElement = element.Element(Translate._C("RunOnTier2Changed"))
        Dim _runOnTier3ChangedElement = element.Element(Translate._C("RunOnTier3Changed"))
        Dim _runOnTier4ChangedElement = element.Element(Translate._C("RunOnTier4Changed"))
        Dim _nameElement = element.Element(Translate._C("Name"))
        Dim _tier1DurationElement = element.Element(Translate._C("Tier1Duration"))
        Dim _tier2DurationElement = element.Element(Translate._C("Tier2Duration"))
        Dim _tier3DurationElement = element.Element(Translate._C("Tier3Duration"))
        Dim _tier4DurationElement = element.Element(Translate._C("Tier4Duration"))
        Dim _counterValueElement = element.Element(Translate._C("CounterValue"))
        Dim _orderProgressionElement = element.Element(Translate._C("OrderProgression"))
        Dim _notifyAppOnCounterValueChangedElement = element.Element(Translate._C("NotifyAppOnCounterValueChanged"))

        If _macIdElement Is Nothing Then
            ' All slaves without a MacId get the same fallback. TaskBO's duplicate removal then
            ' keeps only the last of them.
            _result.MacId = Translate._T("unbekannt")
        Else
            ' Value joins all text inside the element. An empty MacId element gives an empty
            ' string, which is kept as is; only a missing element gets the fallback.
            _result.MacId = _macIdElement.Value
        End If

        If _nameElement Is Nothing Then
            _result.SlaveName = Translate._T("unbekannt")
        Else
            _result.SlaveName = _nameElement.Value
        End If

        If _runOnTier1ChangedElement Is Nothing Then
            _result.RunOnTier1Changed = False
        Else
            ' CBool on a string accepts "true"/"false" in any case, which covers the lowercase
            ' text LINQ to XML writes. It also accepts numeric text: "0" gives False and "1" gives
            ' True. Any other text throws InvalidCastException.
            _result.RunOnTier1Changed = CBool(_runOnTier1ChangedElement.Value)
        End If

        If _runOnTier2ChangedElement Is Nothing Then
            _result.RunOnTier2Changed = False
        Else
            _result.RunOnTier2Changed = CBool(_runOnTier2ChangedElement.Value)
        End If

        If _runOnTier3ChangedElement Is Nothing Then
            _result.RunOnTier3Changed = False
        Else
            _result.RunOnTier3Changed = CBool(_runOnTier3ChangedElement.Value)
        End If

        If _runOnTier4ChangedElement Is Nothing Then
            _result.RunOnTier4Changed = False
        Else
            _result.RunOnTier4Changed = CBool(_runOnTier4ChangedElement.Value)
        End If

        If _tier1DurationElement Is Nothing Then
            ' A missing duration reads as 0, which cannot be told apart from a stored 0.
            _result.Tier1Duration = 0
        Else
            ' The explicit XElement-to-Integer conversion parses with XmlConvert, independent of
            ' the machine culture. Text such as "1.5" throws FormatException.
            _result.Tier1Duration = CInt(_tier1DurationElement)
        End If

        If _tier2DurationElement Is Nothing Then
            _result.Tier2Duration = 0
        Else
            ' This parses the same way as Tier1Duration: XmlConvert rules, and an exception on
            ' non-integer text.
            _result.Tier2Duration = CInt(_tier2DurationElement)
        End If

        If _tier3DurationElement Is Nothing Then
            _result.Tier3Duration = 0
        Else
            _result.Tier3Duration = CInt(_tier3DurationElement)
        End If

        If _tier4DurationElement Is Nothing Then
            _result.Tier4Duration = 0
        Else
            _result.Tier4Duration = CInt(_tier4DurationElement)
        End If

        If _notifyAppOnCounterValueChangedElement Is Nothing Then
            _result.NotifyAppOnCounterValueChanged = False
        Else
            ' This follows the same CBool rules as the RunOnTier flags, so "1" also reads as True
            ' here.
            _result.NotifyAppOnCounterValueChanged = CBool(_notifyAppOnCounterValueChangedElement.Value)
        End If

        If _counterValueElement Is Nothing Then
            _result.CounterValue = 0
        Else
            ' With InvariantCulture, "12.5" reads as 12.5 on any machine, regardless of the local
            ' decimal separator.
            _result.CounterValue = Convert.ToDecimal(_counterValueElement.Value, CultureInfo.InvariantCulture)
        End If

        If _orderProgressionElement Is Nothing Then
            _result.OrderProgression = 0
        Else
            ' OrderProgression is parsed the same way as CounterValue, so the same separator
            ' handling and empty-text exception apply.
            _result.OrderProgression = Convert.ToDecimal(_orderProgressionElement.Value, CultureInfo.InvariantCulture)
        End If

        ' Every property set above is filled in on every path, either from XML or from its
        ' fallback, so the returned TaskSlave never keeps a value left over from its constructor.
        Return _result
    End Function
End Class
