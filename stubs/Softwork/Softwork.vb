' Stand-in for the Softwork framework, an outside library that cannot be had here: the controls
' and helpers that the code calls, with plain behaviour. Its licence check always refuses, since no
' licence file can be verified here.
Imports System.Globalization
Imports System.Runtime.InteropServices

Namespace Softwork

    Public Class Util
        ''' <summary>Verifies the framework's licence file; none can be verified here.</summary>
        Public Shared Function CheckLicense() As Boolean
            Return False
        End Function

        ''' <summary>The whole number in the text, or 0.</summary>
        Public Shared Function ParseInteger(text As String) As Integer
            Dim value As Integer
            Integer.TryParse(text, NumberStyles.Integer, CultureInfo.InvariantCulture, value)
            Return value
        End Function

        ''' <summary>The calendar week of the date (ISO 8601) as "KW nn".</summary>
        Public Shared Function GetDateKW(value As Date) As String
            Dim day As DayOfWeek = CultureInfo.InvariantCulture.Calendar.GetDayOfWeek(value)
            If day >= DayOfWeek.Monday AndAlso day <= DayOfWeek.Wednesday Then value = value.AddDays(3)
            Return "KW " & CultureInfo.InvariantCulture.Calendar.GetWeekOfYear(value, CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday).ToString("00")
        End Function
    End Class

    Namespace Text
        Public Class Util
            ''' <summary>The text up to its first null character.</summary>
            Public Shared Function KillNull(text As String) As String
                Dim pos As Integer = text.IndexOf(ControlChars.NullChar)
                Return If(pos < 0, text, text.Substring(0, pos))
            End Function
        End Class

        ''' <summary>Tokens of a text split by a separator, counted from 1.</summary>
        Public Class StringToken
            Public Shared Function GetTokenCount(text As String, Optional separator As String = ";") As Integer
                If String.IsNullOrEmpty(text) Then Return 0
                Return text.Split({separator}, StringSplitOptions.None).Length
            End Function

            Public Shared Function SetToken(text As String, index As Integer, value As String, Optional separator As String = ";") As String
                Dim tokens As New List(Of String)(If(text, "").Split({separator}, StringSplitOptions.None))
                While tokens.Count < index
                    tokens.Add("")
                End While
                tokens(index - 1) = value
                Return String.Join(separator, tokens)
            End Function
        End Class
    End Namespace

    Namespace IO
        Public Class File
            ''' <summary>The argument in double quotes, its own quotes doubled, for a command line.</summary>
            Public Shared Function QuoteCommandline(argument As String) As String
                Return """" & If(argument, "").Replace("""", """""") & """"
            End Function

            ''' <summary>The folder of the file, or "" where there is none.</summary>
            Public Shared Function GetDirectory(file As String) As String
                If String.IsNullOrEmpty(file) Then Return ""
                Return If(System.IO.Path.GetDirectoryName(file), "")
            End Function
        End Class
    End Namespace

    Namespace Forms
        Public Class Util
            Public Shared Sub SetForegroundWindow(form As System.Windows.Forms.Form)
                form.Activate()
                form.BringToFront()
            End Sub
        End Class
    End Namespace

    Namespace DTO
        <Flags>
        Public Enum DeviceTypeFilter
            None = 0
            All = -1
        End Enum
    End Namespace

    Namespace Drawing
        Public Class Util
            Public Shared ReadOnly Property GetCommonDialogImagesFilter As String
                Get
                    Return "Bilder|*.bmp;*.gif;*.jpg;*.jpeg;*.png;*.tif;*.tiff|Alle Dateien|*.*"
                End Get
            End Property
        End Class

        ''' <summary>Gives a form the shape of the picture's pixels that are not of the key colour.</summary>
        Public Class TransparentFormHandler
            Private ReadOnly mRegion As System.Drawing.Region

            Public Sub New(image As System.Drawing.Bitmap, transparentColor As System.Drawing.Color)
                mRegion = New System.Drawing.Region(System.Drawing.Rectangle.Empty)
                Dim key As Integer = transparentColor.ToArgb()
                For y As Integer = 0 To image.Height - 1
                    Dim x As Integer = 0
                    While x < image.Width
                        If image.GetPixel(x, y).ToArgb() <> key Then
                            Dim start As Integer = x
                            While x < image.Width AndAlso image.GetPixel(x, y).ToArgb() <> key
                                x += 1
                            End While
                            mRegion.Union(New System.Drawing.Rectangle(start, y, x - start, 1))
                        End If
                        x += 1
                    End While
                Next
            End Sub

            Public Sub ApplyTo(control As System.Windows.Forms.Control)
                control.Region = mRegion.Clone()
            End Sub
        End Class
    End Namespace

End Namespace
