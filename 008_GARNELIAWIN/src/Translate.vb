''' <summary>
''' Translates user-facing strings through per-language Translation objects, which are built once
''' from the German SourceCode resources and kept in module-level state. InitTranslation, called
''' directly or through Provider, must run before any lookup can return more than the source text.
''' Until it runs, mTranslation is empty and mReplacements is Nothing. A lookup picks the
''' Translation for the thread's UI culture, falls back to English, and then applies the configured
''' %key% replacements. The _T overloads then fill in parameters through Translation.ParamReplace,
''' while _NT and _C skip the lookup and the replacements and only fill in parameters.
''' </summary>
Module Translate
    ''' <summary>
    ''' Holds the values for %key% markers. It stays Nothing until InitTranslation has run, and
    ''' while it is Nothing, ProcessReplacements returns its input unchanged.
    ''' </summary>
    Private mReplacements As Dictionary(Of String, String)
    ''' <summary>
    ''' Keys are the exact language names passed to InitTranslation. GetTranslation compares them
    ''' with CurrentUICulture.Name.
    ''' </summary>
    Private mTranslation As New Dictionary(Of String, Translation)
    Private mIsInitialized As Boolean = False
    Private LockObject As New Object

    Public Class Provider
        Implements ITranslationProvider

        ''' <summary>
        ''' Once an initialization has succeeded, later calls return at the guard and their language
        ''' list is ignored.
        ''' </summary>
        Public Sub Initialize(languages As List(Of String)) Implements ITranslationProvider.Initialize
            Call InitTranslation(languages)
        End Sub

    End Class

    Public Sub InitTranslation(languages As List(Of String))
        SyncLock LockObject
            ' Checked inside the lock, so when several threads race, only the first one builds the
            ' tables and the others return once it is done.
            If mIsInitialized Then Return
            Dim a = Reflection.Assembly.GetExecutingAssembly()
            Dim basename = My.Resources.ResourceManager.BaseName
            ' The base name without ".Resources" is handed to Translation as the root, both for
            ' the German SourceCode set and for each language's own resources.
            basename = basename.Replace(".Resources", "")
            Dim sourceLanguage As New Globalization.CultureInfo("de")
            Dim resourceSourceCodeGerman = Translation.GetResourceSetFromAssembly(basename, "SourceCode", a, sourceLanguage)

            ' A language listed twice makes Add throw an ArgumentException, and this happens
            ' before mIsInitialized is set.
            For Each lang In languages
                mTranslation.Add(lang, New Translation(resourceSourceCodeGerman, a, basename, lang))
            Next

            mReplacements = Configuration.GetTransReplacements

            ' Set only after every language and the replacements have loaded, so an exception
            ' above leaves the module marked as uninitialized.
            mIsInitialized = True
        End SyncLock
    End Sub

    Private Function GetTranslation() As Translation
        ' This is the full culture name, e.g. "de-DE". If InitTranslation was given only "de",
        ' that key does not match, and the lookup falls through to "en".
        Dim currLang = System.Threading.Thread.CurrentThread.CurrentUICulture.Name
        If mTranslation.ContainsKey(currLang) Then
            Return mTranslation.Item(currLang)
        Else
            'Die aktuelle Sprache hat keine eigene Ressourcendatei
            'Nehme daher english als Standard
            If mTranslation.ContainsKey("en") Then
                Return mTranslation.Item("en")
            End If
        End If

        ' With neither the current culture nor "en" loaded, callers get Nothing and keep the
        ' untranslated source text.
        Return Nothing
    End Function

    Public Function TranslateString(str As String) As String
        Dim tr = GetTranslation()
        If tr IsNot Nothing Then
            str = tr.TranslateString(str)
        End If

        ' Replacements are applied even when no Translation was found, so %key% markers in the
        ' source text are still resolved.
        Return ProcessReplacements(str)
    End Function

    ''' <summary>
    ''' Returns one text per loaded language, keyed by language name. Whatever its name says,
    ''' paramreplace only switches the %key% substitution; it never calls ParamReplace.
    ''' </summary>
    Public Function _MT(str As String, paramreplace As Boolean) As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)
        For Each kvp In mTranslation
            Dim sTmp = kvp.Value.TranslateString(str)
            If paramreplace Then
                sTmp = ProcessReplacements(sTmp)
            End If
            result.Add(kvp.Key, sTmp)
        Next

        ' The source text is German (see sourceLanguage above), so when no "de" Translation is
        ' loaded, the raw string stands in as the German entry.
        If Not result.ContainsKey("de") Then
            Dim t = str
            If paramreplace Then
                t = ProcessReplacements(t)
            End If
            result.Add("de", t)
        End If

        Return result
    End Function

    Public Function _T(str As String) As String
        Return TranslateString(str)
    End Function

    ''' <summary>
    ''' Replacements run inside TranslateString before _P inserts the parameters, so a %key% marker
    ''' inside a parameter value is left as it is.
    ''' </summary>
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

    Public Function _T(str As String, p As Dictionary(Of String, String)) As String
        If mTranslation Is Nothing Then Return str

        ' Unlike the positional overloads, this one runs ProcessReplacements a second time after
        ' the parameters are inserted, so %key% markers inside the dictionary values are
        ' substituted too.
        Return ProcessReplacements(_P(TranslateString(str), p))
    End Function

    Public Sub TranslateProperty(ByRef str As String)
        ' Applies only the %key% replacements, with no translation, and writes the result back to
        ' the caller's variable. If str is Nothing, the ToString call throws.
        str = ProcessReplacements(str.ToString)
    End Sub

    Private Function ProcessReplacements(str As String) As String
        If mReplacements Is Nothing Then Return str

        For Each kvp In mReplacements
            ' Matching is case-insensitive and replaces every occurrence from the first character
            ' on. For example, a key "AppName" also matches "%appname%" in the text.
            str = Replace(str, "%" & kvp.Key & "%", kvp.Value, 1, -1, CompareMethod.Text)
        Next

        ' Strings.Replace returns Nothing for an empty input, so callers get "" instead. The same
        ' holds when str was Nothing and at least one replacement exists.
        If str Is Nothing Then Return ""
        Return str
    End Function

    ''' <summary>
    ''' Passes straight to Translation.ParamReplace, with no lookup and no %key% replacement; _T
    ''' relies on this after it has translated.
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

    'Markiert Texte für automatische Erfassung.
    'Unter Windows werden hier jedoch keine Texte erfasst (nur von Ravendb),
    'weil die Texte über den Online-Update-Mechanismus geliefert werden
    Public Function _NT(str As String) As String
        ' The text is returned untouched: no lookup, no replacements and no parameters.
        Return str
    End Function

    Public Function _NT(str As String, p1 As String) As String
        ' As with _P, only ParamReplace runs, so %key% markers stay in the result.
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

    'Markiert Texte für automatische Erfassung.
    'Unter Windows werden hier jedoch keine Texte erfasst (nur von Ravendb),
    'weil die Texte über den Online-Update-Mechanismus geliefert werden
    Public Function _C(str As String) As String
        ' The text is returned unchanged, with no translation lookup.
        Return str
    End Function

    Public Function _C(str As String, p1 As String) As String
        ' Fills in the parameters only, the same way _NT does.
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

End Module
