' Reads [slaveDevice] rows into SlaveDeviceProperties and chooses names for new slaves. Every
' lookup goes through GetSlaveDeviceFromDataRow, which turns a Nothing row into Nothing, and
' GetNewSlaveName reads that Nothing as "this name is free". A candidate name is also accepted
' when the device that holds it has the same MAC id.
Imports GARNELIA.WIN.DB.DTO
Imports GARNELIA.WIN.DB
Imports GARNELIA.WIN.Data

Namespace DB.BO
Public Class SlaveDevice
    Inherits BOBase

    Sub New(app As Application)
        MyBase.New(app)
    End Sub

    Public Function GetSlaveDevices(slaveIds As Integer()) As List(Of SlaveDeviceProperties)
        Dim res As New List(Of SlaveDeviceProperties)

        ' An empty array returns an empty list without querying, since IN () would not be valid
        ' SQL.
        If slaveIds.Count = 0 Then Return res

        ' The ids are integers, so joining them into the text adds only numbers and commas.
        Dim sql As String = Translate._C("SELECT * FROM [slaveDevice] WHERE [Id] IN (") & String.Join(",", slaveIds) & Translate._C(")")

        Dim dt = DB.GetDataTable(sql)
        For Each dr As DataRow In dt.Rows
            res.Add(GetSlaveDeviceFromDataRow(dr))
        Next
        Return res
    End Function

    Public Function GetSlaveDeviceFromName(name As String) As SlaveDeviceProperties
        Dim dr As DataRow = DB.GetDataRow(Translate._C("SELECT * FROM [slaveDevice] WHERE [slaveDevice].[name]=?"), name)
        Return GetSlaveDeviceFromDataRow(dr)

    End Function

    Public Function GetSlaveDevice(id As Integer) As SlaveDeviceProperties
        Dim dr As DataRow = DB.GetDataRow(Translate._C("SELECT * FROM [slaveDevice] WHERE [slaveDevice].[id]=?"), id)
        Return GetSlaveDeviceFromDataRow(dr)
    End Function

    Private Function GetSlaveDeviceFromDataRow(drSlave As DataRow) As SlaveDeviceProperties
        If drSlave Is Nothing Then Return Nothing

        Dim SlaveDTO As SlaveDeviceProperties = New SlaveDeviceProperties
        ' CShort throws if the stored id is outside the Short range.
        SlaveDTO.Id = CShort(drSlave(Translate._C("id")))
        SlaveDTO.MacId = drSlave(Translate._C("macId"))
        SlaveDTO.Name = drSlave(Translate._C("name"))
        SlaveDTO.Type = drSlave(Translate._C("type"))
        SlaveDTO.MasterId = drSlave(Translate._C("masterId"))

        Return SlaveDTO
    End Function

    ''' <summary>
    ''' PerformanceSlave devices default to Range display, and every other type defaults to Piece.
    ''' </summary>
    Public Function GetDefaultProductiveDisplayMode(deviceType As DeviceTypeEnum) As ProductiveDisplayStyle
        Select Case deviceType
            Case DeviceTypeEnum.PerformanceSlave
                Return ProductiveDisplayStyle.Range
            Case Else
                Return ProductiveDisplayStyle.Piece
        End Select
    End Function

    ''' <summary>
    ''' Tries the preferred name first, then a name built from the formatted MAC id, then numbered
    ''' names. It returns the first name that is free or already belongs to this MAC id. An unknown
    ''' device type throws ArgumentException before any lookup.
    ''' </summary>
    Public Function GetNewSlaveName(deviceType As DeviceTypeEnum, preferedName As String, slaveMacId As String) As String
        Dim formatString As String
        Dim i As Integer = 0

        Select Case deviceType
            Case DeviceTypeEnum.Slave
                formatString = Translate._T("%slave% %1")
            Case DeviceTypeEnum.PerformanceSlave
                formatString = Translate._T("%performanceslave% %1")
            Case DeviceTypeEnum.SlaveWinControl
                formatString = Translate._T("%slavecontrol% %1")
            Case Else
                Throw New ArgumentException()
        End Select

        If preferedName <> "" Then
            Dim slaveDeviceDTO As SlaveDeviceProperties = GetSlaveDeviceFromName(preferedName)
            If slaveDeviceDTO Is Nothing Then Return preferedName
            If slaveDeviceDTO.MacId = slaveMacId Then Return preferedName
        End If

        If slaveMacId <> "" Then
            preferedName = Translate._P(formatString, UtilOld.FormatMAC(slaveMacId))
            Dim slaveDeviceDTO As SlaveDeviceProperties = GetSlaveDeviceFromName(preferedName)
            If slaveDeviceDTO Is Nothing Then Return preferedName
            If slaveDeviceDTO.MacId = slaveMacId Then Return preferedName
        End If

        Dim device As SlaveDeviceProperties
        ' Numbering starts at 1; if names 1 and 2 belong to other MAC ids, the name for 3 is
        ' returned. With an empty slaveMacId, a device whose MacId is also empty counts as a
        ' match.
        Do
            i = i + 1
            preferedName = Translate._P(formatString, CStr(i))
            device = GetSlaveDeviceFromName(preferedName)
        Loop While device IsNot Nothing AndAlso device.MacId <> slaveMacId

        Return preferedName
    End Function

End Class
End Namespace
