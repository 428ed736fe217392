' Describes one combo box item, which is either a shift with its name or one of the shared fixed
' entries. The fixed entries carry no shift and differ only by text. ToString supplies the shown
' text, and equality is derived from ShiftId and DisplayText, so a new entry can match an existing
' one by content.
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports GARNELIA.WIN.DTO

Public Class ShiftSelectionComboBoxEntry
    Public Shared ReadOnly Property DisabledEntry As New ShiftSelectionComboBoxEntry(Nothing, Translate._T("<keine Auswahl>"))
    Public Shared ReadOnly Property SeparatorEntry As New ShiftSelectionComboBoxEntry(Nothing, Translate._C("---"))
    Public Shared ReadOnly Property ApplyNoneEntry As New ShiftSelectionComboBoxEntry(Nothing, Translate._T("keine Pausenzeiten berücksichtigen"))
    Public Shared ReadOnly Property ApplyAllEntry As New ShiftSelectionComboBoxEntry(Nothing, Translate._T("nur produktive Zeiten"))
    Public Shared ReadOnly Property NoneExistingEntry As New ShiftSelectionComboBoxEntry(Nothing, Translate._T("<keine vorhanden>"))


    'not to be instanticiated: 
    Private Sub New()

    End Sub

    Public Sub New(shift As SlaveConfigShiftInfo, displayText As String)
        Me._ShiftInfo = shift
        Me._DisplayText = displayText
    End Sub

    Public ReadOnly Property ShiftInfo As SlaveConfigShiftInfo

    Public ReadOnly Property DisplayText As String

    Public Overrides Function ToString() As String
        Return DisplayText
    End Function

    ''' <summary>
    ''' An unknown configuration value falls back to ApplyAllEntry, the same as the ApplyAll option.
    ''' </summary>
    Public Shared Function GetDefault() As ShiftSelectionComboBoxEntry
        Select Case ConfigurationOld.DefaultShiftComboboxEntry
            Case DefaultShiftComboboxEntryOldOptions.ApplyNone
                Return ApplyNoneEntry
            Case DefaultShiftComboboxEntryOldOptions.ApplyAll
                Return ApplyAllEntry
            Case Else
                Return ApplyAllEntry
        End Select
    End Function

    Public Overrides Function Equals(obj As Object) As Boolean
        If obj Is Nothing OrElse TypeOf obj IsNot ShiftSelectionComboBoxEntry Then Return False
        ' Entries are equal when their hash codes match, so equality follows GetHashCode below
        ' rather than reference identity.
        Return CType(obj, ShiftSelectionComboBoxEntry).GetHashCode = Me.GetHashCode
    End Function

    Public Overrides Function GetHashCode() As Integer
        Dim result = 0
        ' A missing shift counts as 0. For example, ShiftId 3 with text hash h gives 3 Xor h,
        ' while each fixed entry gives just its text hash.
        result += If(ShiftInfo?.ShiftId, 0)
        Return result Xor DisplayText.GetHashCode()
    End Function
End Class
