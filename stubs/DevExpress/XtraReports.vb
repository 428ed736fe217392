' Stand-in for DevExpress.XtraReports: a report is a tree of bands and controls. CreateDocument
' fills the bands per data row (DataSourceRowChanged, BeforePrint, bindings) and draws the pages
' plainly with System.Drawing; the print tool shows them in a preview. A saved layout names the
' report class and the controls' texts, places and visibility.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports System.Windows.Forms
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Drawing

Namespace DevExpress.XtraReports

    Public Enum ScriptLanguage
        CSharp
        VisualBasic
        JScript
    End Enum

End Namespace

Namespace DevExpress.XtraReports.UI

    Public Enum ReportUnit
        HundredthsOfAnInch
        TenthsOfAMillimeter
        Pixels
    End Enum

    Public Enum MultiColumnMode
        None
        UseColumnCount
        UseColumnWidth
    End Enum

    Public Enum XRColumnSortOrder
        None
        Ascending
        Descending
    End Enum

    Public Enum BandKind
        TopMargin
        ReportHeader
        PageHeader
        GroupHeader
        Detail
        DetailReport
        GroupFooter
        ReportFooter
        PageFooter
        BottomMargin
        SubBand
    End Enum

    Public Enum LineDirection
        Horizontal
        Vertical
        Slant
        BackSlant
    End Enum

    Public Class StylePriority
        Public Property UseBackColor As Boolean = True
        Public Property UseBorderColor As Boolean = True
        Public Property UseBorders As Boolean = True
        Public Property UseFont As Boolean = True
        Public Property UseForeColor As Boolean = True
        Public Property UsePadding As Boolean = True
        Public Property UseTextAlignment As Boolean = True
    End Class

    Public Class XRControlScripts
        Public Property OnBeforePrint As String = ""
        Public Property OnAfterPrint As String = ""
    End Class

    Public Class XRControlStyle
        Inherits Component

        Public Property Name As String = ""
        Public Property BackColor As Color
        Public Property BorderColor As Color
        Public Property BorderWidth As Single
        Public Property Borders As BorderSide
        Public Property Font As Font
        Public Property ForeColor As Color
        Public Property Padding As PaddingInfo
        Public Property TextAlignment As XtraPrinting.TextAlignment
    End Class

    Public Class XRControlStyleSheet
        Inherits List(Of XRControlStyle)
    End Class

    Public Class FormattingRule
        Inherits Component

        Public Property Name As String = ""
        Public Property Condition As String = ""
        Public Property DataSource As Object
        Public Property DataMember As String
    End Class

    Public Class FormattingRuleSheet
        Inherits List(Of FormattingRule)
    End Class

    Public Class CalculatedField
        Inherits Component

        Public Property Name As String = ""
        Public Property Expression As String = ""
        Public Property DisplayName As String
        Public Property DataSource As Object
        Public Property DataMember As String
    End Class

    Public Class CalculatedFieldCollection
        Inherits List(Of CalculatedField)
    End Class

    Public Class GroupField
        Public Sub New()
        End Sub

        Public Sub New(fieldName As String, Optional sortOrder As XRColumnSortOrder = XRColumnSortOrder.Ascending)
            Me.FieldName = fieldName
            Me.SortOrder = sortOrder
        End Sub

        Public Property FieldName As String = ""
        Public Property SortOrder As XRColumnSortOrder = XRColumnSortOrder.Ascending
    End Class

    Public Class GroupFieldCollection
        Inherits List(Of GroupField)
    End Class

    Public Class MultiColumn
        Public Property Mode As MultiColumnMode
        Public Property Layout As ColumnLayout
        Public Property ColumnCount As Integer = 1
    End Class

    Public Class DataSourceRowEventArgs
        Inherits EventArgs

        Public Sub New(currentRow As Integer, rowCount As Integer)
            Me.CurrentRow = currentRow
            Me.RowCount = rowCount
        End Sub

        Public ReadOnly Property CurrentRow As Integer
        Public ReadOnly Property RowCount As Integer
    End Class

    Public Delegate Sub DataSourceRowEventHandler(sender As Object, e As DataSourceRowEventArgs)

    ''' <summary>Binds a control's property to a member (a property path) of the report's current row.</summary>
    Public Class XRBinding
        Public Sub New(propertyName As String, dataSource As Object, dataMember As String)
            Me.PropertyName = propertyName
            Me.DataSource = dataSource
            Me.DataMember = dataMember
        End Sub

        Public Sub New(propertyName As String, dataSource As Object, dataMember As String, formatString As String)
            Me.New(propertyName, dataSource, dataMember)
            Me.FormatString = formatString
        End Sub

        Public ReadOnly Property PropertyName As String
        Public Property DataSource As Object
        Public Property DataMember As String
        Public Property FormatString As String = ""

        Friend Function GetValue(row As Object) As Object
            Dim value As Object = row
            For Each name As String In If(DataMember, "").Split("."c).Where(Function(n) n <> "")
                If value Is Nothing Then Return Nothing
                Dim prop As PropertyDescriptor = TypeDescriptor.GetProperties(value).Find(name, True)
                If prop Is Nothing Then Return Nothing
                value = prop.GetValue(value)
            Next
            Return value
        End Function

        Friend Function Format(value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            Return If(FormatString = "", Convert.ToString(value), String.Format(FormatString, value))
        End Function
    End Class

    Public Class XRBindingCollection
        Inherits Collection(Of XRBinding)

        Default Public Overloads ReadOnly Property Item(propertyName As String) As XRBinding
            Get
                Return Me.FirstOrDefault(Function(b) b.PropertyName = propertyName)
            End Get
        End Property

        Public Sub AddRange(bindings As XRBinding())
            For Each b As XRBinding In bindings
                Add(b)
            Next
        End Sub
    End Class

    Public Class XRControlCollection
        Inherits Collection(Of XRControl)

        Private ReadOnly mOwner As XRControl

        Friend Sub New(owner As XRControl)
            mOwner = owner
        End Sub

        Public Sub AddRange(controls As XRControl())
            For Each c As XRControl In controls
                Add(c)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As XRControl)
            MyBase.InsertItem(index, item)
            item.Parent = mOwner
        End Sub
    End Class

    ''' <summary>A report element: place and size in report units, text, style, bindings and children.</summary>
    Public Class XRControl
        Inherits Component

        Public Event BeforePrint As PrintEventHandler
        Public Event AfterPrint As EventHandler

        Public Sub New()
            Controls = CreateControls()
        End Sub

        Friend Overridable Function CreateControls() As XRControlCollection
            Return New XRControlCollection(Me)
        End Function

        Public Property Name As String = ""
        Public Overridable Property Text As String = ""
        Public Property Visible As Boolean = True
        Public Property Parent As XRControl
        Public Property Tag As Object
        Public Property LeftF As Single
        Public Property TopF As Single
        Public Property WidthF As Single = 100
        Public Property HeightF As Single = 25
        Public Property Font As Font
        Public Property ForeColor As Color
        Public Property BackColor As Color
        Public Property BorderColor As Color = Color.Black
        Public Property BorderWidth As Single = 1
        Public Property Borders As BorderSide
        Public Property Padding As PaddingInfo
        Public Property TextAlignment As XtraPrinting.TextAlignment = XtraPrinting.TextAlignment.TopLeft
        Public Property StyleName As String = ""
        ''' <summary>
        ''' CanGrow, CanShrink and KeepTogether are only stored. The drawing code here never reads
        ''' them, so each control keeps its set size. In DevExpress, a control with these set grows
        ''' or shrinks to fit its content and is kept on one page.
        ''' </summary>
        Public Property CanGrow As Boolean = True
        Public Property CanShrink As Boolean
        Public Property KeepTogether As Boolean
        Public Property WordWrap As Boolean = True
        Public Property Multiline As Boolean
        Public Property Dpi As Single = 100
        Public ReadOnly Property StylePriority As New StylePriority
        Public ReadOnly Property Scripts As New XRControlScripts
        Public ReadOnly Property DataBindings As New XRBindingCollection
        Public ReadOnly Property Controls As XRControlCollection

        Public Property Left As Integer
            Get
                Return CInt(LeftF)
            End Get
            Set(value As Integer)
                LeftF = value
            End Set
        End Property

        Public Property Top As Integer
            Get
                Return CInt(TopF)
            End Get
            Set(value As Integer)
                TopF = value
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return CInt(WidthF)
            End Get
            Set(value As Integer)
                WidthF = value
            End Set
        End Property

        Public Property Height As Integer
            Get
                Return CInt(HeightF)
            End Get
            Set(value As Integer)
                HeightF = value
            End Set
        End Property

        Public Property LocationFloat As Utils.PointFloat
            Get
                Return New Utils.PointFloat(LeftF, TopF)
            End Get
            Set(value As Utils.PointFloat)
                LeftF = value.X
                TopF = value.Y
            End Set
        End Property

        Public Property SizeF As SizeF
            Get
                Return New SizeF(WidthF, HeightF)
            End Get
            Set(value As SizeF)
                WidthF = value.Width
                HeightF = value.Height
            End Set
        End Property

        Public Property BoundsF As RectangleF
            Get
                Return New RectangleF(LeftF, TopF, WidthF, HeightF)
            End Get
            Set(value As RectangleF)
                LeftF = value.X
                TopF = value.Y
                SizeF = value.Size
            End Set
        End Property

        Public ReadOnly Property RootReport As XtraReport
            Get
                Dim c As XRControl = Me
                While c.Parent IsNot Nothing
                    c = c.Parent
                End While
                Return TryCast(c, XtraReport)
            End Get
        End Property

        Public ReadOnly Property Report As XtraReportBase
            Get
                Dim c As XRControl = Me
                While c IsNot Nothing AndAlso Not TypeOf c Is XtraReportBase
                    c = c.Parent
                End While
                Return DirectCast(c, XtraReportBase)
            End Get
        End Property

        Public ReadOnly Property Band As Band
            Get
                Dim c As XRControl = Parent
                While c IsNot Nothing AndAlso Not TypeOf c Is Band
                    c = c.Parent
                End While
                Return DirectCast(c, Band)
            End Get
        End Property

        Friend Function Style() As XRControlStyle
            Dim report As XtraReport = RootReport
            Return If(report Is Nothing OrElse StyleName = "", Nothing, report.StyleSheet.FirstOrDefault(Function(s) s.Name = StyleName))
        End Function

        Public Function GetEffectiveFont() As Font
            If Font IsNot Nothing Then Return Font
            If Style()?.Font IsNot Nothing Then Return Style().Font
            Return If(Parent Is Nothing, New Font("Arial", 9.75F), Parent.GetEffectiveFont())
        End Function

        Public Function FindControl(name As String, deep As Boolean) As XRControl
            For Each c As XRControl In Controls
                If c.Name = name Then Return c
                If deep Then
                    Dim found As XRControl = c.FindControl(name, True)
                    If found IsNot Nothing Then Return found
                End If
            Next
            Return Nothing
        End Function

        Public Iterator Function AllControls(Of T As XRControl)() As IEnumerable(Of T)
            For Each c As XRControl In Controls
                If TypeOf c Is T Then Yield DirectCast(c, T)
                For Each inner As T In c.AllControls(Of T)()
                    Yield inner
                Next
            Next
        End Function

        ''' <summary>Raises BeforePrint; False when a handler cancels.</summary>
        Friend Function OnBeforePrint() As Boolean
            Dim e As New PrintEventArgs
            RaiseEvent BeforePrint(Me, e)
            Return Not e.Cancel
        End Function

        Friend Sub OnAfterPrint()
            RaiseEvent AfterPrint(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Sets the bound properties from the row.</summary>
        Friend Overridable Sub ApplyBindings(row As Object)
            For Each b As XRBinding In DataBindings
                Dim value As Object = b.GetValue(row)
                If b.PropertyName = "Text" Then
                    Text = b.Format(value)
                Else
                    Dim prop As PropertyDescriptor = TypeDescriptor.GetProperties(Me).Find(b.PropertyName, False)
                    If prop IsNot Nothing AndAlso (value Is Nothing OrElse prop.PropertyType.IsInstanceOfType(value)) Then prop.SetValue(Me, value)
                End If
            Next
        End Sub

        ''' <summary>Draws the control (and its children) at its place; texts are recorded for export.</summary>
        Friend Overridable Sub Draw(page As PageContext, origin As PointF)
            Dim bounds As RectangleF = page.ToPixels(origin, BoundsF)
            Dim back As Color = If(BackColor.IsEmpty, If(Style()?.BackColor, Color.Empty), BackColor)
            If Not back.IsEmpty AndAlso back.A > 0 Then
                Using brush As New SolidBrush(back)
                    page.Graphics.FillRectangle(brush, bounds)
                End Using
            End If
            DrawContent(page, bounds)
            Dim sides As BorderSide = If(Borders = BorderSide.None AndAlso Style() IsNot Nothing, Style().Borders, Borders)
            If sides <> BorderSide.None Then
                Using pen As New Pen(BorderColor, BorderWidth)
                    If sides.HasFlag(BorderSide.Left) Then page.Graphics.DrawLine(pen, bounds.Left, bounds.Top, bounds.Left, bounds.Bottom)
                    If sides.HasFlag(BorderSide.Top) Then page.Graphics.DrawLine(pen, bounds.Left, bounds.Top, bounds.Right, bounds.Top)
                    If sides.HasFlag(BorderSide.Right) Then page.Graphics.DrawLine(pen, bounds.Right, bounds.Top, bounds.Right, bounds.Bottom)
                    If sides.HasFlag(BorderSide.Bottom) Then page.Graphics.DrawLine(pen, bounds.Left, bounds.Bottom, bounds.Right, bounds.Bottom)
                End Using
            End If
            For Each c As XRControl In Controls
                page.PrintControl(c, New PointF(origin.X + LeftF, origin.Y + TopF))
            Next
        End Sub

        Protected Friend Overridable Sub DrawContent(page As PageContext, bounds As RectangleF)
        End Sub

        Protected Friend Sub DrawText(page As PageContext, bounds As RectangleF, value As String)
            page.Texts.Add(New PrintedText(value, bounds))
            Dim color As Color = If(ForeColor.IsEmpty, If(Style() Is Nothing OrElse Style().ForeColor.IsEmpty, System.Drawing.Color.Black, Style().ForeColor), ForeColor)
            Dim name As String = TextAlignment.ToString()
            Using brush As New SolidBrush(color), format As New StringFormat
                format.Alignment = If(name.EndsWith("Right"), StringAlignment.Far, If(name.EndsWith("Center"), StringAlignment.Center, StringAlignment.Near))
                format.LineAlignment = If(name.StartsWith("Bottom"), StringAlignment.Far, If(name.StartsWith("Middle"), StringAlignment.Center, StringAlignment.Near))
                If Not WordWrap Then format.FormatFlags = StringFormatFlags.NoWrap
                page.Graphics.DrawString(value, GetEffectiveFont(), brush, bounds, format)
            End Using
        End Sub
    End Class

    Public Class XRLabel
        Inherits XRControl

        Protected Friend Overrides Sub DrawContent(page As PageContext, bounds As RectangleF)
            DrawText(page, bounds, Text)
        End Sub
    End Class

    Public Class XRLine
        Inherits XRControl

        Public Property LineStyle As Drawing2D.DashStyle
        Public Property LineWidth As Integer = 1
        Public Property LineDirection As LineDirection

        Protected Friend Overrides Sub DrawContent(page As PageContext, bounds As RectangleF)
            Using pen As New Pen(If(ForeColor.IsEmpty, Color.Black, ForeColor), LineWidth) With {.DashStyle = LineStyle}
                ' Only Vertical draws an upright line in this stub. Horizontal, Slant and
                ' BackSlant all draw the horizontal middle line. DevExpress draws Slant and
                ' BackSlant from corner to corner.
                If LineDirection = LineDirection.Vertical Then
                    page.Graphics.DrawLine(pen, bounds.Left + bounds.Width / 2, bounds.Top, bounds.Left + bounds.Width / 2, bounds.Bottom)
                Else
                    page.Graphics.DrawLine(pen, bounds.Left, bounds.Top + bounds.Height / 2, bounds.Right, bounds.Top + bounds.Height / 2)
                End If
            End Using
        End Sub
    End Class

    Public Class XRPanel
        Inherits XRControl
    End Class

    ''' <summary>Prints the page number ("Seite {0} von {1}" with the total), the date or the user name.</summary>
    Public Class XRPageInfo
        Inherits XRControl

        Public Property PageInfo As PageInfo = PageInfo.NumberOfTotal
        Public Property Format As String = ""

        Protected Friend Overrides Sub DrawContent(page As PageContext, bounds As RectangleF)
            page.Deferred.Add(Sub(number, total)
                                  Dim value As String
                                  Select Case PageInfo
                                      Case PageInfo.DateTime
                                          value = If(Format = "", Date.Now.ToString(), String.Format(Format, Date.Now))
                                      Case PageInfo.UserName
                                          value = Environment.UserName
                                      Case PageInfo.Number, PageInfo.NumberOfTotal, PageInfo.Total
                                          Dim n As Integer = number
                                          value = If(Format = "", If(PageInfo = PageInfo.NumberOfTotal, n & " / " & total, n.ToString()), String.Format(Format, n, total))
                                      Case Else
                                          value = Text
                                  End Select
                                  DrawText(page, bounds, value)
                              End Sub)
        End Sub
    End Class

    Public Class XRPictureBox
        Inherits XRControl

        Private mImageSource As ImageSource

        Public Property Image As Image
        Public Property Sizing As ImageSizeMode
        ''' <summary>
        ''' ImageAlignment is never read here, so a zoomed or squeezed image always starts at the
        ''' box's top left corner. DevExpress places the image inside the box by this alignment.
        ''' </summary>
        Public Property ImageAlignment As ImageAlignment

        Public Property ImageSource As ImageSource
            Get
                Return mImageSource
            End Get
            Set(value As ImageSource)
                mImageSource = value
                If value IsNot Nothing Then Image = value.Image
            End Set
        End Property

        Friend Overrides Sub ApplyBindings(row As Object)
            For Each b As XRBinding In DataBindings
                Dim value As Object = b.GetValue(row)
                If b.PropertyName = "ImageSource" OrElse b.PropertyName = "Image" Then
                    Image = If(TryCast(value, Image), TryCast(value, ImageSource)?.Image)
                End If
            Next
        End Sub

        Protected Friend Overrides Sub DrawContent(page As PageContext, bounds As RectangleF)
            If Image Is Nothing Then Return
            If Sizing = ImageSizeMode.ZoomImage OrElse Sizing = ImageSizeMode.Squeeze Then
                Dim scale As Single = Math.Min(bounds.Width / Image.Width, bounds.Height / Image.Height)
                If Sizing = ImageSizeMode.Squeeze Then scale = Math.Min(scale, 1)
                page.Graphics.DrawImage(Image, bounds.X, bounds.Y, Image.Width * scale, Image.Height * scale)
            ElseIf Sizing = ImageSizeMode.StretchImage Then
                page.Graphics.DrawImage(Image, bounds)
            Else
                page.Graphics.DrawImageUnscaledAndClipped(Image, Rectangle.Round(bounds))
            End If
        End Sub
    End Class

    ''' <summary>Prints its report's detail rows (from the report's own data source) in its place.</summary>
    Public Class XRSubreport
        Inherits XRControl

        Public Property ReportSource As XtraReport

        Friend Overrides Sub Draw(page As PageContext, origin As PointF)
            If ReportSource Is Nothing Then Return
            page.PrintSubreport(ReportSource, New PointF(origin.X + LeftF, origin.Y + TopF))
        End Sub
    End Class

    Public Class XRChart
        Inherits XRControl
        Implements ISupportInitialize

        Private ReadOnly mModel As New XtraCharts.ChartModel

        Public Event CustomDrawSeriesPoint As XtraCharts.CustomDrawSeriesPointEventHandler

        Public Property DataSource As Object
            Get
                Return mModel.DataSource
            End Get
            Set(value As Object)
                mModel.DataSource = value
            End Set
        End Property

        Public Property SeriesDataMember As String
            Get
                Return mModel.SeriesDataMember
            End Get
            Set(value As String)
                mModel.SeriesDataMember = value
            End Set
        End Property

        Public ReadOnly Property SeriesTemplate As XtraCharts.SeriesBase
            Get
                Return mModel.SeriesTemplate
            End Get
        End Property

        Public ReadOnly Property Series As XtraCharts.SeriesCollection
            Get
                Return mModel.Series
            End Get
        End Property

        Public Property SeriesSerializable As XtraCharts.Series()
            Get
                Return mModel.Series.ToArray()
            End Get
            Set(value As XtraCharts.Series())
                mModel.SetSeries(value)
            End Set
        End Property

        Public Property Diagram As XtraCharts.Diagram
            Get
                Return mModel.Diagram
            End Get
            Set(value As XtraCharts.Diagram)
                mModel.Diagram = value
            End Set
        End Property

        Public ReadOnly Property Legend As XtraCharts.Legend
            Get
                Return mModel.Legend
            End Get
        End Property

        Public ReadOnly Property Titles As XtraCharts.ChartTitleCollection
            Get
                Return mModel.Titles
            End Get
        End Property

        Public ReadOnly Property PaletteRepository As XtraCharts.PaletteRepository
            Get
                Return mModel.PaletteRepository
            End Get
        End Property

        Public Property PaletteName As String
            Get
                Return mModel.PaletteName
            End Get
            Set(value As String)
                mModel.PaletteName = value
            End Set
        End Property

        Public Property AppearanceNameSerializable As String

        Protected Friend Overrides Sub DrawContent(page As PageContext, bounds As RectangleF)
            mModel.Draw(page.Graphics, Rectangle.Round(bounds), Me, Sub(s, e) RaiseEvent CustomDrawSeriesPoint(s, e))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class SubBandCollection
        Inherits XRControlCollection

        Friend Sub New(owner As XRControl)
            MyBase.New(owner)
        End Sub
    End Class

    Public MustInherit Class Band
        Inherits XRControl

        Public Sub New()
            SubBands = New SubBandCollection(Me)
            WidthF = 0
        End Sub

        Public ReadOnly Property SubBands As SubBandCollection
        Public MustOverride ReadOnly Property BandKind As BandKind
    End Class

    Public Class TopMarginBand
        Inherits Band

        Public Overrides ReadOnly Property BandKind As BandKind
            Get
                Return BandKind.TopMargin
            End Get
        End Property
    End Class

    Public Class BottomMarginBand
        Inherits Band

        Public Overrides ReadOnly Property BandKind As BandKind
            Get
                Return BandKind.BottomMargin
            End Get
        End Property
    End Class

    Public Class PageHeaderBand
        Inherits Band

        Public Overrides ReadOnly Property BandKind As BandKind
            Get
                Return BandKind.PageHeader
            End Get
        End Property
    End Class

    Public Class PageFooterBand
        Inherits Band

        Public Overrides ReadOnly Property BandKind As BandKind
            Get
                Return BandKind.PageFooter
            End Get
        End Property
    End Class

    Public Class ReportFooterBand
        Inherits Band

        ''' <summary>
        ''' PrintAtBottom is ignored in this stub, and the report footer prints right after the last
        ''' detail row. In DevExpress, setting it pushes the footer down to the bottom of the last
        ''' page.
        ''' </summary>
        Public Property PrintAtBottom As Boolean

        Public Overrides ReadOnly Property BandKind As BandKind
            Get
                Return BandKind.ReportFooter
            End Get
        End Property
    End Class

    Public Class DetailBand
        Inherits Band

        Public ReadOnly Property MultiColumn As New MultiColumn
        Public ReadOnly Property SortFields As New GroupFieldCollection

        Public Overrides ReadOnly Property BandKind As BandKind
            Get
                Return BandKind.Detail
            End Get
        End Property
    End Class

    Public Class SubBand
        Inherits Band

        Public Overrides ReadOnly Property BandKind As BandKind
            Get
                Return BandKind.SubBand
            End Get
        End Property
    End Class

    Public Class BandCollection
        Inherits XRControlCollection

        Friend Sub New(owner As XRControl)
            MyBase.New(owner)
        End Sub

        Default Public Overloads ReadOnly Property Item(kind As BandKind) As Band
            Get
                Return Me.OfType(Of Band)().FirstOrDefault(Function(b) b.BandKind = kind)
            End Get
        End Property
    End Class

    ''' <summary>The data part of a report: its rows and the current one while the document is made.</summary>
    Public Class XtraReportBase
        Inherits Band

        Private mRows As IList = New Object() {}
        Private mCurrent As Integer = -1

        Public Event DataSourceRowChanged As DataSourceRowEventHandler

        Friend Overrides Function CreateControls() As XRControlCollection
            Return New BandCollection(Me)
        End Function

        Public Property DataSource As Object
        Public Property DataMember As String = ""

        Public ReadOnly Property Bands As BandCollection
            Get
                Return DirectCast(Controls, BandCollection)
            End Get
        End Property
        ''' <summary>
        ''' Calculated fields and formatting rules are only held here. Bindings read public
        ''' properties of the row, so a binding whose DataMember names a calculated field finds no
        ''' such property and yields an empty text. DevExpress evaluates the field's Expression for
        ''' each row and applies the formatting rules' conditions.
        ''' </summary>
        Public ReadOnly Property CalculatedFields As New CalculatedFieldCollection

        Public Overrides ReadOnly Property BandKind As BandKind
            Get
                Return BandKind.DetailReport
            End Get
        End Property

        Public ReadOnly Property RowCount As Integer
            Get
                Return mRows.Count
            End Get
        End Property

        Public Function GetCurrentRow() As Object
            Return If(mCurrent >= 0 AndAlso mCurrent < mRows.Count, mRows(mCurrent), Nothing)
        End Function

        ''' <summary>The data source rows (a type as data source has none), in the detail band's sort order.</summary>
        Friend Function LoadRows() As IList
            Dim source As Object = If(TypeOf DataSource Is DataAccess.ObjectBinding.ObjectDataSource, DirectCast(DataSource, DataAccess.ObjectBinding.ObjectDataSource).DataSource, DataSource)
            Dim rows As IEnumerable(Of Object) = If(source Is Nothing OrElse TypeOf source Is Type, New Object() {},
                                                   If(TryCast(ListBindingHelper.GetList(source, DataMember), IEnumerable), New Object() {}).Cast(Of Object)())
            Dim detail As DetailBand = TryCast(Bands(BandKind.Detail), DetailBand)
            If detail IsNot Nothing Then
                For Each field As GroupField In detail.SortFields.AsEnumerable().Reverse()
                    Dim f As GroupField = field
                    Dim key As Func(Of Object, Object) = Function(r) New XRBinding("", Nothing, f.FieldName).GetValue(r)
                    rows = If(f.SortOrder = XRColumnSortOrder.Descending, rows.OrderByDescending(key), rows.OrderBy(key)).ToList()
                Next
            End If
            mRows = rows.ToList()
            Return mRows
        End Function

        Friend Sub SetCurrentRow(index As Integer)
            mCurrent = index
            RaiseEvent DataSourceRowChanged(Me, New DataSourceRowEventArgs(index, mRows.Count))
        End Sub
    End Class

    ''' <summary>
    ''' A report; its Name is the class name. CreateDocument makes the pages into PrintingSystem.Document.
    ''' </summary>
    Public Class XtraReport
        Inherits XtraReportBase
        Implements ISupportInitialize

        Public Sub New()
            Name = [GetType]().Name
        End Sub

        Public Property DisplayName As String = ""
        Public Property ReportUnit As ReportUnit = ReportUnit.HundredthsOfAnInch
        Public Property PaperKind As PaperKind = PaperKind.Letter
        Public Property Landscape As Boolean
        Public Property Margins As New Margins(100, 100, 100, 100)
        Private mPageWidth As Integer
        Private mPageHeight As Integer

        ''' <summary>The page's width in report units: the paper's, or the one set for a custom paper.</summary>
        Public Property PageWidth As Integer
            Get
                Return If(PaperKind = PaperKind.Custom, mPageWidth, CInt(PageSize().Width / 96 * UnitsPerInch))
            End Get
            Set(value As Integer)
                mPageWidth = value
            End Set
        End Property

        Public Property PageHeight As Integer
            Get
                Return If(PaperKind = PaperKind.Custom, mPageHeight, CInt(PageSize().Height / 96 * UnitsPerInch))
            End Get
            Set(value As Integer)
                mPageHeight = value
            End Set
        End Property
        Public Property Version As String = ""
        ''' <summary>
        ''' ScriptsSource, ScriptLanguage, ScriptReferencesString and each control's Scripts are
        ''' only stored in this stub; no script is ever compiled or run. DevExpress compiles the
        ''' report scripts and calls the named handlers on the print events.
        ''' </summary>
        Public Property ScriptsSource As String = ""
        Public Property ScriptLanguage As ScriptLanguage
        Public Property ScriptReferencesString As String = ""
        Public ReadOnly Property StyleSheet As New XRControlStyleSheet
        Public ReadOnly Property FormattingRuleSheet As New FormattingRuleSheet
        Public ReadOnly Property ComponentStorage As New List(Of IComponent)
        Public ReadOnly Property PrintingSystem As New PrintingSystem

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>Units per inch of ReportUnit.</summary>
        Friend ReadOnly Property UnitsPerInch As Single
            Get
                Return If(ReportUnit = ReportUnit.TenthsOfAMillimeter, 254.0F, If(ReportUnit = ReportUnit.Pixels, 96.0F, 100.0F))
            End Get
        End Property

        Friend Function PageSize() As SizeF
            Dim inches As SizeF
            Select Case PaperKind
                Case PaperKind.A4 : inches = New SizeF(8.27F, 11.69F)
                Case PaperKind.A3 : inches = New SizeF(11.69F, 16.54F)
                Case PaperKind.A2 : inches = New SizeF(16.54F, 23.39F)
                Case PaperKind.Custom : inches = New SizeF(mPageWidth / UnitsPerInch, mPageHeight / UnitsPerInch)
                Case Else : inches = New SizeF(8.5F, 11.0F)
            End Select
            Return If(Landscape, New SizeF(inches.Height * 96, inches.Width * 96), New SizeF(inches.Width * 96, inches.Height * 96))
        End Function

        ''' <summary>
        ''' This stub paints each page onto a bitmap with System.Drawing and records the printed
        ''' texts beside it for export. DevExpress instead builds a document of printing elements
        ''' that preview, print and export keep as layout content rather than pixels.
        ''' </summary>
        Public Sub CreateDocument()
            PrintingSystem.Document.Name = DisplayName
            PrintingSystem.Document.Pages.Clear()
            PrintingSystem.Document.Pages.AddRange(New PageContext(Me).Print())
        End Sub

        Public Sub ExportToXlsx(path As String)
            CreateDocument()
            PrintingSystem.ExportToXlsx(path)
        End Sub

        ''' <summary>Writes the class name and each named control's text, place, size and visibility.</summary>
        Public Sub SaveLayout(stream As Stream)
            Dim writer As New StreamWriter(stream)
            writer.WriteLine([GetType]().AssemblyQualifiedName)
            For Each c As XRControl In AllControls(Of XRControl)().Where(Function(x) x.Name <> "")
                writer.WriteLine(String.Join(vbTab, c.Name, c.LeftF, c.TopF, c.WidthF, c.HeightF, c.Visible, If(c.Text, "").Replace(vbCr, "\r").Replace(vbLf, "\n")))
            Next
            writer.Flush()
        End Sub

        ''' <summary>
        ''' This stub reads only the format SaveLayout writes here. It creates the report with its
        ''' parameterless constructor, then overwrites the bounds, visibility and text of each
        ''' control it can find by name; lines whose name matches no control are skipped. DevExpress
        ''' reads a REPX layout and restores the full report definition from it.
        ''' </summary>
        Public Shared Function FromStream(stream As Stream, loadState As Boolean) As XtraReport
            Dim reader As New StreamReader(stream)
            Dim report As XtraReport = DirectCast(Activator.CreateInstance(Type.GetType(reader.ReadLine(), True)), XtraReport)
            Do
                Dim line As String = reader.ReadLine()
                If line Is Nothing Then Exit Do
                Dim f As String() = line.Split(CChar(vbTab))
                Dim c As XRControl = If(f.Length = 7, report.FindControl(f(0), True), Nothing)
                If c Is Nothing Then Continue Do
                c.BoundsF = New RectangleF(CSng(f(1)), CSng(f(2)), CSng(f(3)), CSng(f(4)))
                c.Visible = CBool(f(5))
                c.Text = f(6).Replace("\n", vbLf).Replace("\r", vbCr)
            Loop
            Return report
        End Function
    End Class

    ''' <summary>Draws a report's bands onto pages: page header and footer on each page, the detail (and its sub-bands) per row.</summary>
    Public Class PageContext
        Private ReadOnly mReport As XtraReport
        Private ReadOnly mPages As New List(Of KeyValuePair(Of Bitmap, PageContext))
        Private ReadOnly mSize As SizeF
        Private mY As Single
        Private mColumn As Integer

        Friend Sub New(report As XtraReport)
            mReport = report
            mSize = report.PageSize()
        End Sub

        Friend Property Graphics As Graphics
        Friend ReadOnly Property Texts As New List(Of PrintedText)
        Friend ReadOnly Property Deferred As New List(Of Action(Of Integer, Integer))

        Friend Function ToPixels(origin As PointF, bounds As RectangleF) As RectangleF
            Dim f As Single = 96 / mReport.UnitsPerInch
            Return New RectangleF((origin.X + bounds.X) * f, (origin.Y + bounds.Y) * f, bounds.Width * f, bounds.Height * f)
        End Function

        Private ReadOnly Property Scale As Single
            Get
                Return 96 / mReport.UnitsPerInch
            End Get
        End Property

        Private Function FooterTop() As Single
            Dim footer As Band = mReport.Bands(BandKind.PageFooter)
            Return mSize.Height / Scale - mReport.Margins.Bottom - If(footer Is Nothing, 0, footer.HeightF)
        End Function

        Private Sub NewPage()
            If Graphics IsNot Nothing Then EndPage()
            Dim bmp As New Bitmap(CInt(mSize.Width), CInt(mSize.Height))
            Graphics = System.Drawing.Graphics.FromImage(bmp)
            Graphics.Clear(Color.White)
            mPages.Add(New KeyValuePair(Of Bitmap, PageContext)(bmp, Nothing))
            Texts.Clear()
            Deferred.Clear()
            mY = mReport.Margins.Top
            mColumn = 0
            PrintBand(mReport.Bands(BandKind.PageHeader), mReport.Margins.Left)
        End Sub

        Private ReadOnly mPageTexts As New List(Of List(Of PrintedText))
        Private ReadOnly mPageDeferred As New List(Of List(Of Action(Of Integer, Integer)))

        Private Sub EndPage()
            Dim footer As Band = mReport.Bands(BandKind.PageFooter)
            mY = FooterTop()
            PrintBand(footer, mReport.Margins.Left)
            mPageTexts.Add(Texts.ToList())
            mPageDeferred.Add(Deferred.ToList())
            Graphics.Dispose()
            Graphics = Nothing
        End Sub

        ''' <summary>Prints a band (BeforePrint may hide it), then its sub-bands; starts a new page when it does not fit.</summary>
        Private Sub PrintBand(band As Band, left As Single)
            If band Is Nothing OrElse Not band.OnBeforePrint() OrElse Not band.Visible Then Return
            If band.BandKind <> BandKind.PageHeader AndAlso band.BandKind <> BandKind.PageFooter AndAlso mY + band.HeightF > FooterTop() AndAlso mY > mReport.Margins.Top Then NewPage()
            For Each c As XRControl In band.Controls
                PrintControl(c, New PointF(left, mY))
            Next
            mY += band.HeightF
            band.OnAfterPrint()
            For Each sb As Band In band.SubBands.OfType(Of Band)()
                PrintBand(sb, left)
            Next
        End Sub

        Friend Sub PrintControl(c As XRControl, origin As PointF)
            c.ApplyBindings(c.Report?.GetCurrentRow())
            If Not c.OnBeforePrint() OrElse Not c.Visible Then Return
            c.Draw(Me, origin)
            c.OnAfterPrint()
        End Sub

        ''' <summary>Prints each row of the report's detail band, columns across when MultiColumn asks for them.</summary>
        Private Sub PrintRows(report As XtraReportBase, left As Single)
            Dim rows As IList = report.LoadRows()
            Dim detail As DetailBand = TryCast(report.Bands(BandKind.Detail), DetailBand)
            ' Only UseColumnCount gives several columns in this stub; UseColumnWidth and None both
            ' print a single column. In DevExpress, UseColumnWidth fits as many columns across the
            ' page as the column width allows.
            Dim columns As Integer = If(detail IsNot Nothing AndAlso detail.MultiColumn.Mode = MultiColumnMode.UseColumnCount, Math.Max(detail.MultiColumn.ColumnCount, 1), 1)
            Dim columnWidth As Single = (mSize.Width / Scale - mReport.Margins.Left - mReport.Margins.Right) / columns
            For i As Integer = 0 To Math.Max(rows.Count, 1) - 1
                report.SetCurrentRow(If(rows.Count = 0, -1, i))
                If columns > 1 AndAlso i Mod columns <> 0 Then
                    Dim rowTop As Single = mY - detail.HeightF
                    mY = rowTop
                    PrintBand(detail, left + (i Mod columns) * columnWidth)
                Else
                    PrintBand(detail, left)
                End If
            Next
        End Sub

        Friend Sub PrintSubreport(report As XtraReport, origin As PointF)
            Dim saved As Single = mY
            mY = origin.Y
            PrintBand(report.Bands(BandKind.ReportHeader), origin.X)
            PrintRows(report, origin.X)
            PrintBand(report.Bands(BandKind.ReportFooter), origin.X)
            mY = Math.Max(saved, mY)
        End Sub

        Friend Function Print() As List(Of Page)
            ' The first page header sees the first row.
            If mReport.LoadRows().Count > 0 Then mReport.SetCurrentRow(0)
            NewPage()
            PrintBand(mReport.Bands(BandKind.ReportHeader), mReport.Margins.Left)
            PrintRows(mReport, mReport.Margins.Left)
            PrintBand(mReport.Bands(BandKind.ReportFooter), mReport.Margins.Left)
            EndPage()
            Dim result As New List(Of Page)
            For i As Integer = 0 To mPages.Count - 1
                Graphics = System.Drawing.Graphics.FromImage(mPages(i).Key)
                Texts.Clear()
                Texts.AddRange(mPageTexts(i))
                For Each d As Action(Of Integer, Integer) In mPageDeferred(i)
                    d(i + 1, mPages.Count)
                Next
                Graphics.Dispose()
                result.Add(New Page(mPages(i).Key, Texts.ToList()))
            Next
            Graphics = Nothing
            Return result
        End Function
    End Class

    ''' <summary>Shows a report's document in the ribbon preview.</summary>
    Public Class ReportPrintTool
        Implements IDisposable

        Private mForm As Preview.PrintPreviewRibbonFormEx

        Public Sub New(report As XtraReport)
            Me.Report = report
        End Sub

        Public ReadOnly Property Report As XtraReport

        Public ReadOnly Property PrintingSystem As PrintingSystemBase
            Get
                Return Report.PrintingSystem
            End Get
        End Property

        Public ReadOnly Property PreviewRibbonForm As Preview.PrintPreviewRibbonFormEx
            Get
                If mForm Is Nothing OrElse mForm.IsDisposed Then mForm = New Preview.PrintPreviewRibbonFormEx(PrintingSystem)
                Return mForm
            End Get
        End Property

        ''' <summary>
        ''' The lookAndFeel argument is ignored here, and the owner only parents the dialog.
        ''' DevExpress applies the given look and feel to the preview form.
        ''' </summary>
        Public Sub ShowRibbonPreviewDialog(owner As IWin32Window, lookAndFeel As LookAndFeel.UserLookAndFeel)
            Report.CreateDocument()
            PreviewRibbonForm.ShowDialog(owner)
        End Sub

        Public Sub ShowRibbonPreviewDialog()
            ShowRibbonPreviewDialog(Nothing, Nothing)
        End Sub

        Public Sub CloseRibbonPreview()
            mForm?.Close()
        End Sub

        Public Sub Print()
            Report.CreateDocument()
            PrintingSystem.Print()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mForm?.Dispose()
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraReports.Extensions

    ''' <summary>Where the report designer loads and saves layouts by URL.</summary>
    Public MustInherit Class ReportStorageExtension
        Public Shared ReadOnly Property Instance As ReportStorageExtension

        Public Shared Sub RegisterExtensionGlobal(extension As ReportStorageExtension)
            _Instance = extension
        End Sub

        Public Overridable Function CanSetData(url As String) As Boolean
            Return False
        End Function

        Public Overridable Function GetData(url As String) As Byte()
            Return Nothing
        End Function

        Public Overridable Function GetStandardUrls(context As ITypeDescriptorContext) As String()
            Return New String() {}
        End Function

        Public Overridable Function GetStandardUrlsSupported(context As ITypeDescriptorContext) As Boolean
            Return False
        End Function

        Public Overridable Sub SetData(report As UI.XtraReport, url As String)
        End Sub

        Public Overridable Function GetNewUrl() As String
            Return ""
        End Function

        Public Overridable Function SetNewData(report As UI.XtraReport, defaultUrl As String) As String
            Return defaultUrl
        End Function

        Public Overridable Function IsValidUrl(url As String) As Boolean
            Return False
        End Function
    End Class

End Namespace

Namespace DevExpress.XtraReports.UserDesigner

    Public Enum ReportCommand
        None
        NewReport
        NewReportWizard
        OpenFile
        SaveFile
        SaveFileAs
        SaveAll
        Close
        [Exit]
        Undo
        Redo
        Cut
        Copy
        Paste
        [Delete]
        FontBold
        FontItalic
        FontUnderline
        ForeColor
        BackColor
        JustifyLeft
        JustifyCenter
        JustifyRight
        JustifyJustify
        AlignToGrid
        AlignLeft
        AlignVerticalCenters
        AlignRight
        AlignTop
        AlignHorizontalCenters
        AlignBottom
        SizeToControlWidth
        SizeToGrid
        SizeToControlHeight
        SizeToControl
        HorizSpaceMakeEqual
        HorizSpaceIncrease
        HorizSpaceDecrease
        HorizSpaceConcatenate
        VertSpaceMakeEqual
        VertSpaceIncrease
        VertSpaceDecrease
        VertSpaceConcatenate
        CenterHorizontally
        CenterVertically
        BringToFront
        SendToBack
        Zoom
        ZoomIn
        ZoomOut
        ShowScriptsTab
        HtmlHome
        HtmlBackward
        HtmlForward
        HtmlRefresh
        HtmlFind
    End Enum

    Public Enum XRDesignRibbonPageGroupKind
        Report
        Edit
        Font
        Alignment
        SizeAndLayout
        Zoom
        View
        Scripts
        HtmlNavigation
    End Enum

    Public Class DesignerLoadedEventArgs
        Inherits EventArgs

        Public Sub New(designerHost As IDesignerHost)
            Me.DesignerHost = designerHost
        End Sub

        Public ReadOnly Property DesignerHost As IDesignerHost
    End Class

    Public Delegate Sub DesignerLoadedEventHandler(sender As Object, e As DesignerLoadedEventArgs)

    ''' <summary>Edits a report: its named controls in a list and the chosen one in a property grid; SaveReport stores it under FileName.</summary>
    Public Class XRDesignPanel
        Inherits Panel

        ''' <summary>
        ''' In this stub the design panel is only a list of the report and its controls next to a
        ''' property grid for the selected item. In DevExpress, XRDesignPanel hosts the full visual
        ''' report designer surface, where controls are placed and edited on the bands.
        ''' </summary>
        Private ReadOnly mControls As New ListBox With {.Dock = DockStyle.Left, .Width = 200}
        Private ReadOnly mGrid As New PropertyGrid With {.Dock = DockStyle.Fill}

        Public Sub New()
            Controls.Add(mGrid)
            Controls.Add(mControls)
            AddHandler mControls.SelectedIndexChanged, Sub() mGrid.SelectedObject = mControls.SelectedItem
            mControls.DisplayMember = "Name"
        End Sub

        Public Property FileName As String = ""
        Public ReadOnly Property Report As UI.XtraReport

        Friend Sub OpenReport(report As UI.XtraReport)
            _Report = report
            mControls.Items.Clear()
            mControls.Items.Add(report)
            For Each c As UI.XRControl In report.AllControls(Of UI.XRControl)()
                mControls.Items.Add(c)
            Next
        End Sub

        Public Sub SaveReport()
            Extensions.ReportStorageExtension.Instance?.SetData(Report, FileName)
        End Sub

        ''' <summary>
        ''' This stub handles only SaveFile and SaveAll, which save through the registered storage
        ''' extension, and Close and Exit, which close the hosting form. Every other ReportCommand
        ''' does nothing here. DevExpress's ExecCommand carries out each designer command, such as
        ''' undo, clipboard, font, alignment and zoom.
        ''' </summary>
        Public Sub ExecCommand(command As ReportCommand)
            If command = ReportCommand.SaveFile OrElse command = ReportCommand.SaveAll Then SaveReport()
            If command = ReportCommand.Close OrElse command = ReportCommand.Exit Then FindForm()?.Close()
        End Sub
    End Class

    Public Class XRDesignPanelListener
        Public Property DesignControl As Object
    End Class

    ''' <summary>Opens a report in a design panel on its form and runs the design commands of its ribbon items.</summary>
    Public Class XRDesignMdiController
        Inherits Component

        Public Event DesignPanelLoaded As DesignerLoadedEventHandler

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property Form As Form
        Public Property ContainerControl As Control
        Public ReadOnly Property DesignPanelListeners As New List(Of XRDesignPanelListener)
        Public ReadOnly Property ActiveDesignPanel As XRDesignPanel

        Public Sub OpenReport(report As UI.XtraReport)
            If _ActiveDesignPanel Is Nothing Then
                _ActiveDesignPanel = New XRDesignPanel With {.Dock = DockStyle.Fill}
                Dim hostControl As Control = If(ContainerControl, Form)
                hostControl?.Controls.Add(_ActiveDesignPanel)
                _ActiveDesignPanel.BringToFront()
                For Each item As CommandBarItem In If(Form?.Controls.OfType(Of XtraBars.Ribbon.RibbonControl)().SelectMany(Function(r) r.Items).OfType(Of CommandBarItem)(), Enumerable.Empty(Of CommandBarItem)())
                    AddHandler item.ItemClick, Sub(s, e) _ActiveDesignPanel.ExecCommand(DirectCast(s, CommandBarItem).Command)
                Next
            End If
            _ActiveDesignPanel.OpenReport(report)
            ' The host passed to DesignPanelLoaded here is a proxy. Its GetService answers the
            ' toolbox service with another proxy, and every other call returns null or the default
            ' value. In DevExpress, DesignPanelLoaded passes the design panel's real designer
            ' host, whose services act on the loaded report.
            Dim designerHost As New ServiceProxy(GetType(IDesignerHost))
            RaiseEvent DesignPanelLoaded(Me, New DesignerLoadedEventArgs(DirectCast(designerHost.GetTransparentProxy(), IDesignerHost)))
        End Sub

        ''' <summary>
        ''' The designer host and its toolbox service: GetService gives the toolbox, AddToolboxItem keeps
        ''' the item (no toolbox is shown), every other call answers the default.
        ''' </summary>
        Private Class ServiceProxy
            Inherits Runtime.Remoting.Proxies.RealProxy

            Private mToolbox As ServiceProxy
            Private ReadOnly mItems As New List(Of Object)

            Public Sub New(type As Type)
                MyBase.New(type)
            End Sub

            Public Overrides Function Invoke(msg As Runtime.Remoting.Messaging.IMessage) As Runtime.Remoting.Messaging.IMessage
                Dim message As Runtime.Remoting.Messaging.IMethodCallMessage = DirectCast(msg, Runtime.Remoting.Messaging.IMethodCallMessage)
                Dim returnType As Type = DirectCast(message.MethodBase, Reflection.MethodInfo).ReturnType
                Dim result As Object = If(returnType.IsValueType AndAlso returnType IsNot GetType(Void), Activator.CreateInstance(returnType), Nothing)
                If message.MethodName = "GetService" AndAlso Equals(message.Args(0), GetType(System.Drawing.Design.IToolboxService)) Then
                    If mToolbox Is Nothing Then mToolbox = New ServiceProxy(GetType(System.Drawing.Design.IToolboxService))
                    result = mToolbox.GetTransparentProxy()
                ElseIf message.MethodName = "AddToolboxItem" Then
                    mItems.Add(message.Args(0))
                End If
                Return New Runtime.Remoting.Messaging.ReturnMessage(result, Nothing, 0, message.LogicalCallContext, message)
            End Function
        End Class
    End Class

    Public Class XRDesignRibbonController
        Inherits Component
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property RibbonControl As XtraBars.Ribbon.RibbonControl
        Public Property RibbonStatusBar As XtraBars.Ribbon.RibbonStatusBar
        Public Property XRDesignDockManager As XRDesignDockManager
        Public Property XRDesignPanel As XRDesignPanel
    End Class

    Public Class XRDesignDockManager
        Inherits Component
        Implements ISupportInitialize

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property Form As Form
        Public Property ImageStream As Utils.ImageCollectionStreamer
        Public Property XRDesignPanel As XRDesignPanel
        Public ReadOnly Property RootPanels As New List(Of XtraBars.Docking.DockPanel)
        Public ReadOnly Property TopZIndexControls As New List(Of String)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class DesignDockPanel
        Inherits XtraBars.Docking.DockPanel

        Public Property XRDesignPanel As XRDesignPanel
        Public Property ShowDescription As Boolean
    End Class

    Public Class ToolBoxDockPanel
        Inherits DesignDockPanel
    End Class

    Public Class FieldListDockPanel
        Inherits DesignDockPanel
    End Class

    Public Class PropertyGridDockPanel
        Inherits DesignDockPanel
    End Class

    Public Class ReportExplorerDockPanel
        Inherits DesignDockPanel
    End Class

    Public Class GroupAndSortDockPanel
        Inherits DesignDockPanel
    End Class

    Public Class ErrorListDockPanel
        Inherits DesignDockPanel
    End Class

    Public Class DesignControlContainer
        Inherits Panel
    End Class

    Public Class CommandBarItem
        Inherits XtraBars.BarButtonItem

        Public Property Command As ReportCommand
    End Class

    Public Class CommandColorBarItem
        Inherits CommandBarItem
    End Class

    Public Class ScriptsCommandBarItem
        Inherits CommandBarItem
    End Class

    Public Class XRDesignBarButtonGroup
        Inherits XtraBars.BarSubItem
    End Class

    Public Class BarDockPanelsListItem
        Inherits XtraBars.BarSubItem

        Public Property ShowCustomizationItem As Boolean
        Public Property ShowDockPanels As Boolean
        Public Property ShowToolbars As Boolean
    End Class

    Public Class RecentlyUsedItemsComboBox
        Inherits XtraEditors.Repository.RepositoryItemComboBox

        Public ReadOnly Property AppearanceDropDown As New Utils.AppearanceObject
    End Class

    Public Class DesignRepositoryItemComboBox
        Inherits XtraEditors.Repository.RepositoryItemComboBox
    End Class

    Public Class XRDesignRibbonPage
        Inherits XtraBars.Ribbon.RibbonPage
    End Class

    Public Class XRHtmlRibbonPage
        Inherits XtraBars.Ribbon.RibbonPage
    End Class

    Public Class XRToolboxRibbonPage
        Inherits XtraBars.Ribbon.RibbonPage
    End Class

    Public Class XRDesignRibbonPageGroup
        Inherits XtraBars.Ribbon.RibbonPageGroup

        Public Property Kind As XRDesignRibbonPageGroupKind
    End Class

    Public Class XRToolboxPageCategory
        Inherits XtraBars.Ribbon.RibbonPageCategory
    End Class

End Namespace
