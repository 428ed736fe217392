' Shows a percentage, an actual value and a target value as formatted labels, and colors the
' percentage by thresholds. A nested view model holds every value and raises PropertyChanged. The
' constructor binds the labels to that model, so each public property only writes into the model
' and repaints. Setting Value, or resizing the control, also rescales the percentage label's font
' so its text fills most of the label width. Mouse presses on the child controls are forwarded as
' the control's own MouseDown.
Imports System.ComponentModel

''' <summary>
''' Ein Tacho-UserControl zum anzeigen eines Prozentwertes als vereinfachte Version des Tacho-GaugeControls
''' </summary>
Public Class TachoUserControl
    ''' <summary>
    ''' Konstante, die angibt, ob Farbformatierungen aktiv sind
    ''' </summary>
    Const FORMATTING_ENABLED As Boolean = True

    ''' <summary>
    ''' Die Model-Klasse des Tacho-UserControls
    ''' </summary>
    Private Class TachoUserControlViewModel : Implements INotifyPropertyChanged

        ''' <summary>
        ''' Backing fields start at 0, so before any value is set the percentage lies below both
        ''' thresholds and shows the alarm color.
        ''' </summary>
        Private myValue As Double = 0
        Private myIst As Double = 0
        Private mySoll As Double = 0
        ''' <summary>
        ''' Color.FromArgb takes alpha first, so the three status colors are partly transparent by
        ''' default.
        ''' </summary>
        Private myInfoColor As Color = Color.FromArgb(87, 19, 185, 0)
        Private myWarnColor As Color = Color.FromArgb(101, 214, 172, 0)
        Private myFatalColor As Color = Color.FromArgb(101, 214, 0, 0)
        Private mValueBackColor As Color = Color.WhiteSmoke

        ''' <summary>
        ''' With these defaults, a value of 66 or more uses the info color, 33 up to below 66 uses
        ''' the warning color, and anything below 33 uses the alarm color. The warning threshold is
        ''' tested first, so if the alarm threshold is set higher than the warning threshold, the
        ''' warning band becomes empty.
        ''' </summary>
        Private myWarnThreshold As Double = 66
        Private myFatalThreshold As Double = 33

        ''' <summary>
        ''' Der anzuzeigende Wert in Prozent
        ''' </summary>
        Public Property Value As Double
            Get
                Return myValue
            End Get
            Set(value As Double)
                ' Equal values raise no events, so writing the same number again causes no
                ' rebinding. The ValueColor notification is needed because that property is
                ' computed, and the bound ForeColor only refreshes when its own name is announced.
                If value <> myValue Then
                    myValue = value
                    Call OnPropertyChanged("Value")
                    Call OnPropertyChanged("ValueColor")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Laufender Ist-Wert
        ''' </summary>
        Public Property Ist As Double
            Get
                Return myIst
            End Get
            Set(value As Double)
                If value <> myIst Then
                    myIst = value
                    Call OnPropertyChanged("Ist")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Laufender Soll-Wert
        ''' </summary>
        Public Property Soll As Double
            Get
                Return mySoll
            End Get
            Set(value As Double)
                If value <> mySoll Then
                    mySoll = value
                    Call OnPropertyChanged("Soll")
                End If
            End Set
        End Property
        ''' <summary>
        ''' Berechnete Vordergrundfarbe
        ''' </summary>
        ''' <remarks>Die Berechnung erfolgt anhand der verfügbaren Grenzwerte</remarks>
        Public ReadOnly Property ValueColor As Color
            Get
                Return GetValueTextColorFromValue()
            End Get
        End Property

        ''' <summary>
        ''' Farbe für den Hintergrund des Prozentwertes
        ''' </summary>
        Public Property ValueBackColor As Color
            Get
                Return mValueBackColor
            End Get
            Set(value As Color)
                If mValueBackColor <> value Then
                    mValueBackColor = value
                    Call OnPropertyChanged("ValueBackColor")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Infofarbe
        ''' </summary>
        Public Property InfoColor() As Color
            Get
                Return myInfoColor
            End Get
            Set(ByVal Value As Color)
                ' Changing a status color also announces ValueColor, since the current foreground
                ' may be the color that just changed.
                If myInfoColor <> Value Then
                    myInfoColor = Value
                    Call OnPropertyChanged("InfoColor")
                    Call OnPropertyChanged("ValueColor")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Farbe für Warnmeldungen
        ''' </summary>
        Public Property WarningColor() As Color
            Get
                Return myWarnColor
            End Get
            Set(ByVal Value As Color)
                If myWarnColor <> Value Then
                    myWarnColor = Value
                    Call OnPropertyChanged("WarningColor")
                    Call OnPropertyChanged("ValueColor")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Farbe für Alarmmeldungen
        ''' </summary>
        Public Property AlarmColor() As Color
            Get
                Return myFatalColor
            End Get
            Set(ByVal Value As Color)
                If myFatalColor <> Value Then
                    myFatalColor = Value
                    Call OnPropertyChanged("AlarmColor")
                    Call OnPropertyChanged("ValueColor")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Unterer Grenzwert für die Warnfarbe
        ''' </summary>
        Public Property WarnBelow As Double
            Get
                Return myWarnThreshold
            End Get
            Set(value As Double)
                ' A threshold change can move the current value into another band, hence the extra
                ' ValueColor notification.
                If value <> myWarnThreshold Then
                    myWarnThreshold = value
                    Call OnPropertyChanged("WarnBelow")
                    Call OnPropertyChanged("ValueColor")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Unterer Grenzwert für die Alarmfarbe
        ''' </summary>
        Public Property AlarmBelow As Double
            Get
                Return myFatalThreshold
            End Get
            Set(value As Double)
                If value <> myFatalThreshold Then
                    myFatalThreshold = value
                    Call OnPropertyChanged("AlarmBelow")
                    Call OnPropertyChanged("ValueColor")
                End If
            End Set
        End Property

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Every notification goes through here, and the label bindings react only to the property
        ''' name they are bound to.
        ''' </summary>
        Protected Sub OnPropertyChanged(propName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propName))
        End Sub

        ''' <summary>
        ''' Tests from the top band down. With the defaults, 50 fails 50 &gt;= 66, passes 50 &gt;=
        ''' 33 and returns the warning color. A value exactly at a threshold belongs to the higher
        ''' band.
        ''' </summary>
        Private Function GetValueTextColorFromValue() As Color
            If Value >= myWarnThreshold Then
                Return myInfoColor
            ElseIf Value >= myFatalThreshold Then
                Return myWarnColor
            Else
                Return myFatalColor
            End If
        End Function
    End Class

    ''' <summary>
    ''' Created during field initialization, before the constructor body runs, so the bindings in
    ''' New already have a live source. The labels and the public properties share this one
    ''' instance.
    ''' </summary>
    Private Model As New TachoUserControlViewModel

    ''' <summary>
    ''' Initialisiert Anzeige und Datenbindung
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' The Binding arguments enable formatting, update the source on property change, and
        ' supply a null text and a format string, both passed through Translate._C.
        ValueLabel.DataBindings.Add(New Binding("Text", Model, "Value", True, DataSourceUpdateMode.OnPropertyChanged, Translate._C("---"), Translate._C("0.0' %'")))
        ValueLabel.DataBindings.Add(New Binding("ForeColor", Model, "ValueColor"))
        ' Binds to the model's ValueBackColor property, which the control's ValueBackColor sets.
        ValueLabel.DataBindings.Add(New Binding("BackColor", Model, "ValueBackColor"))
        ' The Ist and Soll labels use a thousands-separated format with one decimal, joined to a
        ' literal suffix from Translate._T.
        IstLabel.DataBindings.Add(New Binding("Text", Model, "Ist", True, DataSourceUpdateMode.OnPropertyChanged, Translate._C("---"), Translate._C("#,##0.0") & Translate._T("' s'")))
        SollLabel.DataBindings.Add(New Binding("Text", Model, "Soll", True, DataSourceUpdateMode.OnPropertyChanged, Translate._C("---"), Translate._C("#,##0.0") & Translate._T("' s'")))
    End Sub

    ''' <summary>
    ''' The Category and Description attributes group and describe the property in the designer's
    ''' property grid.
    ''' </summary>
    <Category("Data"),
      Description("Der anzuzeigende Wert in Prozent")>
    Public Property Value() As Double
        Get
            Return Model.Value
        End Get
        Set(ByVal Value As Double)
            ' The model setter raises the binding events, and the font is then refit for the new
            ' text. This runs even when the value is unchanged.
            Model.Value = Value
            Call AdjustFontSize(Value)
            Call Invalidate()
        End Set
    End Property
    <Category("Data"),
      Description("Der anzuzeigende Ist-Wert in Sekunden")>
    Public Property Ist() As Double
        Get
            Return Model.Ist
        End Get
        Set(ByVal Value As Double)
            Model.Ist = Value
            Call Invalidate()
        End Set
    End Property
    <Category("Data"),
      Description("Der anzuzeigende Soll-Wert in Sekunden")>
    Public Property Soll() As Double
        Get
            Return Model.Soll
        End Get
        Set(ByVal Value As Double)
            Model.Soll = Value
            Call Invalidate()
        End Set
    End Property

    <Category("Color"),
      Description("Hintergrundfarbe für für den Anzeigebereich des Prozentwertes")>
    Public Property ValueBackColor() As Color
        Get
            Return Model.ValueBackColor
        End Get
        Set(ByVal Value As Color)
            Model.ValueBackColor = Value
            Call Invalidate()
        End Set
    End Property

    <Category("Color"),
     Description("Farbe für Werte, die unkritisch sind")>
    Public Property InfoColor As Color
        Get
            Return Model.InfoColor
        End Get
        Set(ByVal value As Color)
            Model.InfoColor = value
            Call Invalidate()
        End Set
    End Property

    <Category("Color"),
     Description("Farbe für Werte, die bedenklich sind")>
    Public Property WarningColor As Color
        Get
            Return Model.WarningColor
        End Get
        Set(ByVal value As Color)
            Model.WarningColor = value
            Call Invalidate()
        End Set
    End Property

    <Category("Color"),
     Description("Farbe für Werte, die kritisch sind")>
    Public Property AlarmColor As Color
        Get
            Return Model.AlarmColor
        End Get
        Set(ByVal value As Color)
            Model.AlarmColor = value
            Call Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' These threshold properties have different names from the model properties they forward to.
    ''' The model also raises ValueColor when they change, so the label recolors.
    ''' </summary>
    <Category("Grenzen"),
     Description("Wert, bei dessen unterschreitung die Farbe auf WarningColor wechselt")>
    Public Property WarnBelowValue As Double
        Get
            Return Model.WarnBelow
        End Get
        Set(ByVal value As Double)
            Model.WarnBelow = value
            Call Invalidate()
        End Set
    End Property

    <Category("Grenzen"),
     Description("Wert, bei dessen unterschreitung die Farbe auf AlarmColor wechselt")>
    Public Property AlarmBelowValue As Double
        Get
            Return Model.AlarmBelow
        End Get
        Set(ByVal value As Double)
            Model.AlarmBelow = value
            Call Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' A resize changes the width and height available to the label, so the font is refit for the
    ''' current value after the base handling.
    ''' </summary>
    Protected Overrides Sub OnSizeChanged(e As EventArgs)
        MyBase.OnSizeChanged(e)
        Call AdjustFontSize(Model.Value)
    End Sub

    ''' <summary>
    ''' Measures the same format string that the label's binding uses. The three loops run in order,
    ''' so the height check has the last word.
    ''' </summary>
    Private Sub AdjustFontSize(value As Double)
        Dim valueString = value.ToString(Translate._C("0.0' %'"))

        ' Example: a label 200 wide with text 250 wide at 20 pt gives 250 > 160 and a factor of
        ' 0.6. The font becomes 12 pt, and the text of roughly 150 lies inside the 140–160 band,
        ' so both width loops stop.
        Dim textSize As Size = TextRenderer.MeasureText(valueString, ValueLabel.Font)
        Dim factor As Single
        ' The ValueLabel.Width > 0 guard stops the shrinking when the label has no width. Measured
        ' sizes are whole pixels, so the loop repeats until rounding brings the text to 80 % or
        ' less.
        While textSize.Width > ValueLabel.Width * 0.8 AndAlso ValueLabel.Width > 0
            factor = CSng(ValueLabel.Width * 0.75 / CSng(textSize.Width))
            Call SetValueFont(ValueLabel.Font.Size * factor)
            textSize = TextRenderer.MeasureText(valueString, ValueLabel.Font)
        End While

        Dim growFactor As Single
        ' Enlarges text narrower than 70 % of the label back toward 75 %; for example, text 100
        ' wide in a 200-wide label gives a factor of 1.5. Between 70 % and 80 % the font is left
        ' unchanged.
        While textSize.Width < ValueLabel.Width * 0.7
            growFactor = CSng(ValueLabel.Width * 0.75 / CSng(textSize.Width))
            Call SetValueFont(ValueLabel.Font.Size * growFactor)
            textSize = TextRenderer.MeasureText(valueString, ValueLabel.Font)
        End While

        Dim vFactor As Single
        ' Because this runs last, a short, wide label can end with text narrower than the width
        ' band allows. The target is again 75 %, here of the height.
        While textSize.Height > ValueLabel.Height * 0.8 AndAlso ValueLabel.Height > 0
            vFactor = CSng(ValueLabel.Height * 0.75 / CSng(textSize.Height))
            Call SetValueFont(ValueLabel.Font.Size * vFactor)
            textSize = TextRenderer.MeasureText(valueString, ValueLabel.Font)
        End While
    End Sub

    ''' <summary>
    ''' The font last created by SetValueFont; only this font is disposed when replaced.
    ''' </summary>
    Private myFittedFont As Font

    ''' <summary>
    ''' The new font is assigned before the old one is disposed, so the label never holds a disposed
    ''' font. The label's starting font is never disposed here, because myFittedFont begins as
    ''' Nothing.
    ''' </summary>
    Private Sub SetValueFont(size As Single)
        Dim oldFont As Font = myFittedFont
        myFittedFont = New Font(ValueLabel.Font.FontFamily, size, ValueLabel.Font.Style)
        ValueLabel.Font = myFittedFont
        If oldFont IsNot Nothing Then oldFont.Dispose()
    End Sub

    ''' <summary>
    ''' Passes each child's press to OnMouseDown, so handlers of this control's MouseDown fire
    ''' wherever it is clicked. The arguments are passed unchanged, so their coordinates stay
    ''' relative to the child that received the press.
    ''' </summary>
    Private Sub HandleMouseDown(sender As Object, e As MouseEventArgs) Handles Panel1.MouseDown, Panel2.MouseDown, Panel3.MouseDown, ValueLabel.MouseDown, TableLayoutPanel1.MouseDown, Label1.MouseDown, Label2.MouseDown, SollLabel.MouseDown, IstLabel.MouseDown
        Call OnMouseDown(e)
    End Sub
End Class
