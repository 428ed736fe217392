Imports System.IO
Imports System.Threading
Imports GARNELIA.WIN.DTO
Imports Xunit

''' <summary>The jobs of ErrorReport.exe (003) on reports that ExceptionHandler writes.</summary>
Public Class ErrorReportTests

    ''' <summary>
    ''' A folder under the temp path that carries this process's id, so test runs in other processes
    ''' write their reports elsewhere. Both SaveCopiesReportToChosenFile and the shared constructor
    ''' use it.
    ''' </summary>
    Private Shared ReadOnly DataDir As String = Path.Combine(Path.GetTempPath(), "ErrorReport.Tests." & Process.GetCurrentProcess().Id)

    ''' <summary>
    ''' The data-folder variable must be set before Configuration.Initialize reads it. The shared
    ''' constructor runs once, before the class is first used, so every test here writes its reports
    ''' into DataDir.
    ''' </summary>
    Shared Sub New()
        Environment.SetEnvironmentVariable(Configuration.DATA_DIR_VARIABLE, DataDir)
        Configuration.Initialize(ConfigurationMode.NoDatabase)
    End Sub

    ''' <summary>A report for a real nested exception, as ExceptionHandler writes it.</summary>
    Private Shared Function WriteNestedReport() As String
        ' The exceptions are really thrown so that both carry stack frames. The outer one holds
        ' the IOException as InnerException, giving a two-level chain. The line feed in the inner
        ' message checks that a multi-line message survives the round trip.
        Try
            Try
                Throw New IOException("Datei fehlt" & vbLf & "zweite Zeile")
            Catch inner As Exception
                Throw New InvalidOperationException("Laden fehlgeschlagen", inner)
            End Try
        Catch ex As Exception
            ' WriteReport returns the path of the report file it wrote. The callers pass that path
            ' to LoadFromFile, to the form, or to File.ReadAllBytes.
            Return ExceptionHandler.WriteReport(ex)
        End Try
        Return Nothing
    End Function

    <Fact>
    Public Sub ReportIsReadBackWithChainAndFrames()
        ' The file is parsed back, and the chain is followed through InnerException.
        Dim report As ExceptionReportInfo = ExceptionHandler.LoadFromFile(WriteNestedReport())

        Assert.Equal("InvalidOperationException", report.Exception.ClassName)
        Assert.Equal("IOException", report.Exception.InnerException.ClassName)
        Assert.Equal("Datei fehlt" & vbLf & "zweite Zeile", report.Exception.InnerException.Message)
        ' The IOException was thrown inside WriteNestedReport, so one of its frames must name that
        ' method and this class as its module.
        Assert.Contains(report.Exception.InnerException.StackFrames, Function(f) f.Method = NameOf(WriteNestedReport) AndAlso f.ModuleName = NameOf(ErrorReportTests))
    End Sub

    <Fact>
    Public Sub FormShowsMessageAndDetails()
        Dim file As String = WriteNestedReport()
        ' The form gets both the file path and the parsed report. Before Details is clicked, it
        ' shows only the outer message.
        Using form As New ErrorHandlerForm(file, ExceptionHandler.LoadFromFile(file))
            Assert.Equal("Laden fehlgeschlagen", form.MessageText.Text)
            ' PerformClick does nothing on a control that cannot be selected, so the form must be
            ' shown first.
            form.Show()
            ' Details replaces the text with the whole chain. Each exception is prefixed by its
            ' class in brackets, the exceptions are separated by CRLF, and frames appear with
            ' namespace-qualified method names. The button is then hidden.
            form.DetailButton.PerformClick()

            Dim text As String = form.MessageText.Text
            Assert.StartsWith("(InvalidOperationException) Laden fehlgeschlagen", text)
            Assert.Contains(vbCrLf & "(IOException) Datei fehlt", text)
            Assert.Contains("GARNELIA.WIN.Tests.ErrorReportTests.WriteNestedReport()", text)
            Assert.False(form.DetailButton.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub SaveCopiesReportToChosenFile()
        Dim file As String = WriteNestedReport()
        Dim target As String = Path.Combine(DataDir, "gespeichert.xml")
        Using form As New ErrorHandlerForm(file, ExceptionHandler.LoadFromFile(file))
            ' Shown so that SaveButton.PerformClick takes effect.
            form.Show()
            ' Answers the save dialog as a user would: the file name, then Save.
            Dim answer As EventHandler = Nothing
            ' The save dialog is modal, so PerformClick on SaveButton returns only after the
            ' dialog closes. This Idle handler runs inside the dialog's message loop and takes the
            ' dialog to be the last open form other than the report form. It then types the target
            ' path into the first editable combo box and clicks the button whose text, without
            ' mnemonic ampersands, is Save.
            answer = Sub()
                         Dim dialog As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f IsNot form)
                         ' Idle can fire before the dialog is open. Returning while still hooked
                         ' lets a later Idle try again.
                         If dialog Is Nothing Then Return
                         ' Unhooked before answering, so the dialog is answered only once.
                         RemoveHandler Application.Idle, answer
                         Dim controls As List(Of Control) = AllControls(dialog)
                         controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = target
                         controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
                     End Sub
            AddHandler Application.Idle, answer
            form.SaveButton.PerformClick()

            ' The chosen file must be a byte-for-byte copy of the report, and saving disables the
            ' Save button.
            Assert.Equal(IO.File.ReadAllBytes(file), IO.File.ReadAllBytes(target))
            Assert.False(form.SaveButton.Enabled)
        End Using
    End Sub

    ''' <summary>
    ''' Lists every descendant depth-first: each child, then its own descendants. The parent itself
    ''' is not included.
    ''' </summary>
    Private Shared Function AllControls(parent As Control) As List(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c))).ToList()
    End Function

    ''' <summary>Starts ErrorReport.exe as its user does and lists the windows it opens.</summary>
    Private Shared Function RunAndListWindows(arguments As String) As String
        Dim exe As String = Path.Combine(Configuration.ApplicationDir, "ErrorReport.exe")
        Application.DoEvents()
        ' The built program is run under mono with standard error redirected, so a crash can be
        ' returned instead of a window list.
        Using p As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """ " & arguments) With {.UseShellExecute = False, .RedirectStandardError = True})
            Dim windows As String = ""
            ' Polls up to 60 times at half-second intervals, about 30 seconds, listing the X
            ' window tree with xwininfo. It stops once a window named OK or Details appears. The
            ' names are matched with their quotes, as the tree prints them.
            For i As Integer = 1 To 60
                Thread.Sleep(500)
                Using tree As Process = Process.Start(New ProcessStartInfo("xwininfo", "-root -tree") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                    windows = tree.StandardOutput.ReadToEnd()
                End Using
                If windows.Contains("""OK""") OrElse windows.Contains("""Details""") Then Exit For
            Next
            ' If the program has already exited, its error output is returned, so the caller's
            ' assertions see that text. Otherwise the program is killed and the last window list
            ' is returned.
            If p.HasExited Then Return p.StandardError.ReadToEnd()
            p.Kill()
            Return windows
        End Using
    End Function

    <Fact>
    Public Sub VersionConflictShowsOnlyMessageBox()
        ' A report of a VersionConflictException must lead to a plain message box with OK and no
        ' Details button.
        Dim file As String = ExceptionHandler.WriteReport(New VersionConflictException("Datenbank ist neuer"))
        Dim windows As String = RunAndListWindows("/REPORT """ & file & """ /LANGUAGE de")

        Assert.Contains("""OK""", windows)
        Assert.DoesNotContain("""Details""", windows)
    End Sub

    <Fact>
    Public Sub CommandLineWithoutReportIsRefused()
        ' Without /REPORT, the parsed Report is the empty string. The started program then shows
        ' only a message box.
        Assert.Equal("", New StartupOptions({"ErrorReport.exe", "/LANGUAGE", "de"}).Report)
        Dim windows As String = RunAndListWindows("/language de")

        Assert.Contains("""OK""", windows)
        Assert.DoesNotContain("""Details""", windows)
    End Sub

End Class
