' Declares the exceptions raised while importing orders from a CSV file, covering file access and
' header problems, per-row parse and range errors, user cancellation and a file without order
' rows. Every class derives from a MustInherit CSVException, which derives from Exception. Each
' subclass repeats the usual constructor set (message, message plus inner, serialization) and
' forwards it to the base. Subclasses tied to a row or field add a constructor that passes a
' German message text, with the row number, field name or limit, to _T and hands the result to
' Exception. Where a message without context would say little, the parameterless constructor is an
' Obsolete error, so callers must supply the details.
Imports System.Runtime.Serialization
Imports GARNELIA.WIN.Common

Namespace DB.DTO.CSV
''' <summary>
''' Abstract root of the family. Its constructors are Protected, so only subclasses create
''' instances, and one catch of CSVException handles every case declared here.
''' </summary>
<Serializable>
Public MustInherit Class CSVException
    Inherits Exception


    Protected Sub New()
    End Sub


    Protected Sub New(message As String)
        MyBase.New(message)
    End Sub


    Protected Sub New(message As String, inner As Exception)
        MyBase.New(message, inner)
    End Sub


    ''' <summary>
    ''' Serialization constructor used when the exception is rebuilt from SerializationInfo. Each
    ''' Serializable subclass declares its own because constructors are not inherited in VB.
    ''' </summary>
    Protected Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub

End Class


