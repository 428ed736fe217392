Namespace Reporting

  ''' <summary>
  ''' Provides Xlsx-export options.
  ''' </summary>
  Public Class RawDataExportOptions

    ''' <summary>
    ''' Gets or sets whether only the raw-data will be exported.
    ''' </summary>
    ''' <value><c>True</c> if only the raw-data should be exported; otherwise, <c>false</c>.</value>
    Public Property OnlyRawDataExport As Boolean

    ''' <summary>
    ''' Gets or sets whether the column captions should be localized.
    ''' </summary>
    ''' <value><c>True</c> if localization should be used for the column captions; otherwise, <c>false</c>.</value>
    Public Property LocalizedColumnCaptions As Boolean

    ''' <summary>
    ''' Gets or sets whether date time should be exported as (ISO 8601)[https://de.wikipedia.org/wiki/ISO_8601] text.
    ''' </summary>
    ''' <value><c>True</c> if date time should be exported as ISO 8601; otherwise, <c>false</c>.</value>
    Public Property DateTimesAsISO8601 As Boolean

  End Class

End Namespace
