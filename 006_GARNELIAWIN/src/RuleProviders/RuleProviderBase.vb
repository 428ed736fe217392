' Base class for the rule operator descriptions and for finding them. GetRuleProviders asks the
' Reflection helpers for the types in the executing assembly that derive from this class, plus an
' instance of each. GetRuleProvider filters that list by operator type.
Imports System.Reflection

Namespace RuleProviders
Public MustInherit Class RuleProviderBase
#Region "Public Methods"
    Public Shared Function GetRuleProviders() As List(Of RuleProviderBase)
        Dim ruleProvidersTypes As List(Of Type) = Reflection.GetTypesWithBaseClass(System.Reflection.Assembly.GetExecutingAssembly(), GetType(RuleProviderBase))
        Dim ruleProviders As List(Of RuleProviderBase) = Reflection.CreateInstance(Of RuleProviderBase)(ruleProvidersTypes)

        Return ruleProviders
    End Function

    Public Shared Function GetRuleProvider(ByVal operatorType As RuleOperatorTypeEnum) As RuleProviderBase
        Dim ruleProviders As List(Of RuleProviderBase) = GetRuleProviders()
        ' SingleOrDefault returns Nothing when no provider has this type and throws
        ' InvalidOperationException when two share it; each call rebuilds every instance.
        Return (From qItem In ruleProviders Where qItem.OperatorType = operatorType).SingleOrDefault()
    End Function

    Public MustOverride Function GetSelectionText() As String
    Public MustOverride Function GetSummaryText(ByVal numberInputSignals As Integer) As String
#End Region

#Region "Public Properties"
    Public MustOverride ReadOnly Property DisplayOrder() As Integer
    Public MustOverride ReadOnly Property OperatorType() As RuleOperatorTypeEnum
    Public MustOverride ReadOnly Property OperatorString() As String
#End Region

End Class
End Namespace
