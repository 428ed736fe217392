Namespace RuleProviders
''' <summary>
''' Describes the OR operator to the rule provider base by overriding its type, its selection and
''' summary texts, its display position and its operator label.
''' </summary>
Public Class OrRuleProvider
    Inherits RuleProviderBase
#Region "Public Class"
    Public Overrides ReadOnly Property OperatorType() As RuleOperatorTypeEnum
        Get
            ' Must stay unique across providers, since GetRuleProvider selects by this value with
            ' SingleOrDefault.
            Return RuleOperatorTypeEnum.Or
        End Get
    End Property

    Public Overrides Function GetSelectionText() As String
        Return Translate._T("Mind. eine Stufe muss sich im gewählten Zustand befinden")
    End Function

    Public Overrides Function GetSummaryText(ByVal numberInputSignals As Integer) As String
        ' The count is turned into text with CStr and passed along with the %1 placeholder, so 3
        ' input signals pass the argument "3".
        Return Translate._T("OR-Logikfunktion mit %1 Eingangssignalen", CStr(numberInputSignals))
    End Function

    Public Overrides ReadOnly Property DisplayOrder() As Integer
        Get
            ' Between AND (1) and NOR (3).
            Return 2
        End Get
    End Property

    Public Overrides ReadOnly Property OperatorString() As String
        Get
            ' Goes through Translate._C, while the two text methods above use Translate._T.
            Return Translate._C("OR")
        End Get
    End Property
#End Region

End Class
End Namespace
