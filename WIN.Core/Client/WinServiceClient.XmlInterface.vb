Imports GARNELIA.WIN.Client.Task
Imports GARNELIA.WIN.DTO

Namespace Client

    ''' <summary>The calls of the XML interface (export of states, import of data) and of the service's background tasks.</summary>
    Partial Public Class WinServiceClient

        Public Function GetXmlExportSetting() As XmlExportSetting
            Return Invoke(Of XmlExportSetting)("GetXmlExportSetting")
        End Function

        Public Sub SaveXmlExportSetting(setting As XmlExportSetting)
            Invoke(Of Object)("SaveXmlExportSetting", setting)
        End Sub

        Public Function GetXmlImportSetting() As XmlImportSetting
            Return Invoke(Of XmlImportSetting)("GetXmlImportSetting")
        End Function

        ''' <summary>Throws UserMessageException when the service refuses the setting.</summary>
        Public Sub SaveXmlImportSetting(setting As XmlImportSetting)
            Invoke(Of Object)("SaveXmlImportSetting", setting)
        End Sub

        Public Function GetXmlExportStateInfo() As XmlExportStateInfo
            Return Invoke(Of XmlExportStateInfo)("GetXmlExportStateInfo")
        End Function

        Public Function GetXmlImportStateInfo() As XmlImportStateInfo
            Return Invoke(Of XmlImportStateInfo)("GetXmlImportStateInfo")
        End Function

        ''' <summary>Starts an export now; XmlExportSyncEnd fetches its result.</summary>
        Public Function XmlExportSyncBegin() As TaskInfo
            Return Invoke(Of TaskInfo)("XmlExportSyncBegin")
        End Function

        Public Function XmlExportSyncEnd(taskId As Guid) As XmlExportSyncResult
            Return Invoke(Of XmlExportSyncResult)("XmlExportSyncEnd", taskId)
        End Function

        Public Function GetTaskInfo(taskId As Guid) As TaskInfo
            Return Invoke(Of TaskInfo)("GetTaskInfo", taskId)
        End Function

    End Class

End Namespace
