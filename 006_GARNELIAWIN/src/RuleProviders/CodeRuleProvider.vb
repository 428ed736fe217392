' Describes the expert-mode operator, where the user enters an own logic function. Its summary
' text ignores the input signal count passed in. Its display order of 100 is the highest among the
' providers here, above And with 1 and Nor with 3.
Namespace RuleProviders
Public Class CodeRuleProvider
    Inherits RuleProviderBase
#Region "Public Class"
    Public Overrides ReadOnly Property OperatorType() As RuleOperatorTypeEnum
        Get
            Return RuleOperatorTypeEnum.Code
        End Get
    End Property

    Public Overrides Function GetSelectionText() As String
        Return Translate._T("Eigene Logikfunktion eingeben (Expertenmodus)")
    End Function

    Public Overrides Function GetSummaryText(ByVal numberInputSignals As Integer) As String
        Return Translate._T("Eigene Logikfunktion (Expertenmodus)")
    End Function

    Public Overrides ReadOnly Property DisplayOrder() As Integer
        Get
            Return 100
        End Get
    End Property

    Public Overrides ReadOnly Property OperatorString() As String
        Get
            Return ""
        End Get
    End Property
#End Region

End Class
End Namespace
