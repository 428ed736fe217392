' Base class for one CSV column. Each subclass fixes its parse rules in its constructor and
' overrides SetValue, which calls ParseValue and stores the result on an OrderProperties.
' ParseValue substitutes the default for an empty cell and then validates by Type. Text is checked
' by length, Time is returned as total minutes, and Numeric is checked by pattern and digit limits
' and returned as Decimal.
Imports System.Globalization
Imports GARNELIA.WIN.Common
Imports GARNELIA.WIN.DTO


Namespace DB.DTO.CSV
Public MustInherit Class FieldDefinition

    ''' <summary>
    ''' maxLength is read only for Text, and totalDigits and decimalDigits only for Numeric. Time
    ''' uses none of the three.
    ''' </summary>
    Public Sub New(type As CSVFieldType, defaultValue As String, maxLength As Integer, totalDigits As Integer, decimalDigits As Integer)
        mType = type
        mDefaultValue = defaultValue
        mMaxLength = maxLength
        mTotalDigits = totalDigits
        mDecimalDigits = decimalDigits
    End Sub


    ''' <summary>
    ''' Taken from the runtime subclass, for example "Quantity", and upper-cased by the exceptions
    ''' that report it.
    ''' </summary>
    Public ReadOnly Property Name As String
        Get
            Return Me.GetType.Name
        End Get
    End Property


    Private mType As CSVFieldType

    Public ReadOnly Property Type As CSVFieldType
        Get
            Return mType
        End Get
    End Property


    Private mDefaultValue As String

    Public ReadOnly Property DefaultValue As String
        Get
            Return mDefaultValue
        End Get
    End Property


    Private mMaxLength As Integer

    Public ReadOnly Property MaxLength As Integer
        Get
            Return mMaxLength
        End Get
    End Property


    Private mTotalDigits As Integer

    Public ReadOnly Property TotalDigits As Integer
        Get
            Return mTotalDigits
        End Get
    End Property


    Private mDecimalDigits As Integer

    Public ReadOnly Property DecimalDigits As Integer
        Get
            Return mDecimalDigits
        End Get
    End Property


    Public Overridable Function ParseValue(value As String, rowNumber As Integer) As Object

        ' VB's = treats Nothing like "", so a missing cell also gets the default. The default then
        ' passes through the same validation as any other value.
        If value = "" Then value = DefaultValue

        Select Case Type

            Case CSVFieldType.Text

                Dim textValue As String = value
                If textValue.Length > MaxLength Then Throw New MaxFieldLengthException(rowNumber, Name, MaxLength)

                Return textValue

            Case CSVFieldType.Time

                If Not Text.RegularExpressions.Regex.IsMatch(value, _C("^[0-9]{1,}\:[0-5][0-9]$")) Then
                    Throw New InvalidTimeException(rowNumber, Name)
                End If

                ' A value matching the literal pattern holds exactly one colon. For example,
                ' "2:05" gives hours "2" and minutes "05" and returns 125.
                Dim minutes As String = value.Substring(value.IndexOf(":") + 1)
                Dim hours As String = value.Substring(0, value.IndexOf(":"))

                ' An hour part too large for Integer makes Integer.Parse throw OverflowException
                ' rather than a CSVException.
                Return Integer.Parse(hours) * 60 + Integer.Parse(minutes)

            Case CSVFieldType.Numeric

                If Not Text.RegularExpressions.Regex.IsMatch(value, _C("^(([0-9]{1,})|([0-9]{1,}\.[0-9]{1,}))$")) Then
                    Throw New InvalidValueException(rowNumber, Name)
                End If

                ' Example with DecimalDigits 3: "12.3456" has four decimals and raises
                ' TooManyDecimalsException, while "12.345" passes on.
                If value.IndexOf(".") <> -1 Then

                    Dim decimals As String = value.Substring(value.IndexOf(".") + 1)

                    If decimals.Length > DecimalDigits Then
                        Throw New TooManyDecimalsException(rowNumber, Name, DecimalDigits)
                    End If
                End If

                ' Counts the digits on both sides of the point. With TotalDigits 18,
                ' "1234567890123456.78" has 18 digits and passes.
                If value.Replace(".", "").Length > TotalDigits Then
                    Throw New InvalidValueException(rowNumber, Name)
                End If

                Dim dec As Decimal

                ' The invariant culture reads '.' as the decimal point whatever the user's
                ' regional settings are.
                If Not Decimal.TryParse(value, NumberStyles.AllowDecimalPoint, CultureInfo.InvariantCulture, dec) Then
                    Throw New InvalidValueException(rowNumber, Name)
                End If

                Return dec

            Case Else
                Throw New ArgumentException

        End Select

    End Function


    ''' <summary>
    ''' Implementations parse value, use rowNumber for error messages and write the result to order.
    ''' app gives access to lookups such as Machine's device search.
    ''' </summary>
    Public MustOverride Sub SetValue(app As Application, order As OrderProperties, value As String, rowNumber As Integer)

End Class
End Namespace
