Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports GARNELIA.WIN.DTO

Namespace DTOToolBox

    ''' <summary>The choice of the states of a tier that notify.</summary>
    Public NotInheritable Class SlaveNotifyConfig

        Public Shared Function IsAnySet(tier As ConfigNotifySlaveStateTier) As Boolean
            Return tier IsNot Nothing AndAlso tier.NotifyValue <> 0
        End Function

        ''' <summary>Fills the combo with the states of the slave's tier (solid, blinking if it blinks, off, connection error), those of the configuration checked.</summary>
        Public Shared Sub InitStateSelectionCombo(combo As CheckedComboBoxEdit, slave As SlaveInfo, tierNo As Short, tier As ConfigNotifySlaveStateTier, offText As String, connectionErrorText As String)
            Dim solid = TryCast(GetType(SlaveInfo).GetProperty("Tier" & tierNo & "Solid").GetValue(slave), SlaveStateRef)
            Dim blink = TryCast(GetType(SlaveInfo).GetProperty("Tier" & tierNo & "Blink").GetValue(slave), SlaveStateRef)
            Dim value As NotifySlaveState = If(tier Is Nothing, 0, tier.NotifyValue)
            combo.Properties.Items.Clear()
            For Each item In {New With {.State = NotifySlaveState.On, .Text = If(solid?.Name, "")},
                              New With {.State = NotifySlaveState.Blink, .Text = If(blink Is Nothing, Nothing, blink.Name)},
                              New With {.State = NotifySlaveState.Off, .Text = offText},
                              New With {.State = NotifySlaveState.ConnectionError, .Text = connectionErrorText}}
                If item.Text Is Nothing Then Continue For
                combo.Properties.Items.Add(New CheckedListBoxItem(item.State, item.Text, If(value.HasFlag(item.State), CheckState.Checked, CheckState.Unchecked)))
            Next
        End Sub

        ''' <summary>Keeps the states checked in the combo in the configuration.</summary>
        Public Shared Sub SetNotifySlaveState(combo As CheckedComboBoxEdit, tier As ConfigNotifySlaveStateTier)
            tier.NotifyValue = 0
            For Each item As CheckedListBoxItem In combo.Properties.Items
                If item.CheckState = CheckState.Checked Then tier.NotifyValue = tier.NotifyValue Or CType(item.Value, NotifySlaveState)
            Next
        End Sub

    End Class

End Namespace
