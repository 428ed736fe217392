' Builds the item list for a shift selection combo box from the shifts of several slaves. Both
' public entry points share one routine, which queries the service once per slave id and merges
' the results.
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.Client

Public NotInheritable Class ShiftSelectionComboToolbox
    Public Shared Function GetShiftFilterItemsForRuntimeModule(service As WinServiceClient, slaveIds As IEnumerable(Of Integer)) As ICollection
        Return InternalGetShiftFilterItems(service, slaveIds)
    End Function

    Public Shared Function GetShiftFilterItemsForProductivenessModule(service As WinServiceClient, slaveIds As IEnumerable(Of Integer)) As ICollection
        Return InternalGetShiftFilterItems(service, slaveIds)
    End Function

    Private Shared Function InternalGetShiftFilterItems(service As WinServiceClient, slaveIds As IEnumerable(Of Integer)) As ICollection
        ' A set lists a shift reported by several slaves only once, as far as SlaveConfigShiftInfo
        ' equality decides, and shifts that have a ValidTo are dropped.
        Dim allShifts As New HashSet(Of SlaveConfigShiftInfo)
        For Each id In slaveIds
            allShifts.UnionWith(service.GetSlaveConfigShiftInfo(id).Where(Function(x) Not x.ValidTo.HasValue))
        Next

        Dim items As New List(Of ShiftSelectionComboBoxEntry)
        ' Passing no ids, or ids whose shifts all have a ValidTo, yields only NoneExistingEntry.
        If Not allShifts.Any() Then
            items.Add(ShiftSelectionComboBoxEntry.NoneExistingEntry)
            Return items
        End If

        items.Add(ShiftSelectionComboBoxEntry.ApplyNoneEntry)
        items.Add(ShiftSelectionComboBoxEntry.ApplyAllEntry)
        items.Add(ShiftSelectionComboBoxEntry.SeparatorEntry)
        ' Sorting fixes the display order, since set enumeration order is unspecified.
        For Each shift In allShifts.OrderBy(Function(x) x.DisplayOrder)
            items.Add(New ShiftSelectionComboBoxEntry(shift, shift.ShiftName))
        Next
        Return items
    End Function
End Class
