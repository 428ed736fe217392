Namespace Reporting
''' <summary>
''' Values are numbered from 0 in declaration order, so inserting a member shifts every later one.
''' </summary>
Public Enum ReportParameterType
    SingleLineText
    ''' <summary> Zur Verwendung mit einem 'DropDownList' </summary>
    ViewId
    ''' <summary> Zur Verwendung mit einem 'DropDownList' </summary>
    ShelfUnitId
    TimeRange
    DateTime
    ''' <summary> Zur Verwendung mit einem 'DropDownList' </summary>
    MaterialId
    ''' <summary> Zur Verwendung mit einem 'DropDownList' </summary>
    ShelfFieldId
    CheckBox
    Seperator
    Label
    DataExchangeStatusCode
    LongInteger
End Enum
End Namespace
