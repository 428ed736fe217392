''' <summary>
''' Translation helpers for the wizard. _T translates and fills %1..%n, _P only fills %1..%n, and
''' _NT and _C return the text untranslated but still fill parameters. %Name% constants are handled
''' only by ProcessReplacements.
''' </summary>
Module Translate
    ''' <summary>
    ''' Keyed by the language codes passed to InitTranslation, and compared exactly with the
    ''' thread's UI culture name.
    ''' </summary>
    Private mTranslation As Dictionary(Of String, Translation) = New Dictionary(Of String, Translation)
    Private mIsInitialized As Boolean = False
    Private LockObject As New Object

    ''' <summary>
    ''' replacements for constants written like %Variable%
    ''' </summary>
    ''' <remarks></remarks>
    Private mReplacements As Dictionary(Of String, String)

    ''' <summary>
    ''' initialize the translations 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InitTranslation(ByVal languages As List(Of String))

        ' Only the first call has any effect. The flag is checked under the lock, so later or
        ' concurrent calls with other language lists are ignored.
        SyncLock LockObject
            If mIsInitialized Then
                Exit Sub
            End If

            Dim asm As Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()

            Dim BaseName As String = My.Resources.ResourceManager.BaseName
            ' Replace strips every ".Resources" occurrence, not only a suffix:
            ' "A.Resources.Resources" becomes "A".
            BaseName = BaseName.Replace(".Resources", "")

            ' The source strings are read once with the "de" culture from the "SourceCode" set and
            ' shared by all language tables.
            Dim MyCultureInfo As New Globalization.CultureInfo("de")

            Dim MyResourceSet As Resources.ResourceSet = Translation.GetResourceSetFromAssembly(BaseName, "SourceCode", asm, MyCultureInfo)

            For Each language In languages
                ' A language code listed twice makes Dictionary.Add throw. mIsInitialized then
                ' stays False, and the entries already added remain.
                mTranslation.Add(language, New Translation(MyResourceSet, asm, BaseName, language))
            Next

            ' Replacements are loaded last; until then ProcessReplacements returns its input
            ' unchanged.
            mReplacements = Configuration.GetTransReplacements()
            mIsInitialized = True
        End SyncLock
    End Sub

    ''' <summary>
    ''' translation of the current UI culture, otherwise the english one
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetTranslation() As Translation
        ' Exact match on the culture name. With a UI culture of "de-DE", a table stored under "de"
        ' is not found, and "en" is used if it is loaded.
        Dim lang As String = System.Threading.Thread.CurrentThread.CurrentUICulture.Name
        If mTranslation.ContainsKey(lang) Then
            Return mTranslation.Item(lang)
        ElseIf mTranslation.ContainsKey("en") Then
            Return mTranslation.Item("en")
        Else
            'Error
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' wird bei _T aufgerufen.   
    ''' </summary>
    ''' <param name="str">string that shoud be translated</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function TranslateString(ByVal str As String) As String
        Dim translation As Translation = GetTranslation()

        ' Without any table the source text is kept, but %Name% constants are still replaced.
        If Not translation Is Nothing Then
            str = translation.TranslateString(str)
        End If

        Return ProcessReplacements(str)
    End Function


    ''' <summary>
    ''' letzer Übersetzer in Stringliste mit allen Sprachen für die Datenbank. 
    ''' </summary>
    ''' <param name="str">String der übersetzt werden soll.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function _MT(ByVal str As String, ByVal paramreplace As Boolean) As Dictionary(Of String, String)
        Dim Result As Dictionary(Of String, String) = New Dictionary(Of String, String)

        ' Iterates whatever tables InitTranslation has added; before that the result holds only
        ' the "de" entry.
        For Each lang As KeyValuePair(Of String, Translation) In mTranslation
            Dim translated As String = lang.Value.TranslateString(str)

            ' paramreplace only controls %Name% constants; %1..%n markers stay in place either
            ' way.
            If paramreplace Then
                translated = ProcessReplacements(translated)
            End If

            Result.Add(lang.Key, translated)
        Next

        'if "de" is not contained in the list add it
        If Not Result.ContainsKey("de") Then
            ' The untranslated input stands for the "de" text, matching the "de" culture of the
            ' source resource set.
            Dim tmpstring As String = str
            If (paramreplace) Then
                tmpstring = ProcessReplacements(tmpstring)
            End If
            Result.Add("de", tmpstring)
        End If

        Return Result
    End Function


    ''' <summary>
    ''' Translate
    ''' </summary>
    ''' <param name="str">string that shoud be translated</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function _T(ByVal str As String) As String
        Return TranslateString(str)
    End Function

    ''' <summary>
    ''' Translate with 1 param
    ''' </summary>
    ''' <param name="str">String that shoud be translated</param>
    ''' <param name="p1">Parameter1 will be replaced with %1</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function _T(ByVal str As String, ByVal p1 As String) As String
        ' Translation happens before parameter filling, so translated texts must keep the %1..%n
        ' markers. Parameter values are inserted after the %Name% replacement, so constants inside
        ' them stay as they are.
        Return _P(TranslateString(str), p1)
    End Function

    ''' <summary>
    ''' Translate with 2 params
    ''' </summary>
    ''' <param name="str">String that shoud be translated</param>
    ''' <param name="p1">Parameter1 will be replaced with %1</param>
    ''' <param name="p2">Parameter2 will be replaced with %2</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function _T(ByVal str As String, ByVal p1 As String, ByVal p2 As String) As String
        Return _P(TranslateString(str), p1, p2)
    End Function

    ''' <summary>
    ''' Translate with 3 params
    ''' </summary>
    ''' <param name="str">String that shoud be translated</param>
    ''' <param name="p1">Parameter1 will be replaced with %1</param>
    ''' <param name="p2">Parameter2 will be replaced with %2</param>
    ''' <param name="p3">Parameter3 will be replaced with %3</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function _T(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String) As String
        Return _P(TranslateString(str), p1, p2, p3)
    End Function

    ''' <summary>
    ''' Translate with 4 params
    ''' </summary>
    ''' <param name="str">String that shoud be translated</param>
    ''' <param name="p1">Parameter1 will be replaced with %1</param>
    ''' <param name="p2">Parameter2 will be replaced with %2</param>
    ''' <param name="p3">Parameter3 will be replaced with %3</param>
    ''' <param name="p4">Parameter4 will be replaced with %4</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function _T(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String) As String
        Return _P(TranslateString(str), p1, p2, p3, p4)
    End Function

    ''' <summary>
    ''' Translate with 5 params
    ''' </summary>
    ''' <param name="str">String that shoud be translated</param>
    ''' <param name="p1">Parameter1 will be replaced with %1</param>
    ''' <param name="p2">Parameter2 will be replaced with %2</param>
    ''' <param name="p3">Parameter3 will be replaced with %3</param>
    ''' <param name="p4">Parameter4 will be replaced with %4</param>
    ''' <param name="p5">Parameter5 will be replaced with %5</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function _T(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String, ByVal p5 As String) As String
        Return _P(TranslateString(str), p1, p2, p3, p4, p5)
    End Function

    ''' <summary>
    ''' Translate with 6 params
    ''' </summary>
    ''' <param name="str">String that shoud be translated</param>
    ''' <param name="p1">Parameter1 will be replaced with %1</param>
    ''' <param name="p2">Parameter2 will be replaced with %2</param>
    ''' <param name="p3">Parameter3 will be replaced with %3</param>
    ''' <param name="p4">Parameter4 will be replaced with %4</param>
    ''' <param name="p5">Parameter5 will be replaced with %5</param>
    ''' <param name="p6">Parameter6 will be replaced with %6</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function _T(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String, ByVal p5 As String, ByVal p6 As String) As String
        Return _P(TranslateString(str), p1, p2, p3, p4, p5, p6)
    End Function

    ''' <summary>
    ''' Translate with n params in dictionary
    ''' </summary>
    ''' <param name="str">String that shoud be translated</param>
    ''' <param name="p">Dictionary containing 1 to n parameters</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function _T(ByVal str As String, ByVal p As Dictionary(Of String, String)) As String
        If mTranslation Is Nothing Then
            Return str
        Else
            ' Unlike the positional overloads, %Name% replacement runs again after the parameters
            ' are filled, so constants inside the dictionary values are replaced as well.
            Return ProcessReplacements(_P(TranslateString(str), p))
        End If
    End Function

    ''' <summary>
    ''' This Method can be used to Translate Properties
    ''' This Fucntion Replaces "%Variable%" with a translated string
    ''' </summary>
    ''' <param name="str">string which needs to be replaced</param>
    ''' <remarks></remarks>
    Public Sub TranslateProperty(ByRef str As String)
        ' Only %Name% constants are replaced; nothing is translated. str must not be Nothing,
        ' since ToString is called on it.
        str = ProcessReplacements(str.ToString)
    End Sub
    ''' <summary>
    '''  replaces string "%Variable%" with the correct translated and naturally translated string from resource file
    '''  constant strings are in %%, for translatable constant strings without space
    ''' </summary>
    ''' <param name="str"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ProcessReplacements(ByVal str As String) As String
        If mReplacements Is Nothing Then
            Return str
        Else
            For Each repl As KeyValuePair(Of String, String) In mReplacements
                ' Keys match case-insensitively, and every occurrence is replaced. For example,
                ' key "Name" with value "Box" turns "%name% and %NAME%" into "Box and Box". A
                ' value that contains another %Key% can still be rewritten by a later key,
                ' depending on dictionary order.
                str = Replace(str, "%" & repl.Key & "%", repl.Value, 1, -1, CompareMethod.Text)
            Next
            ' VB Replace yields Nothing for an empty or Nothing input, and a Nothing result is
            ' returned as "" here.
            Return If(str Is Nothing, "", str)
        End If
    End Function

    ''' <summary>
    ''' only Parameter no translation
    ''' </summary>
    ''' <param name="str"></param>
    ''' <param name="p1"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function _P(ByVal str As String, ByVal p1 As String) As String
        ' The _P overloads fill %1..%n only. There is no lookup in the translation tables and no
        ' %Name% replacement.
        Return Translation.ParamReplace(str, p1)
    End Function

    ''' <summary>
    ''' only Parameter no translation
    ''' </summary>
    ''' <param name="str">String that contains the parameters as %1</param>
    ''' <param name="p1">Parameter1 to replace the %1</param>
    ''' <param name="p2">Parameter2 to replace the %2</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function _P(ByVal str As String, ByVal p1 As String, ByVal p2 As String) As String
        Return Translation.ParamReplace(str, p1, p2)
    End Function

    ''' <summary>
    ''' only Parameter no translation
    ''' </summary>
    ''' <param name="str">String that contains the parameters as %1</param>
    ''' <param name="p1">Parameter1 to replace the %1</param>
    ''' <param name="p2">Parameter2 to replace the %2</param>
    ''' <param name="p3">Parameter3 to replace the %3</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function _P(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String) As String
        Return Translation.ParamReplace(str, p1, p2, p3)
    End Function

    ''' <summary>
    ''' only Parameter no translation
    ''' </summary>
    ''' <param name="str">String that contains the parameters as %1</param>
    ''' <param name="p1">Parameter1 to replace the %1</param>
    ''' <param name="p2">Parameter2 to replace the %2</param>
    ''' <param name="p3">Parameter3 to replace the %3</param>
    ''' <param name="p4">Parameter4 to replace the %4</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function _P(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String) As String
        Return Translation.ParamReplace(str, p1, p2, p3, p4)
    End Function

    ''' <summary>
    ''' only Parameter no translation
    ''' </summary>
    ''' <param name="str">String that contains the parameters as %1</param>
    ''' <param name="p1">Parameter1 to replace the %1</param>
    ''' <param name="p2">Parameter2 to replace the %2</param>
    ''' <param name="p3">Parameter3 to replace the %3</param>
    ''' <param name="p4">Parameter4 to replace the %4</param>
    ''' <param name="p5">Parameter5 to replace the %5</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function _P(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String, ByVal p5 As String) As String
        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5)
    End Function

    ''' <summary>
    ''' only Parameter no translation
    ''' </summary>
    ''' <param name="str">String that contains the parameters as %1</param>
    ''' <param name="p1">Parameter1 to replace the %1</param>
    ''' <param name="p2">Parameter2 to replace the %2</param>
    ''' <param name="p3">Parameter3 to replace the %3</param>
    ''' <param name="p4">Parameter4 to replace the %4</param>
    ''' <param name="p5">Parameter5 to replace the %5</param>
    ''' <param name="p6">Parameter6 to replace the %6</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function _P(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String, ByVal p5 As String, ByVal p6 As String) As String
        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6)
    End Function

    ''' <summary>
    ''' only Parameter no translation
    ''' </summary>
    ''' <param name="str">String that contains the parameters as %1</param>
    ''' <param name="p1">Parameter1 to replace the %1</param>
    ''' <param name="p2">Parameter2 to replace the %2</param>
    ''' <param name="p3">Parameter3 to replace the %3</param>
    ''' <param name="p4">Parameter4 to replace the %4</param>
    ''' <param name="p5">Parameter5 to replace the %5</param>
    ''' <param name="p6">Parameter6 to replace the %6</param>
    ''' <param name="p7">Parameter7 to replace the %7</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function _P(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String, ByVal p5 As String, ByVal p6 As String, ByVal p7 As String) As String
        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6, p7)
    End Function

    ''' <summary>
    ''' only Parameter no translation
    ''' </summary>
    ''' <param name="str">String that contains the parameters as %1</param>
    ''' <param name="p1">Parameter1 to replace the %1</param>
    ''' <param name="p2">Parameter2 to replace the %2</param>
    ''' <param name="p3">Parameter3 to replace the %3</param>
    ''' <param name="p4">Parameter4 to replace the %4</param>
    ''' <param name="p5">Parameter5 to replace the %5</param>
    ''' <param name="p6">Parameter6 to replace the %6</param>
    ''' <param name="p7">Parameter7 to replace the %7</param>
    ''' <param name="p8">Parameter8 to replace the %8</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function _P(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String, ByVal p5 As String, ByVal p6 As String, ByVal p7 As String, ByVal p8 As String) As String
        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6, p7, p8)
    End Function

    ''' <summary>
    ''' only Parameter no translation
    ''' </summary>
    ''' <param name="str">String that contains the parameters as %1</param>
    ''' <param name="p">Dictionary containing 1 to n parameters</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function _P(ByVal str As String, ByVal p As Dictionary(Of String, String)) As String
        Return Translation.ParamReplace(str, p)
    End Function

    ''' <summary>
    ''' No translation (equivalent to _C()
    ''' makes it clear why the function is not translated
    ''' </summary>
    ''' <param name="str">String that will not be translated, but would like to take with the expressions in the language file</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function _NT(ByVal str As String) As String
        ' Same effect as _C; meant for text that is shown untranslated on purpose.
        Return str
    End Function

    ''' <summary>
    ''' The parameter overloads of _NT and _C behave like the matching _P overloads.
    ''' </summary>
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

    Public Function _NT(ByVal str As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String, ByVal p5 As String, ByVal p6 As String, ByVal p7 As String, ByVal p8 As String) As String
        Return Translation.ParamReplace(str, p1, p2, p3, p4, p5, p6, p7, p8)
    End Function

    Public Function _NT(ByVal str As String, ByVal p As Dictionary(Of String, String)) As String
        Return Translation.ParamReplace(str, p)
    End Function

    ''' <summary>
    ''' No translation 
    ''' also used to label strings to be translated by the lupdate command
    ''' </summary>
    ''' <param name="str">String that will not be translated, but would like to take with the expressions in the language file</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function _C(ByVal str As String) As String
        'Tag nur für String Lese Parser
        'Übersetzung von variablen dinamischen Strings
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

    Class Provider
        Implements ITranslationProvider

        ''' <summary>
        ''' Lets code that only knows ITranslationProvider start InitTranslation. Calls after the
        ''' first are ignored.
        ''' </summary>
        Public Sub Initialize(ByVal languages As List(Of String)) Implements ITranslationProvider.Initialize
            InitTranslation(languages)
        End Sub

    End Class
End Module
