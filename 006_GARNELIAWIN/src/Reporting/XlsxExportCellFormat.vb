Namespace Reporting

  ''' <summary>
  ''' Format, which a Excel cell can have.
  ''' </summary>
  Public Enum XlsxExportCellFormat

    Standard

    NumberPercent

    NumberOneDecimalPlace

    NumberTwoDecimalPlaces

    Hours

    Minutes

    Seconds

    Second1Decimal

    Pieces

  End Enum

End Namespace
