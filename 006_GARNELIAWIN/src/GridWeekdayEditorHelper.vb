' Fills a DevExpress lookup repository item with the seven weekdays, each pairing a label from
' Translate._T with a fixed integer that the editor stores as the cell value. Only the shared
' SetDatasource is meant to be called, and it replaces the editor's list on each call.
Imports System.Collections.Generic
Imports DevExpress.XtraEditors.Repository
Imports Softwork
Public NotInheritable Class GridWeekdayEditorHelper
    Private Sub New()
        'private constructor
    End Sub

    ''' <summary>
    ''' Numbering runs Monday = 1 through Sunday = 7, unlike System.DayOfWeek (Sunday = 0, Saturday
    ''' = 6), so a stored value such as 7 must be mapped before comparing it with a DayOfWeek.
    ''' </summary>
    Public Shared Sub SetDatasource(editor As RepositoryItemLookUpEdit)
        Dim list = New List(Of GridWeekdayEditorValue)()
        list.Add(New GridWeekdayEditorValue() With
                {
                    .DisplayText = Translate._T("Montag"),
                    .InternalValue = 1
                })
        list.Add(New GridWeekdayEditorValue() With
                {
                    .DisplayText = Translate._T("Dienstag"),
                    .InternalValue = 2
                })
        list.Add(New GridWeekdayEditorValue() With
                {
                    .DisplayText = Translate._T("Mittwoch"),
                    .InternalValue = 3
                })
        list.Add(New GridWeekdayEditorValue() With
                {
                    .DisplayText = Translate._T("Donnerstag"),
                    .InternalValue = 4
                })
        list.Add(New GridWeekdayEditorValue() With
                {
                    .DisplayText = Translate._T("Freitag"),
                    .InternalValue = 5
                })
        list.Add(New GridWeekdayEditorValue() With
                {
                    .DisplayText = Translate._T("Samstag"),
                    .InternalValue = 6
                })
        list.Add(New GridWeekdayEditorValue() With
                {
                    .DisplayText = Translate._T("Sonntag"),
                    .InternalValue = 7
                })

        ' These strings must match the GridWeekdayEditorValue property names exactly because the
        ' editor binds by name, so renaming either property without updating these lines breaks
        ' the binding.
        editor.DisplayMember = "DisplayText"
        editor.ValueMember = "InternalValue"
        ' A new list is assigned on every call, so calling this again replaces any earlier data
        ' source rather than adding to it.
        editor.DataSource = list
    End Sub
End Class
