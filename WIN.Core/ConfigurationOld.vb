Imports GARNELIA.WIN.Client
Imports GARNELIA.WIN.Data

''' <summary>The settings kept in the database ([setting]) and those of the earlier versions' form.</summary>
Public NotInheritable Class ConfigurationOld

    ''' <summary>The checksum (PasswordUtil) of the password that guards the settings; empty: none.</summary>
    Public Shared Function GetConfigPassword(db As SqlDatabase) As String
        Return db.GetSqlResult("SELECT TOP 1 [configPassword] FROM [setting] ORDER BY [Id] ASC", "")
    End Function

    Public Shared Sub SetConfigPassword(db As SqlDatabase, password As String)
        db.Execute("UPDATE [setting] SET [configPassword]=?", password)
    End Sub

    Public Shared Function GetCompanyName(db As SqlDatabase) As String
        Return db.GetSqlResult("SELECT TOP 1 [companyName] FROM [setting] ORDER BY [Id] ASC", "")
    End Function

    ''' <summary>The company logo of the reports (image file bytes); Nothing: none.</summary>
    Public Shared Function GetCompanyLogoRaw(db As SqlDatabase) As Byte()
        Dim row As DataRow = db.GetDataRow("SELECT TOP 1 [companyLogo] FROM [setting] ORDER BY [Id] ASC")
        Return If(row Is Nothing OrElse IsDBNull(row(0)), Nothing, DirectCast(row(0), Byte()))
    End Function

    Public Shared Function GetCompanyLogo(db As SqlDatabase) As Image
        Dim data As Byte() = GetCompanyLogoRaw(db)
        Return If(data Is Nothing, Nothing, Drawing.Util.ImageFromArray(data))
    End Function

    Public Shared Sub ResetCompanyLogo(db As SqlDatabase)
        db.Execute("UPDATE [setting] SET [companyLogo]=NULL")
    End Sub

    Public Shared Function IsNotifyMailEnabled(service As WinServiceClient) As Boolean
        Return service.IsNotifyMailEnabled()
    End Function

    ''' <summary>The entry the shift filters show first.</summary>
    Public Shared Property DefaultShiftComboboxEntry As DefaultShiftComboboxEntryOldOptions
        Get
            Return INI.GetValue(Configuration.UserConfigPath, "Settings", "DefaultShiftComboboxEntry", DefaultShiftComboboxEntryOldOptions.ApplyAll)
        End Get
        Set(value As DefaultShiftComboboxEntryOldOptions)
            INI.SetValue(Configuration.UserConfigPath, "Settings", "DefaultShiftComboboxEntry", value)
        End Set
    End Property

    Public Shared Function GetCSVFileFilter() As String
        Return "CSV-Dateien (*.csv)|*.csv|Alle Dateien (*.*)|*.*"
    End Function

End Class
