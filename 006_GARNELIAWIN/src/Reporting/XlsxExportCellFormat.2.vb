Namespace Reporting
''' <summary>
''' Standard is 0, the value of an unassigned format. Members are numbered from 0 in declaration
''' order, so inserting one shifts every later value.
''' </summary>
Public Enum XlsxExportCellFormat
    ''' <summary> Default </summary>
    Standard
    ''' <summary> Prozent </summary>
    NumberPercent
    ''' <summary> 1 Nachkommastelle </summary>
    NumberOneDecimalPlace
    ''' <summary> 2 Nachkommastellen </summary>
    NumberTwoDecimalPlaces
    ''' <summary> "HH" </summary>
    Hours
    ''' <summary> "MM" </summary>
    Minutes
    ''' <summary> "ss" </summary>
    Seconds
    Pieces
    ''' <summary> time span format "h\/mm\/ss\.0" </summary>
    Second1Decimal
End Enum
End Namespace
