Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Resources
Imports System.Threading

''' <summary>What a program's Translate module offers, so that InitAssemblyFrom can start it.</summary>
Public Interface ITranslationProvider
    Sub Initialize(languages As List(Of String))
End Interface

''' <summary>
''' The translation tables of one assembly and language. The resource set "SourceCode" holds the
''' source texts under their keys; the same set in the language's culture holds the translations.
''' A text without an entry stays as it is.
''' </summary>
Public Class Translation

    Private ReadOnly mKeys As New Dictionary(Of String, String)
    Private ReadOnly mTarget As ResourceSet

    Public Sub New(rs As ResourceSet, asm As Assembly, ns As String, lang As String)
        If rs Is Nothing Then Return
        For Each entry As DictionaryEntry In rs
            Dim text As String = TryCast(entry.Value, String)
            If text IsNot Nothing AndAlso Not mKeys.ContainsKey(text) Then mKeys.Add(text, CStr(entry.Key))
        Next
        mTarget = GetResourceSetFromAssembly(ns, "SourceCode", asm, New CultureInfo(lang))
    End Sub

    Public Function TranslateString(str As String) As String
        Dim key As String = Nothing
        If str Is Nothing OrElse mTarget Is Nothing OrElse Not mKeys.TryGetValue(str, key) Then Return str
        Dim translated As String = mTarget.GetString(key)
        Return If(translated, str)
    End Function

    ''' <summary>The resource set baseName.name of the assembly in the culture, or Nothing where the
    ''' assembly has none.</summary>
    Public Shared Function GetResourceSetFromAssembly(baseName As String, name As String, asm As Assembly, culture As CultureInfo) As ResourceSet
        Try
            Return New ResourceManager(baseName & "." & name, asm).GetResourceSet(culture, True, True)
        Catch ex As MissingManifestResourceException
            Return Nothing
        End Try
    End Function

    ''' <summary>Loads the assembly from the program folder and starts its translation providers;
    ''' an assembly that is not there is logged and passed over.</summary>
    Public Shared Sub InitAssemblyFrom(fileName As String, languages As List(Of String))
        Dim file As String = Path.Combine(Configuration.ApplicationDir, fileName)
        If Not IO.File.Exists(file) Then
            Log.Debug(ParamReplace("Übersetzungen: '%1' nicht vorhanden", file))
            Return
        End If
        Dim types As Type()
        Try
            types = Assembly.LoadFrom(file).GetTypes()
        Catch ex As ReflectionTypeLoadException
            types = ex.Types.Where(Function(t) t IsNot Nothing).ToArray()
        End Try
        For Each t As Type In types
            If GetType(ITranslationProvider).IsAssignableFrom(t) AndAlso t.IsClass AndAlso Not t.IsAbstract Then
                CType(Activator.CreateInstance(t), ITranslationProvider).Initialize(languages)
            End If
        Next
    End Sub

    Public Shared Sub SetThreadLanguage(language As String)
        Dim culture As New CultureInfo(language)
        Thread.CurrentThread.CurrentUICulture = culture
        Thread.CurrentThread.CurrentCulture = culture
    End Sub

#Region "Parameters"
    ''' <summary>Fills %1 to %8 with the values given, the highest first.</summary>
    Public Shared Function ParamReplace(str As String, ParamArray values As String()) As String
        If str Is Nothing Then Return Nothing
        For i As Integer = values.Length To 1 Step -1
            str = str.Replace("%" & i, values(i - 1))
        Next
        Return str
    End Function

    ''' <summary>Fills %key% with the value of each key.</summary>
    Public Shared Function ParamReplace(str As String, values As Dictionary(Of String, String)) As String
        If str Is Nothing OrElse values Is Nothing Then Return str
        For Each pair In values
            str = str.Replace("%" & pair.Key & "%", pair.Value)
        Next
        Return str
    End Function
#End Region

End Class
