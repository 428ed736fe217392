Namespace DTO

    ''' <summary>The XML export of the WIN service: the file it writes and the system id it names there.</summary>
    Public Class XmlExportSetting
        Public Property XmlExportFileName As String = ""
        Public Property XmlExportSystemId As String = ""
        Public Property XmlExportEnabled As Boolean
    End Class

    ''' <summary>The XML import of the WIN service: the folders it reads, answers into and archives to.</summary>
    Public Class XmlImportSetting
        Public Property XmlImportDir As String = ""
        Public Property XmlImportResultDir As String = ""
        Public Property XmlImportArchiveDir As String = ""
        Public Property XmlImportArchiveDaysToKeep As Integer = 30
        Public Property XmlImportEnabled As Boolean
    End Class

    ''' <summary>Working is False while an enabled export fails (ErrorMessage says why).</summary>
    Public Class XmlExportStateInfo
        Public Property Enabled As Boolean
        Public Property Working As Boolean
        Public Property ErrorMessage As String
        Public Property ExportedRowCount As Integer
        Public Property QueuedRowsCount As Integer
    End Class

    ''' <summary>Working is False while an enabled import fails (ErrorMessage says why).</summary>
    Public Class XmlImportStateInfo
        Public Property Enabled As Boolean
        Public Property Working As Boolean
        Public Property ErrorMessage As String
        Public Property ImportedRowCount As Integer
    End Class

    Public Class XmlExportSyncResult
        Public Property SyncSuccessFull As Boolean
        Public Property ResultMessage As String
        Public Property ResultDetails As String
    End Class

End Namespace
