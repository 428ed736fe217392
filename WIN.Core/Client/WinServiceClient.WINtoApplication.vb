Imports GARNELIA.WIN.DTO

Namespace Client

    Partial Public Class WinServiceClient

        Private mClientSetting As ClientSetting

        ''' <summary>Nothing for a MAC id that no slave has.</summary>
        Public Function GetSlaveConfigByMacId(macId As String) As SlaveInfo
            Return Invoke(Of SlaveInfo)("GetSlaveConfigByMacId", macId)
        End Function

        ''' <summary>The client settings; with allowCached the copy read before serves.</summary>
        Public Function GetClientSetting(Optional allowCached As Boolean = False) As ClientSetting
            If Not allowCached OrElse mClientSetting Is Nothing Then mClientSetting = Invoke(Of ClientSetting)("GetClientSetting")
            Return mClientSetting
        End Function

    End Class

End Namespace
