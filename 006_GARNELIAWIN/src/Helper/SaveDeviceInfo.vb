' Holds one device's settings as plain mutable properties: identifiers, a type defaulting to
' Slave, a firmware revision defaulting to a shared constant, and tier entries.
Namespace Helper
  Public Class SaveDeviceInfo

    Public Sub New()
    End Sub

    Public Property MacId As String = ""
    Public Property Name As String = ""
    Public Property DeviceType As DeviceTypeEnum = DeviceTypeEnum.Slave
    Public Property MasterId As Short
    Public Property FWRevision As UInt16 = Data.FieldDefinitions.SlaveFwRevisionDefaultValue


    Public Property TierInfos As New List(Of SaveDeviceTierInfo)
    ''' <summary>
    ''' Nullable, so an unset display mode stays distinct from zero.
    ''' </summary>
    Public Property DisplayMode As Integer?
    Public Property ProductiveOffState As Integer
    Public Property ProductiveErrorState As Integer

  End Class
End Namespace
