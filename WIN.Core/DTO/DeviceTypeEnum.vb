''' <summary>The kinds of devices. Several product names stand for the same device kind.</summary>
Public Enum DeviceTypeEnum
    ''' <summary>[slaveDevice].[type] of a device not identified yet.</summary>
    Unknown = 0
    CENTRAL = 1
    CELL = 2
    GATEWAY = 3
    REPEATER = 4
    EXTENDEDCELL = 5
    EXTENDEDGATEWAY = 6
    EXTENDEDREPEATER = 7
    ' Product names of the kinds above; left out of XML, which takes one name per value.
    <Xml.Serialization.XmlIgnore> WIN_Profi_Net = CENTRAL
    <Xml.Serialization.XmlIgnore> WIN_R = CELL
    <Xml.Serialization.XmlIgnore> NetController = GATEWAY
    ' Slaves: a signal tower, and one whose tiers the WIN service switches.
    Slave = 10
    SlaveWinControl = 11
    ''' <summary>A slave that counts signals for orders.</summary>
    PerformanceSlave = 12
    ''' <summary>A machine that sends measured values (SPC) over MQTT.</summary>
    SpcMqttDevice = 13
End Enum

''' <summary>The radio approval region a device is built for.</summary>
Public Enum DeviceCountry
    Unknown = 0
    Europe = 1
    USA = 2
End Enum
