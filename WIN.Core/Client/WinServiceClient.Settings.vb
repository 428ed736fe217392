Imports GARNELIA.WIN.DTO

Namespace Client

    ''' <summary>The calls of the client's settings dialog.</summary>
    Partial Public Class WinServiceClient

        Public Function GetNotifyMailSetting() As NotifyMailSetting
            Return Invoke(Of NotifyMailSetting)("GetNotifyMailSetting")
        End Function

        Public Sub SaveNotifyMailSetting(setting As NotifyMailSetting)
            Invoke(Of Object)("SaveNotifyMailSetting", setting)
        End Sub

        ''' <summary>Deletes the master; its slaves stay, belonging to no master.</summary>
        Public Sub DeleteMasterDevice(masterId As Integer)
            Invoke(Of Object)("DeleteMasterDevice", masterId)
        End Sub

    End Class

End Namespace
