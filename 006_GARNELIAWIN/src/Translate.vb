''' <summary>
''' Supplies the program's string helpers. InitTranslation builds one Translation per requested
''' language, all sharing a single resource set, and loads %key% replacements from Configuration. _T
''' looks up a translation for the current UI culture, falls back to "en", applies the replacements
''' and then fills parameters through Translation.ParamReplace. _MT returns the text in every loaded
''' language at once, while _NT and _C only fill parameters and never translate. Until
''' initialization runs, the dictionary is empty and the replacements are Nothing, so strings pass
''' through unchanged.
''' </summary>
Friend Module Translate
  ''' <summary>
  ''' Stays Nothing until InitTranslation runs, and ProcessReplacements skips its work while it is.
  ''' </summary>
  Private mReplacements As Dictionary(Of String, String)
  ''' <summary>
  ''' Keyed by the language names passed to InitTranslation, which GetTranslation matches exactly
  ''' against CurrentUICulture.Name.
  ''' </summary>
  Private mTranslation As New Dictionary(Of String, Translation)
  Private mIsInitialized As Boolean = False
  Private LockObject As Object = New Object

  ''' <summary>
  ''' The lock and the flag make initialization run once. Later calls return at once, even with a
  ''' different language list. A duplicate language makes Dictionary.Add throw before the flag is
  ''' set.
  ''' </summary>
  Public Sub InitTranslation(languages As List(Of String))
    SyncLock LockObject
      If mIsInitialized Then Return
      Dim CurrentAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
      Dim CurrentNamespace As String = My.Resources.Resources.ResourceManager.BaseName
      ' Replace removes every ".Resources" occurrence from the resource base name, and the rest is
      ' passed to Translation as the namespace.
      CurrentNamespace = CurrentNamespace.Replace(".Resources", "")

      Dim de As New System.Globalization.CultureInfo("de")
      ' This single "SourceCode" set, loaded for the German culture, is handed to every
      ' Translation built below.
      Dim rs As System.Resources.ResourceSet = Translation.GetResourceSetFromAssembly(CurrentNamespace, "SourceCode", CurrentAssembly, de)
      For Each lang As String In languages
        mTranslation.Add(lang, New Translation(rs, CurrentAssembly, CurrentNamespace, lang))
      Next
      mReplacements = Configuration.GetTransReplacements()
      mIsInitialized = True
    End SyncLock
  End Sub

  ''' <summary>
  ''' The culture name must match a key exactly, or the "en" entry is used. For example, with "de"
  ''' and "en" loaded, a UI culture of "fr-FR" gets "en". With neither match, it returns Nothing.
  ''' </summary>
  Private Function GetTranslation() As Translation
    Dim CultureName As String = System.Threading.Thread.CurrentThread.CurrentUICulture.Name
    If mTranslation.ContainsKey(CultureName) Then
      Return mTranslation(CultureName)
    ElseIf mTranslation.ContainsKey("en") Then
      Return mTranslation("en")
    Else
      Return Nothing
    End If
  End Function

  ''' <summary>
  ''' With no Translation available, the input comes back with only the replacements applied.
  ''' </summary>
  Public Function TranslateString(str As String) As String
    Dim tr As Translation = GetTranslation()
    If tr IsNot Nothing Then str = tr.TranslateString(str)
    Return ProcessReplacements(str)
  End Function

  ''' <summary>
  ''' The paramreplace flag controls only the %key% replacements. No positional parameters are
  ''' filled here.
  ''' </summary>
  Public Function _MT(str As String, paramreplace As Boolean) As Dictionary(Of String, String)
    Dim result As New Dictionary(Of String, String)
    For Each kvp As KeyValuePair(Of String, Translation) In mTranslation
      Dim translated As String = kvp.Value.TranslateString(str)
      If paramreplace Then translated = ProcessReplacements(translated)
      result.Add(kvp.Key, translated)
    Next
    ' If "de" was not loaded, its entry is the untranslated source text.
    If Not result.ContainsKey("de") Then
      Dim original As String = str
      If paramreplace Then original = ProcessReplacements(original)
      result.Add("de", original)
    End If
    Return result
  End Function

  Public Function _T(str As String) As String
    Return TranslateString(str)
  End Function
  Public Function _T(str As String, p1 As String) As String
    Return _P(TranslateString(str), p1)
  End Function
  Public Function _T(str As String, p1 As String, p2 As String) As String
    Return _P(TranslateString(str), p1, p2)
  End Function
  Public Function _T(str As String, p1 As String, p2 As String, p3 As String) As String
    Return _P(TranslateString(str), p1, p2, p3)
  End Function
  Public Function _T(str As String, p1 As String, p2 As String, p3 As String, p4 As String) As String
    Return _P(TranslateString(str), p1, p2, p3, p4)
  End Function
  Public Function _T(str As String, p1 As String, p2 As String, p3 As String, p4 As String, p5 As String) As String
    Return _P(TranslateString(str), p1, p2, p3, p4, p5)
  End Function
  Public Function _T(str As String, p1 As String, p2 As String, p3 As String, p4 As String, p5 As String, p6 As String) As String
    Return _P(TranslateString(str), p1, p2, p3, p4, p5, p6)
  End Function
  ''' <summary>
  ''' Replacements run on the template inside TranslateString and again after the parameters are
  ''' inserted, so %key% markers inside the parameter values are replaced too. The numbered
  ''' overloads do not do that second pass.
  ''' </summary>
  Public Function _T(str As String, p As Dictionary(Of String, String)) As String
    If mTranslation Is Nothing Then
      Return str
    Else
      Return ProcessReplacements(_P(TranslateString(str), p))
    End If
  End Function

  ''' <summary>
  ''' Applies only the replacements, with no translation lookup. Calling ToString on a Nothing
  ''' string throws.
  ''' </summary>
  Public Sub TranslateProperty(ByRef str As String)
    str = ProcessReplacements(str.ToString())
  End Sub

  ''' <summary>
  ''' Each key is wrapped in percent signs and replaced everywhere without regard to case, since
  ''' Replace is called with start 1, count -1 and CompareMethod.Text. For example, key "App" with
  ''' value "X" turns "%app% ready" into "X ready". If Replace returns Nothing, an empty string is
  ''' returned instead.
  ''' </summary>
  Private Function ProcessReplacements(str As String) As String
    If mReplacements Is Nothing Then
      Return str
    Else
      For Each kvp As KeyValuePair(Of String, String) In mReplacements
        str = Replace(str, "%" & kvp.Key & "%", kvp.Value, 1, -1, CompareMethod.Text)
      Next
      If str Is Nothing Then
        Return ""
      Else
        Return str
      End If
    End If
  End Function

  ''' <summary>
  ''' These overloads fill parameters without any translation lookup or replacement step.
  ''' </summary>
  Public Function _P(str As String, p1 As String) As String
    Return Translation.ParamReplace(str, p1)
  End Function
  Public Function _P(str As String, p1 As String, p2 As String) As String
    Return Translation.ParamReplace(str, p1, p2)
  End Function
  Public Function _P(str As String, p1 As String, p2 As String, p3 As String) As String
    Return Translation.ParamReplace(str, p1, p2, p3)
  End Function
  Public Function _P(str As String, p1 As String, p2 As String, p3 As String, p4 As String) As String
    Return Translation.ParamReplace(str, p1, p2, p3, p4)
  End Function
  Public Function _P(str As String, p1 As String, p2 As String, p3 As String, p4 As String, p5 As String) As String
    Return Translation.ParamReplace(str, p1, p2, p3, p4, p5)
  End Function
  Public Function _P(str As String, p1 As String, p2 As String, p3 As String, p4 As String, p5 As String, p6 As String) As String
    Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6)
  End Function
  Public Function _P(str As String, p1 As String, p2 As String, p3 As String, p4 As String, p5 As String, p6 As String, p7 As String) As String
    Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6, p7)
  End Function
  Public Function _P(str As String, p1 As String, p2 As String, p3 As String, p4 As String, p5 As String, p6 As String, p7 As String, p8 As String) As String
    Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6, p7, p8)
  End Function
  Public Function _P(str As String, p As Dictionary(Of String, String)) As String
    Return Translation.ParamReplace(str, p)
  End Function

  ''' <summary>
  ''' The single-argument form returns its input as it is. The others only fill parameters.
  ''' </summary>
  Public Function _NT(str As String) As String
    Return str
  End Function
  Public Function _NT(str As String, p1 As String) As String
    Return Translation.ParamReplace(str, p1)
  End Function
  Public Function _NT(str As String, p1 As String, p2 As String) As String
    Return Translation.ParamReplace(str, p1, p2)
  End Function
  Public Function _NT(str As String, p1 As String, p2 As String, p3 As String) As String
    Return Translation.ParamReplace(str, p1, p2, p3)
  End Function
  Public Function _NT(str As String, p1 As String, p2 As String, p3 As String, p4 As String) As String
    Return Translation.ParamReplace(str, p1, p2, p3, p4)
  End Function
  Public Function _NT(str As String, p1 As String, p2 As String, p3 As String, p4 As String, p5 As String) As String
    Return Translation.ParamReplace(str, p1, p2, p3, p4, p5)
  End Function
  Public Function _NT(str As String, p1 As String, p2 As String, p3 As String, p4 As String, p5 As String, p6 As String) As String
    Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6)
  End Function
  Public Function _NT(str As String, p1 As String, p2 As String, p3 As String, p4 As String, p5 As String, p6 As String, p7 As String) As String
    Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6, p7)
  End Function
  Public Function _NT(str As String, p1 As String, p2 As String, p3 As String, p4 As String, p5 As String, p6 As String, p7 As String, p8 As String) As String
    Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6, p7, p8)
  End Function
  Public Function _NT(str As String, p As Dictionary(Of String, String)) As String
    Return Translation.ParamReplace(str, p)
  End Function

  ''' <summary>
  ''' Has the same behaviour as _NT. StartupOptions uses it for INI keys and command-line switches,
  ''' so those strings are never translated.
  ''' </summary>
  Public Function _C(str As String) As String
    Return str
  End Function
  Public Function _C(str As String, p1 As String) As String
    Return Translation.ParamReplace(str, p1)
  End Function
  Public Function _C(str As String, p1 As String, p2 As String) As String
    Return Translation.ParamReplace(str, p1, p2)
  End Function
  Public Function _C(str As String, p1 As String, p2 As String, p3 As String) As String
    Return Translation.ParamReplace(str, p1, p2, p3)
  End Function
  Public Function _C(str As String, p1 As String, p2 As String, p3 As String, p4 As String) As String
    Return Translation.ParamReplace(str, p1, p2, p3, p4)
  End Function
  Public Function _C(str As String, p1 As String, p2 As String, p3 As String, p4 As String, p5 As String) As String
    Return Translation.ParamReplace(str, p1, p2, p3, p4, p5)
  End Function
  Public Function _C(str As String, p1 As String, p2 As String, p3 As String, p4 As String, p5 As String, p6 As String) As String
    Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6)
  End Function
  Public Function _C(str As String, p1 As String, p2 As String, p3 As String, p4 As String, p5 As String, p6 As String, p7 As String) As String
    Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6, p7)
  End Function
  Public Function _C(str As String, p1 As String, p2 As String, p3 As String, p4 As String, p5 As String, p6 As String, p7 As String, p8 As String) As String
    Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6, p7, p8)
  End Function
  Public Function _C(str As String, p As Dictionary(Of String, String)) As String
    Return Translation.ParamReplace(str, p)
  End Function

  ''' <summary>
  ''' Lets code that knows only ITranslationProvider trigger the module's one-time initialization.
  ''' </summary>
  Public Class Provider
    Implements ITranslationProvider
    Public Sub Initialize(languages As List(Of String)) Implements ITranslationProvider.Initialize
      InitTranslation(languages)
    End Sub
  End Class
End Module
