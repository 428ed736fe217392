Imports GARNELIA.WIN.DTO

Partial Public Class Util

    ''' <summary>The value with the number of decimals given, in the current culture.</summary>
    Public Shared Function FormatDecimals(value As Decimal, decimals As Integer) As String
        Return value.ToString("F" & decimals)
    End Function

    ''' <summary>The name shown for a tier state; off and connection error take the client settings' names.</summary>
    Public Shared Function GetStateDisplayName(state As SlaveTierState, setting As ClientSetting) As String
        Select Case state
            Case SlaveTierState.On
                Return "An"
            Case SlaveTierState.Blink
                Return "Blinkend"
            Case SlaveTierState.No24V
                Return setting.SlaveStateConnectionErrorText
            Case Else
                Return setting.SlaveStateOffText
        End Select
    End Function

End Class

''' <summary>Tier colours with a meaning of their own ([colorList]): such a tier shows no machine state.</summary>
Public Class SpecialColors
    Public Shared ReadOnly OrderSignal As Color = Color.FromArgb(&H3D, &H0, &H8E)
    Public Shared ReadOnly Counter As Color = Color.FromArgb(&H80, &H80, &H80)
    Public Shared ReadOnly Sound As Color = Color.FromArgb(&HFF, &H0, &HFF)
    ''' <summary>The colours of the productivity ratings in the productivity charts.</summary>
    Public Shared ReadOnly Productive As Color = Color.FromArgb(&H0, &HB0, &H50)
    Public Shared ReadOnly Unproductive As Color = Color.FromArgb(&HC0, &H0, &H0)
    Public Shared ReadOnly Undefined As Color = Color.FromArgb(&HBF, &HBF, &HBF)
End Class
