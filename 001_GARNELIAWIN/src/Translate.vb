' Translates interface text into the current thread's UI language and fills in placeholders.
' InitTranslation must run first, directly or through Provider. It builds one Translation per
' requested language, all sharing a single resource set, and keeps the configured replacements.
' Each lookup takes the Translation whose key equals CurrentUICulture.Name, falls back to "en",
' and then swaps %key% tokens for their configured values. _T translates and then fills
' parameters, _MT returns the text for every loaded language, and _P, _NT and _C only fill
' parameters. Option Compare Text has no effect on the Dictionary key lookups, which stay
' case-sensitive.
Option Compare Text

Imports System.Resources
Imports System.Globalization
Imports System.Threading

Friend Module Translate

    ''' <summary>
    ''' Keyed by the language strings exactly as passed to InitTranslation. Because lookups use the
    ''' full culture name, a key "de" is not found for a thread culture of "de-DE", and that thread
    ''' falls back to "en".
    ''' </summary>
    Private mTranslation As New Dictionary(Of String, Translation)
    ''' <summary>
    ''' Stays Nothing until InitTranslation finishes, and ProcessReplacements returns text unchanged
    ''' while it is Nothing.
    ''' </summary>
    Private mReplacements As Dictionary(Of String, String)
    ''' <summary>
    ''' Set only as the last step of InitTranslation, so a run that throws partway can be attempted
    ''' again.
    ''' </summary>
    Private mIsInitialized As Boolean = False
    Private LockObject As New Object
    
    ''' <summary>
    ''' Exposes InitTranslation through ITranslationProvider so callers can start this module
    ''' through that interface.
    ''' </summary>
    Public Class Provider
        Implements ITranslationProvider

        Public Sub Initialize(languages As List(Of String)) Implements ITranslationProvider.Initialize
            InitTranslation(languages)
        End Sub
    End Class

    ''' <summary>
    ''' Runs only once; later calls return at once, even with a different language list. A duplicate
    ''' language makes Dictionary.Add throw. The lock is then released and mIsInitialized stays
    ''' False, but the entries added before the failure remain, so the next attempt throws on the
    ''' first language instead.
    ''' </summary>
    Public Sub InitTranslation(languages As List(Of String))
        SyncLock LockObject
            If mIsInitialized Then
                Exit Sub
            End If
            Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
            Dim BaseName As String = My.Resources.Resources.ResourceManager.BaseName
            ' String.Replace removes every occurrence, so a base name of "App.Resources.Resources"
            ' becomes "App".
            BaseName = BaseName.Replace(".Resources", "")

            ' A single resource set named "SourceCode", loaded for culture "de", is passed to
            ' every Translation built in the loop below.
            Dim rs As ResourceSet = Translation.GetResourceSetFromAssembly(BaseName, "SourceCode", asm, New CultureInfo("de"))

            For Each language As String In languages
                mTranslation.Add(language, New Translation(rs, asm, BaseName, language))
            Next

            ' Replacements are read only after all translations were built without error.
            mReplacements = Configuration.GetTransReplacements
            mIsInitialized = True
        End SyncLock
    End Sub

    ''' <summary>
    ''' Returns Nothing when neither the exact culture name nor "en" is loaded, which includes calls
    ''' made before InitTranslation. Callers then leave the text untranslated.
    ''' </summary>
    Private Function GetTranslation() As Translation
        Dim LanguageID As String = Thread.CurrentThread.CurrentUICulture.Name
        If mTranslation.ContainsKey(LanguageID) Then
            Return mTranslation(LanguageID)
        ElseIf mTranslation.ContainsKey("en") Then
            Return mTranslation("en")
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Replacements are applied even when no Translation was found, so %key% tokens are resolved in
    ''' untranslated text too.
    ''' </summary>
    Public Function TranslateString(str As String) As String
        Dim trans As Translation = GetTranslation()
        If trans IsNot Nothing Then
            str = trans.TranslateString(str)
        End If

        Return ProcessReplacements(str)
    End Function

    ''' <summary>
    ''' Builds one entry per loaded language, in the dictionary's enumeration order. paramreplace
    ''' decides whether %key% replacements are applied to each entry. For example, with "en" and
    ''' "fr" loaded, the result holds en, fr and de, and de is the input text itself.
    ''' </summary>
    Public Function _MT(str As String, paramreplace As Boolean) As Dictionary(Of String, String)
        Dim ret As New Dictionary(Of String, String)

        For Each trans In mTranslation
            Dim s As String = trans.Value.TranslateString(str)
            If paramreplace Then s = ProcessReplacements(s)
            ret.Add(trans.Key, s)
        Next

        If Not ret.ContainsKey("de") Then
            Dim s As String = str
            If paramreplace Then s = ProcessReplacements(s)
            ret.Add("de", s)
        End If

        Return ret
    End Function

    ''' <summary>
    ''' The _T overloads translate before filling parameters, so a translated text must keep the
    ''' placeholders that Translation.ParamReplace looks for.
    ''' </summary>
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

    Public Function _T(str As String, p1 As String, p2 As String, _
                       p3 As String, p4 As String) As String
        Return _P(TranslateString(str), p1, p2, p3, p4)
    End Function

    Public Function _T(str As String, p1 As String, p2 As String, _
                       p3 As String, p4 As String, p5 As String) As String
        Return _P(TranslateString(str), p1, p2, p3, p4, p5)
    End Function

    Public Function _T(str As String, p1 As String, p2 As String, _
                       p3 As String, p4 As String, p5 As String, p6 As String) As String
        Return _P(TranslateString(str), p1, p2, p3, p4, p5, p6)
    End Function

    Public Function _T(str As String, p As Dictionary(Of String, String)) As String
        If mTranslation Is Nothing Then
            Return str
        End If
        ' Replacements run twice here: inside TranslateString, and again after the parameters are
        ' filled. A %key% token that arrives in a parameter value is therefore resolved as well.
        Return ProcessReplacements(_P(TranslateString(str), p))
    End Function

    ''' <summary>
    ''' Nur für Property-Page
    ''' </summary>
    ''' <param name="str"></param>
    ''' <remarks></remarks>
    Public Sub TranslateProperty(ByRef str As String)
        ' Applies only the %key% replacements, with no translation, and writes the result back
        ' through ByRef. A Nothing argument throws when ToString is called.
        str = ProcessReplacements(str.ToString)
    End Sub

    ''' <summary>
    ''' Each entry turns "%Key%" into its Value, in enumeration order. With Key "App" and Value "X",
    ''' "Start %App%" becomes "Start X". Because a Value is processed by later entries, it can
    ''' itself be rewritten by them.
    ''' </summary>
    Private Function ProcessReplacements(str As String) As String
        If mReplacements Is Nothing Then
            Return str
        Else
            For Each replacement In mReplacements
                str = Replace(str, "%" & replacement.Key & "%", replacement.Value)
            Next
            ' Replace returns Nothing for an empty or Nothing input, so the result is normalised
            ' to "". With no entries the loop never runs, and a Nothing input comes back as
            ' Nothing.
            If str Is Nothing Then
                Return ""
            Else
                Return str
            End If
        End If
    End Function

    ''' <summary>
    ''' The _P overloads fill parameters in text that is already final; they neither translate nor
    ''' apply replacements.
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

    Public Function _P(str As String, p1 As String, p2 As String, _
                       p3 As String, p4 As String) As String
        Return Translation.ParamReplace(str, p1, p2, p3, p4)
    End Function

    Public Function _P(str As String, p1 As String, p2 As String, _
                       p3 As String, p4 As String, p5 As String) As String
        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5)
    End Function

    Public Function _P(str As String, p1 As String, p2 As String, _
                       p3 As String, p4 As String, p5 As String, p6 As String) As String
        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6)
    End Function

    Public Function _P(str As String, p1 As String, p2 As String, _
                       p3 As String, p4 As String, p5 As String, p6 As String, p7 As String) As String
        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6, p7)
    End Function

    Public Function _P(str As String, p1 As String, p2 As String, _
                       p3 As String, p4 As String, p5 As String, p6 As String, p7 As String, p8 As String) As String
        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6, p7, p8)
    End Function

    Public Function _P(str As String, p As Dictionary(Of String, String)) As String
        Return Translation.ParamReplace(str, p)
    End Function

    ' Platzhalter für die Übersetzungstool damit die Texte erkannt werden

    Public Function _NT(str As String) As String
        ' Without parameters the text is returned unchanged. The other _NT overloads only fill
        ' parameters, exactly like _P.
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

    Public Function _NT(str As String, p1 As String, p2 As String, _
                       p3 As String, p4 As String) As String
        Return Translation.ParamReplace(str, p1, p2, p3, p4)
    End Function

    Public Function _NT(str As String, p1 As String, p2 As String, _
                       p3 As String, p4 As String, p5 As String) As String
        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5)
    End Function

    Public Function _NT(str As String, p1 As String, p2 As String, _
                       p3 As String, p4 As String, p5 As String, p6 As String) As String
        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6)
    End Function

    Public Function _NT(str As String, p1 As String, p2 As String, _
                       p3 As String, p4 As String, p5 As String, p6 As String, p7 As String) As String
        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6, p7)
    End Function

    Public Function _NT(str As String, p1 As String, p2 As String, _
                       p3 As String, p4 As String, p5 As String, p6 As String, p7 As String, p8 As String) As String
        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6, p7, p8)
    End Function

    Public Function _NT(str As String, p As Dictionary(Of String, String)) As String
        Return Translation.ParamReplace(str, p)
    End Function

    ''' <summary>
    ''' _C behaves the same as _NT: it returns the text as given or with parameters filled, without
    ''' translation or %key% replacements.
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

    Public Function _C(str As String, p1 As String, p2 As String, _
                       p3 As String, p4 As String) As String
        Return Translation.ParamReplace(str, p1, p2, p3, p4)
    End Function

    Public Function _C(str As String, p1 As String, p2 As String, _
                       p3 As String, p4 As String, p5 As String) As String
        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5)
    End Function

    Public Function _C(str As String, p1 As String, p2 As String, _
                       p3 As String, p4 As String, p5 As String, p6 As String) As String
        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6)
    End Function

    Public Function _C(str As String, p1 As String, p2 As String, _
                       p3 As String, p4 As String, p5 As String, p6 As String, p7 As String) As String
        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6, p7)
    End Function

    Public Function _C(str As String, p1 As String, p2 As String, _
                       p3 As String, p4 As String, p5 As String, p6 As String, p7 As String, p8 As String) As String
        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6, p7, p8)
    End Function

    Public Function _C(str As String, p As Dictionary(Of String, String)) As String
        Return Translation.ParamReplace(str, p)
    End Function

End Module
