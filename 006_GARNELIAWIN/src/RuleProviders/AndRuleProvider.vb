' Describes the AND rule operator, which requires every chosen tier to be in its chosen state.
' GetSummaryText passes the input signal count as text for the %1 placeholder of its translated
' template. The display order is 1, and the operator string is the translated AND token.
Namespace RuleProviders
Public Class AndRuleProvider
    Inherits RuleProviderBase
#Region "Public Class"
    Public Overrides ReadOnly Property OperatorType() As RuleOperatorTypeEnum
        Get
            Return RuleOperatorTypeEnum.And
        End Get
    End Property

    Public Overrides Function GetSelectionText() As String
        Return Translate._T("Jede Stufe muss sich im gewählten Zustand befinden")
    End Function

    Public Overrides Function GetSummaryText(ByVal numberInputSignals As Integer) As String
        Return Translate._T("AND-Logikfunktion mit %1 Eingangssignalen", CStr(numberInputSignals))
    End Function

    Public Overrides ReadOnly Property DisplayOrder() As Integer
        Get
            Return 1
        End Get
    End Property

    Public Overrides ReadOnly Property OperatorString() As String
        Get
            Return Translate._C("AND")
        End Get
    End Property
#End Region

End Class
End Namespace
