' Describes a kind of task action by the info type it uses and an internal name; ToString shows
' the translation of that name.
Namespace TaskAction
  Public Class TaskActionTypeDefinition
    Public Property TaskActionInfoType As Type
    Public Property InternalName As String

    Public Overrides Function ToString() As String
      Return Translate.TranslateString(InternalName)
    End Function

    Private Shared executeAppDefinition As TaskActionTypeDefinition = Nothing
    Public Shared ReadOnly Property ExecuteApplicationDefinition As TaskActionTypeDefinition
      Get
        ' The definition is created on first access and reused afterwards, so every caller gets
        ' the same instance.
        If executeAppDefinition Is Nothing Then
          executeAppDefinition = New TaskActionTypeDefinition
          executeAppDefinition.InternalName = Translate._C("ExecuteApplication")
          executeAppDefinition.TaskActionInfoType = GetType(ExecuteProcessTaskActionInfo)
        End If
        Return executeAppDefinition
      End Get
    End Property

  End Class

End Namespace
