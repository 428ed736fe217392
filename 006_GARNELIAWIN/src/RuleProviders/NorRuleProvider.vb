' Describes the NOR rule operator, which requires that none of the chosen tiers be in its chosen
' state. GetSummaryText passes the input signal count as text for the %1 placeholder of the
' translated template. The display order is 3, and the operator string is the translated NOR
' token.
Namespace RuleProviders
Public Class NorRuleProvider
    Inherits RuleProviderBase
#Region "Public Properties"
    Public Overrides ReadOnly Property OperatorType() As RuleOperatorTypeEnum
        Get
            Return RuleOperatorTypeEnum.Nor
        End Get
    End Property

    Public Overrides Function GetSelectionText() As String
        Return Translate._T("Keine Stufe darf sich im gewählten Zustand befinden")
    End Function

    Public Overrides Function GetSummaryText(ByVal numberInputSignals As Integer) As String
        Return Translate._T("NOR-Logikfunktion mit %1 Eingangssignalen", CStr(numberInputSignals))
    End Function

    Public Overrides ReadOnly Property DisplayOrder() As Integer
        Get
            Return 3
        End Get
    End Property

    Public Overrides ReadOnly Property OperatorString() As String
        Get
            Return Translate._C("NOR")
        End Get
    End Property
#End Region

End Class
End Namespace
