' Loads and saves the per-slave popup notification settings as an XML-serialized list, upgrading
' an older file format once. When the legacy file exists it takes precedence: it is read,
' converted, written to the current file and then deleted, so later loads read the current file.
' Without either file, an empty list is returned. All members are shared, and the private
' constructor prevents instances.
Option Explicit On
Option Strict On

Imports System.IO
Imports System.Xml.Serialization
Imports GARNELIA.WIN.DB.DTO

Public NotInheritable Class NotifyPopupSettingStore
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Saving happens before the legacy file is deleted, so if writing the new file throws, the
    ''' legacy file stays for the next attempt. An existing current-format file is overwritten by
    ''' the converted legacy data.
    ''' </summary>
    Public Shared Function LoadAndUpgradeUserSettings() As List(Of SlaveNotifyConfig)
        Dim oLegacyFileName As String = Configuration.GetLegacyNotifyPopupConfigFile()
        If File.Exists(oLegacyFileName) Then
            Dim oResult As List(Of SlaveNotifyConfig) = LoadFromFileV1(oLegacyFileName)
            SaveUserSettings(oResult)
            File.Delete(oLegacyFileName)
            Return oResult
        End If

        Dim oFileName As String = Configuration.GetNotifyPopupConfigFile()
        If File.Exists(oFileName) Then
            Return LoadFromFileV2(oFileName)
        End If

        Return New List(Of SlaveNotifyConfig)
    End Function

    ''' <summary>
    ''' Each old on/off tier flag becomes either every state or no state; e.g. NotifyTier3 True
    ''' gives NotifyStateTier3.NotifyValue = NotifySlaveState.All, and False gives 0. Slave id and
    ''' time offset are copied unchanged.
    ''' </summary>
    Private Shared Function LoadFromFileV1(ByVal fileName As String) As List(Of SlaveNotifyConfig)
        Dim oSerializer = New XmlSerializer(GetType(List(Of DB.DTO.Legacy.SlaveNotifyConfig)))
        Dim oOldConfig As List(Of DB.DTO.Legacy.SlaveNotifyConfig)
        Dim oResult = New List(Of SlaveNotifyConfig)

        Log.Info(_P("%1.%2: Lade Legacy-Konfiguration von '%3'", "NotifyPopupSettingStore", "LoadFromFileV1", fileName))
        Using oReader = New StreamReader(fileName)
            oOldConfig = DirectCast(oSerializer.Deserialize(oReader), List(Of DB.DTO.Legacy.SlaveNotifyConfig))
            oReader.Close()
        End Using

        For Each config In oOldConfig
            Dim newConfig As New SlaveNotifyConfig
            newConfig.SlaveId = config.SlaveId
            newConfig.NotifyTimeOffset = config.NotifyTimeOffset

            newConfig.NotifyStateTier1.NotifyValue = If(config.NotifyTier1, NotifySlaveState.All, CType(0, NotifySlaveState))
            newConfig.NotifyStateTier2.NotifyValue = If(config.NotifyTier2, NotifySlaveState.All, CType(0, NotifySlaveState))
            newConfig.NotifyStateTier3.NotifyValue = If(config.NotifyTier3, NotifySlaveState.All, CType(0, NotifySlaveState))
            newConfig.NotifyStateTier4.NotifyValue = If(config.NotifyTier4, NotifySlaveState.All, CType(0, NotifySlaveState))

            oResult.Add(newConfig)
        Next

        Return oResult
    End Function

    ''' <summary>
    ''' Deserialization errors are not caught here and reach the caller of
    ''' LoadAndUpgradeUserSettings.
    ''' </summary>
    Private Shared Function LoadFromFileV2(ByVal fileName As String) As List(Of SlaveNotifyConfig)
        Dim oSerializer = New XmlSerializer(GetType(List(Of SlaveNotifyConfig)))

        Log.Info(_P("%1.%2: Lade Konfiguration von '%3'", "NotifyPopupSettingStore", "LoadFromFileV2", fileName))
        Using oReader = New StreamReader(fileName)
            Return DirectCast(oSerializer.Deserialize(oReader), List(Of SlaveNotifyConfig))
        End Using
    End Function

    Public Shared Sub SaveUserSettings(ByVal config As List(Of GARNELIA.WIN.DB.DTO.SlaveNotifyConfig))
        SaveToFile(config, Configuration.GetNotifyPopupConfigFile())
    End Sub

    ''' <summary>
    ''' The StreamWriter replaces any existing content of the file, so each save writes the full
    ''' list.
    ''' </summary>
    Private Shared Sub SaveToFile(ByVal config As List(Of SlaveNotifyConfig), ByVal fileName As String)
        Dim oSerializer = New XmlSerializer(GetType(List(Of SlaveNotifyConfig)))
        Log.Info(_P("%1.%2: Speichere Konfiguration in '%3'", "NotifyPopupSettingStore", "SaveToFile", fileName))
        Using oWriter = New StreamWriter(fileName)
            oSerializer.Serialize(oWriter, config)
            oWriter.Close()
        End Using
    End Sub
End Class
