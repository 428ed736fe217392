' Holds one Translation per language code and turns source strings into display text in two steps.
' It first looks up the entry for the current UI culture, falling back to "en" or else leaving the
' text as is, then substitutes %key% tokens from the configuration's replacement table. The _T
' overloads translate and then fill parameters through Translation.ParamReplace, while the _P, _NT
' and _C families only fill parameters. Until InitTranslation has run, the dictionary is empty and
' the replacement table is Nothing, so strings come back unchanged.
Imports GARNELIA.WIN.Types
Module Translate

    ''' <summary>
    ''' Stays Nothing until InitTranslation loads it; ProcessReplacements then skips all
    ''' substitution.
    ''' </summary>
    Private mReplacements As Dictionary(Of String, String)
    ''' <summary>
    ''' Keys are the language codes passed to InitTranslation, compared case-sensitively with the UI
    ''' culture name.
    ''' </summary>
    Private mTranslation As New Dictionary(Of String, Translation)
    ''' <summary>
    ''' Set last, so an exception partway through initialization leaves it False.
    ''' </summary>
    Private mIsInitialized As Boolean = False

    Private LockObject As New Object()

    ''' <summary>
    ''' Builds the language table once, and later calls return inside the lock. A duplicate code in
    ''' languages makes Dictionary.Add throw before the flag is set; the entries added so far
    ''' remain, and a retry meets the same keys again.
    ''' </summary>
    Public Sub InitTranslation(ByVal languages As List(Of String))

        SyncLock LockObject

            If mIsInitialized Then Return

            Dim assembly As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()
            Dim resourceBase As String = My.Resources.Resources.ResourceManager.BaseName
            ' String.Replace removes every ".Resources", so a base name such as
            ' App.Resources.Resources becomes App.
            resourceBase = resourceBase.Replace(".Resources", "")
            ' Source strings are read from the German set named SourceCode, which is why _MT can
            ' use the untranslated text for "de".
            Dim de As New Globalization.CultureInfo("de")

            Dim resourceSource As Resources.ResourceSet = Translation.GetResourceSetFromAssembly(resourceBase,
                                                                                            "SourceCode",
                                                                                            assembly,
                                                                                            de)
            For Each lang As String In languages
                mTranslation.Add(lang, New Translation(resourceSource,
                                                       assembly,
                                                       resourceBase,
                                                       lang))
            Next

            mReplacements = Configuration.GetTransReplacements()

            mIsInitialized = True

        End SyncLock

    End Sub

    ''' <summary>
    ''' Uses the full culture name, so "en-US" does not match an "en" key and reaches the fallback;
    ''' with neither key present the result is Nothing.
    ''' </summary>
    Private Function GetTranslation() As Translation

        Dim name As String = System.Threading.Thread.CurrentThread.CurrentUICulture.Name

        If mTranslation.ContainsKey(name) Then
            Return mTranslation(name)
        ElseIf mTranslation.ContainsKey("en") Then
            Return mTranslation("en")
        End If

        Return Nothing

    End Function

    ''' <summary>
    ''' Replacements are applied even when no translator is found.
    ''' </summary>
    Public Function TranslateString(ByVal str As String) As String

        Dim Translator As Translation = GetTranslation()

        If Translator IsNot Nothing Then
            str = Translator.TranslateString(str)
        End If

        Return ProcessReplacements(str)

    End Function

    ''' <summary>
    ''' Return translations within per language specific Dictionary
    ''' </summary>
    Public Function _MT(ByVal str As String,
                        ByVal paramreplace As Boolean) As Dictionary(Of String, String)

        ' Holds one entry per loaded language; paramreplace only switches ProcessReplacements on
        ' or off, and no parameters are filled. "de" is always present, using the source text
        ' itself when no German translation was loaded.
        Dim result As Dictionary(Of String, String) = New Dictionary(Of String, String)

        'bilde alle Uebersetzungen, die fuer alle definierten Sprachen vorliegen
        For Each curTrans As KeyValuePair(Of String, Translation) In mTranslation
            Dim dummy As String = curTrans.Value.TranslateString(str)
            If paramreplace Then
                dummy = ProcessReplacements(dummy)
            End If
            result.Add(curTrans.Key, dummy)
        Next

        'nun zusaetzlich Deutsch behandeln ==> immer !
        If Not result.ContainsKey("de") Then
            Dim dummy As String = str
            If paramreplace Then dummy = ProcessReplacements(dummy)
            result.Add("de", dummy)
        End If

        Return result

    End Function

    ''' <summary>
    ''' The overloads below translate first and then fill up to six parameters, so each translated
    ''' text must keep the placeholders.
    ''' </summary>
    Public Function _T(ByVal str As String) As String

        Return TranslateString(str)

    End Function

    Public Function _T(ByVal str As String, ByVal p1 As String) As String

        ' Replacements run inside TranslateString before the parameters go in, so a %key% token
        ' inside a parameter value stays as is.
        Return _P(TranslateString(str), p1)

    End Function

    Public Function _T(ByVal str As String, ByVal p1 As String, ByVal p2 As String) As String

        Return _P(TranslateString(str), p1, p2)

    End Function

    Public Function _T(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String) As String

        Return _P(TranslateString(str), p1, p2, p3)

    End Function

    Public Function _T(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String) As String

        Return _P(TranslateString(str), p1, p2, p3, p4)

    End Function

    Public Function _T(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String, ByVal p5 As String) As String

        Return _P(TranslateString(str), p1, p2, p3, p4, p5)

    End Function

    Public Function _T(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String, ByVal p5 As String, ByVal p6 As String) As String

        Return _P(TranslateString(str), p1, p2, p3, p4, p5, p6)

    End Function

    ''' <summary>
    ''' Unlike the positional overloads, this one runs ProcessReplacements again after the
    ''' dictionary parameters are filled, so %key% tokens in parameter values are substituted too.
    ''' </summary>
    Public Function _T(ByVal str As String, ByVal p As Dictionary(Of String, String)) As String

        If mTranslation Is Nothing Then
            _T = str
        Else
            _T = ProcessReplacements(_P(TranslateString(str), p))
        End If

    End Function

    ''' <summary>
    ''' Applies only the %key% replacements, without translation, and writes the result back into
    ''' the caller's variable.
    ''' </summary>
    Public Sub TranslateProperty(ByRef str As String)

        str = ProcessReplacements(str.ToString())

    End Sub

    ''' <summary>
    ''' Matching is case-insensitive through CompareMethod.Text: with key Product, "Run %PRODUCT%"
    ''' becomes "Run " plus that key's value.
    ''' </summary>
    Private Function ProcessReplacements(ByVal str As String) As String

        ' Before initialization the input comes back untouched, Nothing included.
        If mReplacements Is Nothing Then Return str

        For Each Entry As KeyValuePair(Of String, String) In mReplacements

            ' Keys are applied in the dictionary's enumeration order, so a value containing
            ' another %key% token is replaced only if that key comes later.
            str = Replace(str, "%" & Entry.Key & "%", Entry.Value, , , CompareMethod.Text)

        Next

        ' Strings.Replace yields Nothing for an empty or Nothing input, and an empty table skips
        ' the loop, so either way Nothing leaves as "".
        If str Is Nothing Then
            Return ""
        Else
            Return str
        End If


    End Function

    ''' <summary>
    ''' The template and values go straight to Translation.ParamReplace with neither translation nor
    ''' replacements.
    ''' </summary>
    Public Function _P(ByVal str As String, ByVal p1 As String) As String

        Return Translation.ParamReplace(str, p1)

    End Function

    Public Function _P(ByVal str As String, ByVal p1 As String, ByVal p2 As String) As String

        Return Translation.ParamReplace(str, p1, p2)

    End Function

    Public Function _P(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String) As String

        Return Translation.ParamReplace(str, p1, p2, p3)

    End Function

    Public Function _P(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String) As String

        Return Translation.ParamReplace(str, p1, p2, p3, p4)

    End Function

    Public Function _P(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String, ByVal p5 As String) As String

        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5)

    End Function

    Public Function _P(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String, ByVal p5 As String, ByVal p6 As String) As String

        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6)

    End Function

    Public Function _P(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String, ByVal p5 As String, ByVal p6 As String, ByVal p7 As String) As String

        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6, p7)

    End Function

    Public Function _P(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String, ByVal p5 As String, ByVal p6 As String, ByVal p7 As String, ByVal p8 As String) As String

        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6, p7, p8)

    End Function

    Public Function _P(ByVal str As String, ByVal p As Dictionary(Of String, String)) As String

        Return Translation.ParamReplace(str, p)

    End Function

    ''' <summary>
    ''' The _NT and _C families forward exactly as _P does; their single-argument forms return str
    ''' untouched.
    ''' </summary>
    Public Function _NT(ByVal str As String) As String

        Return str

    End Function

    Public Function _NT(ByVal str As String, ByVal p1 As String) As String

        Return Translation.ParamReplace(str, p1)

    End Function

    Public Function _NT(ByVal str As String, ByVal p1 As String, ByVal p2 As String) As String

        Return Translation.ParamReplace(str, p1, p2)

    End Function

    Public Function _NT(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String) As String

        Return Translation.ParamReplace(str, p1, p2, p3)

    End Function

    Public Function _NT(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String) As String

        Return Translation.ParamReplace(str, p1, p2, p3, p4)

    End Function

    Public Function _NT(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String, ByVal p5 As String) As String

        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5)

    End Function

    Public Function _NT(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String, ByVal p5 As String, ByVal p6 As String) As String

        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6)

    End Function

    Public Function _NT(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String, ByVal p5 As String, ByVal p6 As String, ByVal p7 As String) As String

        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6, p7)

    End Function

    Public Function _NT(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String, ByVal p5 As String, ByVal p6 As String, ByVal p7 As String, p8 As String) As String

        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6, p7, p8)

    End Function

    Public Function _NT(ByVal str As String, ByVal p As Dictionary(Of String, String)) As String

        Return Translation.ParamReplace(str, p)

    End Function

    Public Function _C(ByVal str As String) As String

        Return str

    End Function

    Public Function _C(ByVal str As String, ByVal p1 As String) As String

        Return Translation.ParamReplace(str, p1)

    End Function

    Public Function _C(ByVal str As String, ByVal p1 As String, ByVal p2 As String) As String

        Return Translation.ParamReplace(str, p1, p2)

    End Function

    Public Function _C(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String) As String

        Return Translation.ParamReplace(str, p1, p2, p3)

    End Function

    Public Function _C(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String) As String

        Return Translation.ParamReplace(str, p1, p2, p3, p4)

    End Function

    Public Function _C(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String, ByVal p5 As String) As String

        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5)

    End Function

    Public Function _C(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String, ByVal p5 As String, ByVal p6 As String) As String

        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6)

    End Function

    Public Function _C(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String, ByVal p5 As String, ByVal p6 As String, ByVal p7 As String) As String

        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6, p7)

    End Function

    Public Function _C(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String, ByVal p5 As String, ByVal p6 As String, ByVal p7 As String, ByVal p8 As String) As String

        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6, p7, p8)

    End Function

    Public Function _C(ByVal str As String, ByVal p As Dictionary(Of String, String)) As String

        Return Translation.ParamReplace(str, p)

    End Function

    ''' <summary>
    ''' Lets code that only knows ITranslationProvider trigger InitTranslation; after a successful
    ''' call, repeated Initialize calls change nothing.
    ''' </summary>
    Public Class Provider

        Implements ITranslationProvider

        Public Sub Initialize(languages As List(Of String)) Implements ITranslationProvider.Initialize

            InitTranslation(languages)

        End Sub

    End Class

End Module