''' <summary>
''' Inherits CSVException, not System.IO.FileNotFoundException, so a handler for the System.IO type
''' does not catch it. Code inside this namespace that writes FileNotFoundException unqualified gets
''' this class.
''' </summary>
<Serializable>
Public Class FileNotFoundException
    Inherits CSVException


    Public Sub New()
        ' The parameterless form supplies a fixed German message through _T, saying the file was
        ' not found. The other overloads use the caller's message instead.
        MyBase.New(_T("Die CSV-Datei wurde nicht gefunden."))
    End Sub


    Public Sub New(message As String)
        MyBase.New(message)
    End Sub


    Public Sub New(message As String, inner As Exception)
        MyBase.New(message, inner)
    End Sub


    Protected Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub

End Class


<Serializable>
Public Class OpenFileException
    Inherits CSVException


    Public Sub New()
        ' The default text says the file could not be opened read-only and asks the user to make
        ' sure no other program has it open.
        MyBase.New(_T("Die CSV-Datei konnte nicht schreibgeschützt geöffnet werden. Stellen Sie sicher, dass die Datei von keinem anderen Programm geöffnet ist."))
    End Sub


    Public Sub New(message As String)
        MyBase.New(message)
    End Sub


    Public Sub New(message As String, inner As Exception)
        MyBase.New(message, inner)
    End Sub


    Protected Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub

End Class


<Serializable>
Public Class NoHeaderException
    Inherits CSVException


    Public Sub New()
        ' The default text reports that the first line of the file holds no field definition.
        MyBase.New(_T("Die CSV-Datei enthält keine Felddefinition in der ersten Zeile."))
    End Sub


    Public Sub New(message As String)
        MyBase.New(message)
    End Sub


    Public Sub New(message As String, inner As Exception)
        MyBase.New(message, inner)
    End Sub


    Protected Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub

End Class


<Serializable>
Public Class NoValidHeaderException
    Inherits CSVException

    ''' <summary>
    ''' The Obsolete attribute has its error flag set, so any call to this constructor is a compile
    ''' error and callers must name the offending field.
    ''' </summary>
    <Obsolete("Use parameterized constructor", True)>
    Public Sub New()
    End Sub

    Public Sub New(fieldName As String)
        ' The field name is upper-cased with the invariant culture before it reaches _T, so
        ' "quantity" appears as "QUANTITY". A Nothing fieldName throws NullReferenceException at
        ' this point. There is no message-only overload, so New(someText) resolves here and treats
        ' the text as a field name.
        MyBase.New(_T("Die Felddefinition in der CSV-Datei enthält ungültige Feldnamen (Feld '%1').", fieldName.ToUpperInvariant))
    End Sub


    Public Sub New(message As String, inner As Exception)
        MyBase.New(message, inner)
    End Sub


    Protected Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub

End Class


<Serializable>
Public Class DuplicateHeaderFieldException
    Inherits CSVException

    <Obsolete("Use parameterized constructor", True)>
    Public Sub New()
    End Sub

    Public Sub New(fieldName As String)
        ' Same shape as NoValidHeaderException: the duplicated field name is upper-cased, and a
        ' single string argument is always taken as that name.
        MyBase.New(_T("Die Felddefinition in der CSV-Datei enthält das Feld '%1' doppelt.", fieldName.ToUpperInvariant))
    End Sub


    Public Sub New(message As String, inner As Exception)
        MyBase.New(message, inner)
    End Sub


    Protected Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub

End Class


<Serializable>
Public Class InvalidSeperatorException
    Inherits CSVException


    Public Sub New()
        ' The default text says the field separator of the file could not be determined.
        MyBase.New(_T("Das Feldtrennzeichen in der CSV-Datei konnte nicht ermittelt werden."))
    End Sub


    Public Sub New(message As String)
        MyBase.New(message)
    End Sub


    Public Sub New(message As String, inner As Exception)
        MyBase.New(message, inner)
    End Sub


    Protected Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub

End Class


<Serializable>
Public Class NoEndDelimiterException
    Inherits CSVException

    <Obsolete("Use parameterized constructor", True)>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' With both a String and an Integer one-argument constructor, the argument's type picks the
    ''' overload. New(12) builds the row-numbered text, and New("text") uses the text as given.
    ''' </summary>
    Public Sub New(message As String)
        MyBase.New(message)
    End Sub

    Public Sub New(row As Integer)
        MyBase.New(_T("Eine Zeichenfolge in der CSV-Datei wurde nicht abgeschlossen (Zeile %1).", row))
    End Sub


    Public Sub New(message As String, inner As Exception)
        MyBase.New(message, inner)
    End Sub


    Protected Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub

End Class


<Serializable>
Public Class CharAfterEndDelimiterException
    Inherits CSVException

    <Obsolete("Use parameterized constructor", True)>
    Public Sub New()
    End Sub

    Public Sub New(message As String)
        MyBase.New(message)
    End Sub

    Public Sub New(row As Integer)
        ' Row-numbered message saying a further character followed the end of a quoted string.
        MyBase.New(_T("In der CSV-Datei wurde nach dem Abschluss einer Zeichenfolge noch ein weiteres Zeichen gefunden (Zeile %1).", row))
    End Sub


    Public Sub New(message As String, inner As Exception)
        MyBase.New(message, inner)
    End Sub


    Protected Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub

End Class


<Serializable>
Public Class FieldCountException
    Inherits CSVException

    <Obsolete("Use parameterized constructor", True)>
    Public Sub New()
    End Sub

    Public Sub New(message As String)
        MyBase.New(message)
    End Sub

    Public Sub New(row As Integer)
        ' Row-numbered message saying the row's field count does not match the header's field
        ' definition.
        MyBase.New(_T("Die Anzahl der Felder in der CSV-Datei stimmt nicht mit der Felddefinition überein (Zeile %1).", row))
    End Sub


    Public Sub New(message As String, inner As Exception)
        MyBase.New(message, inner)
    End Sub


    Protected Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub

End Class


<Serializable>
Public Class MaxFieldLengthException
    Inherits CSVException

    <Obsolete("Use parameterized constructor", True)>
    Public Sub New()
    End Sub

    Public Sub New(message As String)
        MyBase.New(message)
    End Sub

    Public Sub New(rowNumber As Integer, fieldName As String, maxLength As Integer)
        ' Raised by FieldDefinition.ParseValue when a Text value is longer than MaxLength. The
        ' arguments go to _T in the order row, upper-cased field name, limit.
        MyBase.New(_T("Die maximale Anzahl von %3 Zeichen in diesem Feld wird überschritten (Zeile %1, Feld %2).", rowNumber, fieldName.ToUpperInvariant, maxLength))
    End Sub


    Public Sub New(message As String, inner As Exception)
        MyBase.New(message, inner)
    End Sub


    Protected Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub

End Class


<Serializable>
Public Class InvalidValueException
    Inherits CSVException

    <Obsolete("Use parameterized constructor", True)>
    Public Sub New()
    End Sub

    Public Sub New(message As String)
        MyBase.New(message)
    End Sub

    Public Sub New(rowNumber As Integer, fieldName As String)
        ' Raised by FieldDefinition.ParseValue for three failures: a Numeric value that fails the
        ' pattern, one with more digits than TotalDigits, or one Decimal.TryParse rejects.
        MyBase.New(_T("Das Zahlenformat ist ungültig (Zeile %1, Feld %2).", rowNumber, fieldName.ToUpperInvariant))
    End Sub


    Public Sub New(message As String, inner As Exception)
        MyBase.New(message, inner)
    End Sub


    Protected Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub

End Class


<Serializable>
Public Class TooManyDecimalsException
    Inherits CSVException

    <Obsolete("Use parameterized constructor", True)>
    Public Sub New()
    End Sub

    Public Sub New(message As String)
        MyBase.New(message)
    End Sub

    Public Sub New(rowNumber As Integer, fieldName As String, maxDecimals As Integer)
        ' Raised by FieldDefinition.ParseValue when the digits after the point outnumber
        ' DecimalDigits. For example, "1.2345" against a limit of 3 reports 3.
        MyBase.New(_T("Das Zahlenformat ist ungültig, es dürfen maximal %3 Nachkommastellen verwendet werden (Zeile %1, Feld %2).", rowNumber, fieldName.ToUpperInvariant, maxDecimals))
    End Sub


    Public Sub New(message As String, inner As Exception)
        MyBase.New(message, inner)
    End Sub


    Protected Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub

End Class


<Serializable>
Public Class InvalidTimeException
    Inherits CSVException

    <Obsolete("Use parameterized constructor", True)>
    Public Sub New()
    End Sub

    Public Sub New(message As String)
        MyBase.New(message)
    End Sub

    Public Sub New(rowNumber As Integer, fieldName As String)
        ' Raised by FieldDefinition.ParseValue when a Time value does not match its hours:minutes
        ' pattern.
        MyBase.New(_T("Das Zeitformat ist ungültig, verwenden Sie bitte das Format HH:MM (Zeile %1, Feld %2).", rowNumber, fieldName.ToUpperInvariant))
    End Sub


    Public Sub New(message As String, inner As Exception)
        MyBase.New(message, inner)
    End Sub


    Protected Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub

End Class


<Serializable>
Public Class SaveOrderException
    Inherits CSVException

    <Obsolete("Use parameterized constructor", True)>
    Public Sub New()
    End Sub

    Public Sub New(message As String)
        MyBase.New(message)
    End Sub

    Public Sub New(rowNumber As Integer, usermessage As String)
        ' The two text pieces are joined with two line breaks into one string before _T sees it,
        ' which puts the reason in its own paragraph. usermessage is passed as given, not
        ' upper-cased.
        MyBase.New(_T("Der Auftrag konnte nicht gespeichert werden (Zeile %1)." & vbCrLf & vbCrLf &
                      "Begründung: %2.", rowNumber, usermessage))
    End Sub


    Public Sub New(message As String, inner As Exception)
        MyBase.New(message, inner)
    End Sub


    Protected Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub

End Class


<Serializable>
Public Class UnknownSlaveException
    Inherits CSVException

    <Obsolete("Use parameterized constructor", True)>
    Public Sub New()
    End Sub

    Public Sub New(message As String)
        MyBase.New(message)
    End Sub

    Public Sub New(rowNumber As Integer, fieldName As String, slaveName As String)
        ' Raised by Machine.SetValue when the device lookup by name returns Nothing. The field
        ' name is upper-cased, but slaveName is passed unchanged.
        MyBase.New(_T("Es ist keine Maschine mit der Bezeichnung '%3' vorhanden (Zeile %1, Feld %2).", rowNumber, fieldName.ToUpperInvariant, slaveName))
    End Sub


    Public Sub New(message As String, inner As Exception)
        MyBase.New(message, inner)
    End Sub


    Protected Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub

End Class


<Serializable>
Public Class NoCounterSlaveException
    Inherits CSVException

    <Obsolete("Use parameterized constructor", True)>
    Public Sub New()
    End Sub

    Public Sub New(message As String)
        MyBase.New(message)
    End Sub

    Public Sub New(rowNumber As Integer, fieldName As String, slaveName As String)
        ' Raised by Machine.SetValue when the named device exists but its Type is not
        ' DeviceTypeEnum.PerformanceSlave.
        MyBase.New(_T("Der %slave% mit der Bezeichnung '%3' hat keinen Zählereingang. Bitte verwenden Sie einen %performanceslave% (Zeile %1, Feld %2).", rowNumber, fieldName.ToUpperInvariant, slaveName))
    End Sub


    Public Sub New(message As String, inner As Exception)
        MyBase.New(message, inner)
    End Sub


    Protected Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub

End Class


<Serializable>
Public Class CSVMaxQuantityException
    Inherits CSVException

    <Obsolete("Use parameterized constructor", True)>
    Public Sub New()
    End Sub

    Public Sub New(message As String)
        MyBase.New(message)
    End Sub

    Public Sub New(rowNumber As Integer, fieldName As String, maxAmount As Decimal)
        ' Unlike its siblings, the limit is the first argument and the field name is passed
        ' without upper-casing. Quantity.SetValue passes its MaxQuantity of 99999999.
        MyBase.New(_T("Die Stückzahl für einen Auftrag darf %1 Stk. nicht überschreiten (Zeile %2, Feld %3).", maxAmount, rowNumber, fieldName))
    End Sub


    Public Sub New(message As String, inner As Exception)
        MyBase.New(message, inner)
    End Sub


    Protected Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub

End Class


<Serializable>
Public Class CSVUserCancelException
    Inherits CSVException


    Public Sub New()
        ' The default text says the user cancelled the import.
        MyBase.New(_T("Der Benutzer hat den Import abgebrochen."))
    End Sub


    Public Sub New(message As String)
        MyBase.New(message)
    End Sub


    Public Sub New(message As String, inner As Exception)
        MyBase.New(message, inner)
    End Sub


    Protected Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub

End Class


<Serializable>
Public Class CSVNoRowException
    Inherits CSVException


    Public Sub New()
        ' The default text says the file contained no order row.
        MyBase.New(_T("Die CSV-Datei hat keine Auftragszeile enthalten."))
    End Sub


    Public Sub New(message As String)
        MyBase.New(message)
    End Sub


    Public Sub New(message As String, inner As Exception)
        MyBase.New(message, inner)
    End Sub


    Protected Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub

End Class
End Namespace
