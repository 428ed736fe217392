Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.Forms
Imports GARNELIA.WIN.Resources

Module MainModule

    'globale Felder
    Friend Startup As StartupOptions

    Sub Main()
        Try
            'enable XP Styles
            Application.EnableVisualStyles()

            'initialisiere die Konfiguration ohne Datenbankkontakt
            Configuration.Initialize(ConfigurationMode.NoDatabase)

            WMain()

        Catch ex As Exception
            MsgBox(_NT("Subsequent error:") & vbCrLf & ex.ToString, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Nothing)
        End Try
    End Sub

    Private Sub WMain()
        'StartupParameter verarbeiten
        Startup = New StartupOptions(Environment.GetCommandLineArgs())

        'Prüfen, ob alle Parameter gefüllt sind
        If Startup.Report = "" Or Startup.Language = "" Then
            'Aufrufparameter ungültig
            MsgBox(_NT("Invalid command line"), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Nothing)
            Exit Sub
        End If

        'Culture für das Thema setzen, damit die Übersetzung funktioniert
        Try
            Dim languages As New List(Of String)
            languages.Add(Startup.Language)

            Translation.InitAssemblyFrom(_C("WIN.Core.dll"), languages)
            Translation.InitAssemblyFrom(_C("WIN.Core.Types.dll"), languages)
            Translation.InitAssemblyFrom(_C("ErrorReport.exe"), languages)
            Translation.SetThreadLanguage(Startup.Language)
        Catch
            'In case of an error, continue anyhow
        End Try

        'Versuchen, die Excptioninfos zu lesen
        Dim report As ExceptionReportInfo = ExceptionHandler.LoadFromFile(Startup.Report)

        If report.Exception.ClassName = GetType(VersionConflictException).Name Then
            MsgBox(report.Exception.Message, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Error, Nothing)
        Else
            'Fehlerdialog anzeigen
            Application.Run(New ErrorHandlerForm(Startup.Report, report))
        End If
    End Sub

End Module
