Imports System.Globalization
Imports System.Security.Cryptography
Imports System.Text
Imports Newtonsoft.Json

''' <summary>The helpers of the client programs.</summary>
Partial Public Class Util

    ''' <summary>A colour of the database ("RRGGBB"), opaque.</summary>
    ''' <summary>An empty text (no colour stored) gives Color.Empty.</summary>
    Public Shared Function ColorFromString(rgb As String) As Color
        If String.IsNullOrEmpty(rgb) Then Return Color.Empty
        Return Color.FromArgb(&HFF000000 Or Integer.Parse(rgb, NumberStyles.HexNumber))
    End Function

    Public Shared Function ColorToString(value As Color) As String
        Return (value.ToArgb() And &HFFFFFF).ToString("X6")
    End Function

    ''' <summary>A MAC id of six hex digits as 04-83-A0; any other text as it is.</summary>
    Public Shared Function FormatMAC(macId As String) As String
        If macId Is Nothing OrElse macId.Length <> 6 Then Return macId
        Return macId.Substring(0, 2) & "-" & macId.Substring(2, 2) & "-" & macId.Substring(4, 2)
    End Function

    ''' <summary>Hours (all of them), minutes and seconds: 26:05:09.</summary>
    ''' <summary>No time span (a report's empty value) gives an empty text.</summary>
    Public Shared Function FormatTimeSpanForDisplay(value As TimeSpan?) As String
        Return If(value.HasValue, FormatTimeSpanForDisplay(value.Value), "")
    End Function

    Public Shared Function FormatTimeSpanForDisplay(value As TimeSpan) As String
        Dim sign As String = If(value < TimeSpan.Zero, "-", "")
        value = value.Duration()
        Return String.Format("{0}{1}:{2:00}:{3:00}", sign, Math.Floor(value.TotalHours), value.Minutes, value.Seconds)
    End Function

    ''' <summary>The decimals that the value needs (0.25: 2).</summary>
    Public Shared Function GetDecimalsCount(value As Decimal) As Integer
        Return BitConverter.GetBytes(Decimal.GetBits(value / 1.0000000000000000000000000000D)(3))(2)
    End Function

    Public Shared Function TimeSpanToExcelExportValueMin(value As TimeSpan?) As Double?
        Return If(value.HasValue, value.Value.TotalMinutes, New Double?())
    End Function

    Public Shared Function TimeSpanToExcelExportValueSec(value As TimeSpan?) As Double?
        Return If(value.HasValue, value.Value.TotalSeconds, New Double?())
    End Function

    ''' <summary>The date in the format given, with the month and day names of the user's language.</summary>
    Public Shared Function TranslateDateTime(value As DateTime, format As String) As String
        Return value.ToString(format, New CultureInfo(Configuration.Language))
    End Function

    ''' <summary>The days of a week plan: Mo-Fr, Mo, Mi, Fr-So.</summary>
    Public Shared Function GetWeekdayRangeAsString(mon As Boolean, tue As Boolean, wed As Boolean, thu As Boolean, fri As Boolean, sat As Boolean, sun As Boolean) As String
        Dim names As String() = {"Mo", "Di", "Mi", "Do", "Fr", "Sa", "So"}
        Dim days As Boolean() = {mon, tue, wed, thu, fri, sat, sun}
        Dim parts As New List(Of String)
        Dim i As Integer = 0
        While i < 7
            If days(i) Then
                Dim last As Integer = i
                While last < 6 AndAlso days(last + 1)
                    last += 1
                End While
                parts.Add(If(last - i >= 2, names(i) & "-" & names(last), String.Join(", ", names.Skip(i).Take(last - i + 1))))
                i = last
            End If
            i += 1
        End While
        Return String.Join(", ", parts)
    End Function

    Public Shared Function GetRuleOperatorString(operatorType As RuleOperatorTypeEnum) As String
        Select Case operatorType
            Case RuleOperatorTypeEnum.Code, RuleOperatorTypeEnum.Eval
                Return "Code"
            Case Else
                Return operatorType.ToString().ToUpper()
        End Select
    End Function

    ''' <summary>The language of the vendor's web pages: de or en.</summary>
    Public Shared Function GetHyperlinkLanguage() As String
        Return If(Configuration.Language.ToLower().StartsWith("de"), "de", "en")
    End Function

    ''' <summary>The country of the installation in the vendor's links ([Settings] CountrySuffix of the workstation).</summary>
    Public Shared Function GetHyperlinkCountrySuffix() As String
        Return INI.GetValue(Configuration.DBINIPath, "Settings", "CountrySuffix", "")
    End Function

    Public Shared Function GetFileDialogImageFilter() As String
        Return "Bilder (*.bmp;*.gif;*.jpg;*.jpeg;*.png)|*.bmp;*.gif;*.jpg;*.jpeg;*.png|Alle Dateien (*.*)|*.*"
    End Function

    Public Shared Function IsMasterDevice(deviceType As DeviceTypeEnum) As Boolean
        Return deviceType >= DeviceTypeEnum.CENTRAL AndAlso deviceType <= DeviceTypeEnum.EXTENDEDREPEATER
    End Function

    Public Shared Function IsSlaveDevice(deviceType As DeviceTypeEnum) As Boolean
        Return deviceType >= DeviceTypeEnum.Slave
    End Function

    ''' <summary>A device that a scan found: kind, MAC id and, for a known one, its name.</summary>
    Public Shared Function GetDeviceFoundDisplayText(deviceType As DeviceTypeEnum, macId As String, name As String, newDevice As Boolean) As String
        Dim text As String = GetDeviceTypeName(deviceType) & " " & FormatMAC(macId)
        Return If(newDevice OrElse String.IsNullOrEmpty(name), text & " (neu)", text & " - " & name)
    End Function

    ''' <summary>True when both have equal public properties.</summary>
    Public Shared Function CompareDTOs(a As Object, b As Object) As Boolean
        Return JsonConvert.SerializeObject(a) = JsonConvert.SerializeObject(b)
    End Function

End Class

''' <summary>The exception handler of the service clients of background work: it shows nothing and tries no reconnect.</summary>
Public Class SilentServiceExceptionHandler
    Implements Data.IServiceExceptionHandler

    Public Sub New(serverDisplayName As String)
        Me.ServerDisplayName = serverDisplayName
    End Sub

    Public Property ServerDisplayName As String Implements Data.IServiceExceptionHandler.ServerDisplayName

    Public Sub ConnectException(ex As Exception, retryCount As Integer, ByRef retry As Boolean) Implements Data.IServiceExceptionHandler.ConnectException
        Log.Warning(ServerDisplayName & ": " & ex.Message)
    End Sub

    Public Sub ServiceException(ex As Exception, retryCount As Integer, ByRef retry As Boolean) Implements Data.IServiceExceptionHandler.ServiceException
        Log.Warning(ServerDisplayName & ": " & ex.Message)
    End Sub

    Public Sub ReconnectEvent(reconnected As Boolean) Implements Data.IServiceExceptionHandler.ReconnectEvent
    End Sub
End Class

''' <summary>Reports progress to an IProgress that may be Nothing.</summary>
Public NotInheritable Class Progress
    Public Shared Sub Report(progress As IProgress, pos As Long, count As Long, tag As Object, info As String)
        If progress Is Nothing Then Return
        progress.Progress(pos, count, tag, info, False)
    End Sub
End Class

Partial Public Class INI

    ''' <summary>Keeps an object (its public properties, as JSON) in one value.</summary>
    Public Shared Sub SerializeObject(file As String, section As String, key As String, value As Object)
        SetValue(file, section, key, JsonConvert.SerializeObject(value))
    End Sub

    Public Shared Function DeserializeObject(Of T)(file As String, section As String, key As String, defaultValue As T) As T
        Dim text As String = GetValue(file, section, key, "")
        Return If(text = "", defaultValue, JsonConvert.DeserializeObject(Of T)(text))
    End Function

End Class

''' <summary>Hashes of the passwords kept in the database.</summary>
Public NotInheritable Class PasswordUtil

    Public Shared Function GetPasswordChecksum(password As String) As String
        Using sha As SHA256 = SHA256.Create()
            Return BitConverter.ToString(sha.ComputeHash(Encoding.UTF8.GetBytes(password))).Replace("-", "")
        End Using
    End Function

End Class

''' <summary>A form that checks a result picked in a dialog that it opened.</summary>
Public Interface IValidationForm(Of T)
    ''' <summary>Returns False (and tells the user why) to keep the dialog open.</summary>
    Function ValidateResult(sender As Object, tag As Object, result As T) As Boolean
End Interface

Namespace Drawing
    Partial Public Class Util
        ''' <summary>The image of a file's bytes (for example the company logo of the database).</summary>
        Public Shared Function ImageFromArray(data As Byte()) As Image
            Using stream As New IO.MemoryStream(data)
                Return New Bitmap(Image.FromStream(stream))
            End Using
        End Function
    End Class
End Namespace

Partial Public NotInheritable Class Encryption

    ''' <summary>The MD5 hash of the text (UTF-8) as 32 lower-case hex digits.</summary>
    Public Shared Function md5(text As String) As String
        Using hash As Security.Cryptography.MD5 = Security.Cryptography.MD5.Create()
            Return BitConverter.ToString(hash.ComputeHash(Encoding.UTF8.GetBytes(text))).Replace("-", "").ToLower()
        End Using
    End Function

End Class
