' Stand-in for the WIN service's XML interface: it keeps the export and import settings in the
' database ([config]) and reports the state of export and import from them; a manual export
' writes the slaves' lamp states into the export file.
Imports System.IO
Imports System.Xml.Linq
Imports GARNELIA.WIN
Imports GARNELIA.WIN.Client.Task
Imports GARNELIA.WIN.DTO
Imports Newtonsoft.Json

Partial Public Class WinService

    Public Function GetXmlExportSetting() As XmlExportSetting
        Return ReadXmlConfig(Of XmlExportSetting)("XmlExportSetting")
    End Function

    ''' <summary>Enabling the export starts its count of exported rows anew.</summary>
    Public Sub SaveXmlExportSetting(setting As XmlExportSetting)
        If setting.XmlExportEnabled AndAlso Not GetXmlExportSetting().XmlExportEnabled Then WriteXmlConfig("XmlExportedRowCount", 0)
        WriteXmlConfig("XmlExportSetting", setting)
    End Sub

    Public Function GetXmlImportSetting() As XmlImportSetting
        Return ReadXmlConfig(Of XmlImportSetting)("XmlImportSetting")
    End Function

    ''' <summary>The import is enabled only with folders that exist.</summary>
    Public Sub SaveXmlImportSetting(setting As XmlImportSetting)
        If setting.XmlImportEnabled AndAlso GetImportError(setting) IsNot Nothing Then Throw New UserMessageException(GetImportError(setting))
        WriteXmlConfig("XmlImportSetting", setting)
    End Sub

    ''' <summary>An enabled export works while the folder of its file exists.</summary>
    Public Function GetXmlExportStateInfo() As XmlExportStateInfo
        Dim setting As XmlExportSetting = GetXmlExportSetting()
        Dim dir As String = If(setting.XmlExportFileName = "", "", Path.GetDirectoryName(setting.XmlExportFileName))
        Dim working As Boolean = setting.XmlExportEnabled AndAlso Directory.Exists(dir)
        Return New XmlExportStateInfo With {.Enabled = setting.XmlExportEnabled, .Working = working, .ExportedRowCount = ReadXmlConfig(Of Integer)("XmlExportedRowCount"),
            .ErrorMessage = If(setting.XmlExportEnabled AndAlso Not working, String.Format("Das Verzeichnis der Exportdatei '{0}' existiert nicht.", dir), Nothing)}
    End Function

    ''' <summary>An enabled import works while its folders exist; the stand-in imports no files.</summary>
    Public Function GetXmlImportStateInfo() As XmlImportStateInfo
        Dim setting As XmlImportSetting = GetXmlImportSetting()
        Dim importError As String = If(setting.XmlImportEnabled, GetImportError(setting), Nothing)
        Return New XmlImportStateInfo With {.Enabled = setting.XmlImportEnabled, .Working = setting.XmlImportEnabled AndAlso importError Is Nothing, .ErrorMessage = importError}
    End Function

    ''' <summary>Writes the lamp states of all slaves into the export file, in the background.</summary>
    Public Function XmlExportSyncBegin() As TaskInfo
        Dim setting As XmlExportSetting = GetXmlExportSetting()
        Dim doc As New XDocument(New XElement("XmlExport", New XAttribute("systemId", setting.XmlExportSystemId), New XAttribute("time", Now),
            ReadSlaves("").Select(Function(s) New XElement("SlaveState", New XAttribute("id", s.Id), New XAttribute("name", s.Name),
                Enumerable.Range(1, 4).Select(Function(pos) New XAttribute("tier" & pos, GetDevice(s.Id).Tiers(pos - 1)))))))
        Return StartTask(Function()
                             Try
                                 doc.Save(setting.XmlExportFileName)
                                 Return New XmlExportSyncResult With {.SyncSuccessFull = True}
                             Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is ArgumentException
                                 Return New XmlExportSyncResult With {.ResultMessage = "Der XML-Export ist fehlgeschlagen.", .ResultDetails = ex.Message}
                             End Try
                         End Function)
    End Function

    Public Function XmlExportSyncEnd(id As Guid) As XmlExportSyncResult
        Dim result As XmlExportSyncResult = EndTask(Of XmlExportSyncResult)(id)
        If result.SyncSuccessFull Then WriteXmlConfig("XmlExportedRowCount", ReadXmlConfig(Of Integer)("XmlExportedRowCount") + ReadSlaves("").Count)
        Return result
    End Function

    Private Shared Function GetImportError(setting As XmlImportSetting) As String
        For Each folder As String In {setting.XmlImportDir, setting.XmlImportResultDir, setting.XmlImportArchiveDir}
            If Not Directory.Exists(folder) Then Return String.Format("Das Verzeichnis '{0}' existiert nicht.", folder)
        Next
        Return Nothing
    End Function

    Private Function ReadXmlConfig(Of T As New)(name As String) As T
        Dim value As String = mHost.DB.GetSqlResult("SELECT [value] FROM [config] WHERE [name]=?", "", name)
        Return If(value = "", New T, JsonConvert.DeserializeObject(Of T)(value))
    End Function

    Private Sub WriteXmlConfig(name As String, value As Object)
        mHost.DB.Execute("DELETE FROM [config] WHERE [name]=?", name)
        mHost.DB.Execute("INSERT INTO [config] ([name], [value]) VALUES (?, ?)", name, JsonConvert.SerializeObject(value))
    End Sub

End Class
