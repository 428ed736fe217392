' Stand-in for DevExpress.XtraEditors: each editor is the nearest Windows Forms control, and its
' Properties (repository item) pass the settings that matter on to it.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    Public Enum ImageLocation
        [Default]
        TopLeft
        TopCenter
        TopRight
        MiddleLeft
        MiddleCenter
        MiddleRight
        BottomLeft
        BottomCenter
        BottomRight
    End Enum

    Public Enum DateTimeCulture
        [Default]
        CurrentCulture
        CurrentUICulture
    End Enum

    Public NotInheritable Class WindowsFormsSettings
        Public Shared Property AllowDefaultSvgImages As DefaultBoolean = DefaultBoolean.Default
        Public Shared Property PreferredDateTimeCulture As DateTimeCulture
    End Class

    Public Class XtraForm
        Inherits Form
    End Class

    Public Class LabelControl
        Inherits Label

        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property ImageOptions As New ImageOptions
        Public Shadows Property BorderStyle As BorderStyles
        Public Property ShowLineShadow As Boolean = True
        Public Property ShowToolTips As Boolean = True
    End Class

    Public Class SimpleButton
        Inherits Button

        Public Sub New()
            ImageOptions = New ImageOptions(Sub(img) Image = img)
            TextImageRelation = TextImageRelation.ImageBeforeText
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property ImageOptions As ImageOptions
        Public Property ButtonStyle As BorderStyles
        Public Property AllowFocus As Boolean = True
    End Class

    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize

        Public Shadows Property BorderStyle As BorderStyles

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class GroupControl
        Inherits GroupBox
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class TextEdit
        Inherits TextBox

        Private ReadOnly mProperties As RepositoryItemTextEdit

        Public Event EditValueChanged As EventHandler

        Public Sub New()
            mProperties = CreateProperties()
        End Sub

        Protected Overridable Function CreateProperties() As RepositoryItemTextEdit
            Return New RepositoryItemTextEdit(Me)
        End Function

        Public ReadOnly Property Properties As RepositoryItemTextEdit
            Get
                Return mProperties
            End Get
        End Property

        Public Property EditValue As Object
            Get
                Return Text
            End Get
            Set(value As Object)
                Text = If(value Is Nothing, "", value.ToString())
            End Set
        End Property

        Public Property ShowToolTips As Boolean = True

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            RaiseEvent EditValueChanged(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class MemoEdit
        Inherits TextEdit

        Public Sub New()
            Multiline = True
            ScrollBars = ScrollBars.Vertical
        End Sub
    End Class

    ''' <summary>A text box with a push button (docked right) for each editor button.</summary>
    Public Class ButtonEdit
        Inherits TextEdit

        Public Event ButtonClick As EventHandler(Of ButtonPressedEventArgs)

        Protected Overrides Function CreateProperties() As RepositoryItemTextEdit
            Return New RepositoryItemButtonEdit(Me)
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemButtonEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemButtonEdit)
            End Get
        End Property

        Friend Sub AddButton(button As EditorButton)
            Dim push As New Button With {.Text = "...", .Width = 24, .Dock = DockStyle.Right, .Cursor = Cursors.Default, .Font = New Font(Font.FontFamily, 6.0F)}
            AddHandler push.Click, Sub() PerformClick(button)
            Controls.Add(push)
        End Sub

        Public Sub PerformClick(button As EditorButton)
            RaiseEvent ButtonClick(Me, New ButtonPressedEventArgs(button))
        End Sub
    End Class

    ''' <summary>A numeric up-down box; MinValue and MaxValue both 0 mean no limits.</summary>
    Public Class SpinEdit
        Inherits NumericUpDown

        Public Sub New()
            Properties = New RepositoryItemSpinEdit(Me)
            ApplyLimits()
        End Sub

        Public ReadOnly Property Properties As RepositoryItemSpinEdit

        ''' <summary>A number set as text is the value at once, as in the DevExpress editor.</summary>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                Dim number As Decimal
                If Decimal.TryParse(value, number) AndAlso number >= Minimum AndAlso number <= Maximum Then Me.Value = number
                MyBase.Text = value
            End Set
        End Property

        Friend Sub ApplyLimits()
            Dim unlimited As Boolean = Properties.MinValue = 0 AndAlso Properties.MaxValue = 0
            Minimum = If(unlimited, Decimal.MinValue, Properties.MinValue)
            Maximum = If(unlimited, Decimal.MaxValue, Properties.MaxValue)
        End Sub
    End Class

    Public Class CheckEdit
        Inherits CheckBox

        Public Sub New()
            Properties = New RepositoryItemCheckEdit(Me)
        End Sub

        Public ReadOnly Property Properties As RepositoryItemCheckEdit
    End Class

    Public Class PictureEdit
        Inherits PictureBox

        Public Sub New()
            Properties = New RepositoryItem(Me)
            SizeMode = PictureBoxSizeMode.CenterImage
        End Sub

        Public ReadOnly Property Properties As RepositoryItem

        Public Property EditValue As Object
            Get
                Return Image
            End Get
            Set(value As Object)
                Image = TryCast(value, Image)
            End Set
        End Property

        Public WriteOnly Property ToolTipController As ToolTipController
            Set(value As ToolTipController)
                value.Attach(Me)
            End Set
        End Property
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Controls

    Public Enum BorderStyles
        NoBorder
        Simple
        Flat
        HotFlat
        UltraFlat
        Style3D
        Office2003
        [Default]
    End Enum

    Public Enum TextEditStyles
        Standard
        DisableTextEditor
        HideTextEditor
    End Enum

    Public Enum ButtonPredefines
        Glyph
        Close
        Right
        Left
        Up
        Down
        Ellipsis
        Combo
        SpinRight
        SpinLeft
        SpinUp
        SpinDown
        Minus
        Plus
        Redo
        Undo
        Delete
        OK
        DropDown
        Search
        Clear
        Separator
    End Enum

    Public Class EditorButton
        Public Sub New(Optional kind As ButtonPredefines = ButtonPredefines.Ellipsis)
            Me.Kind = kind
        End Sub

        Public Property Kind As ButtonPredefines
    End Class

    Public Class EditorButtonCollection
        Inherits List(Of EditorButton)

        Private ReadOnly mOwner As ButtonEdit

        Friend Sub New(owner As ButtonEdit)
            mOwner = owner
        End Sub

        Public Shadows Sub AddRange(buttons As EditorButton())
            For Each b As EditorButton In buttons
                Add(b)
                If mOwner IsNot Nothing Then mOwner.AddButton(b)
            Next
        End Sub
    End Class

    Public Class ButtonPressedEventArgs
        Inherits EventArgs

        Public Sub New(button As EditorButton)
            Me.Button = button
        End Sub

        Public ReadOnly Property Button As EditorButton
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Repository

    Public Class MaskProperties
        Public Property EditMask As String = ""
        Public Property UseMaskAsDisplayFormat As Boolean
    End Class

    ''' <summary>An editor's settings; those that the control can show are passed on to it.</summary>
    Public Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize

        Private mReadOnly As Boolean

        Public Sub New(owner As Control)
            Me.Owner = owner
        End Sub

        Protected ReadOnly Property Owner As Control
        Public ReadOnly Property Appearance As New AppearanceObject
        Public Property BorderStyle As BorderStyles = BorderStyles.Default
        Public Property AllowNullInput As DefaultBoolean = DefaultBoolean.Default

        Public Property [ReadOnly] As Boolean
            Get
                Return mReadOnly
            End Get
            Set(value As Boolean)
                mReadOnly = value
                If TypeOf Owner Is TextBoxBase Then DirectCast(Owner, TextBoxBase).ReadOnly = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem

        Private mMaxLength As Integer
        Private mPasswordChar As Char
        Private mUseSystemPasswordChar As Boolean

        Public Sub New(owner As Control)
            MyBase.New(owner)
        End Sub

        Public ReadOnly Property Mask As New MaskProperties

        Public Property MaxLength As Integer
            Get
                Return mMaxLength
            End Get
            Set(value As Integer)
                mMaxLength = value
                If TypeOf Owner Is TextBox Then DirectCast(Owner, TextBox).MaxLength = If(value > 0, value, 32767)
            End Set
        End Property

        Public Property PasswordChar As Char
            Get
                Return mPasswordChar
            End Get
            Set(value As Char)
                mPasswordChar = value
                If TypeOf Owner Is TextBox Then DirectCast(Owner, TextBox).PasswordChar = value
            End Set
        End Property

        Public Property UseSystemPasswordChar As Boolean
            Get
                Return mUseSystemPasswordChar
            End Get
            Set(value As Boolean)
                mUseSystemPasswordChar = value
                If TypeOf Owner Is TextBox Then DirectCast(Owner, TextBox).UseSystemPasswordChar = value
            End Set
        End Property
    End Class

    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit

        Private mTextEditStyle As TextEditStyles

        Public Sub New(owner As Control)
            MyBase.New(owner)
            Buttons = New EditorButtonCollection(TryCast(owner, ButtonEdit))
        End Sub

        Public ReadOnly Property Buttons As EditorButtonCollection

        ''' <summary>HideTextEditor leaves the text to the buttons: the box is read-only.</summary>
        Public Property TextEditStyle As TextEditStyles
            Get
                Return mTextEditStyle
            End Get
            Set(value As TextEditStyles)
                mTextEditStyle = value
                [ReadOnly] = value <> TextEditStyles.Standard
            End Set
        End Property
    End Class

    Public Class RepositoryItemSpinEdit
        Inherits RepositoryItemButtonEdit

        Private mMinValue As Decimal
        Private mMaxValue As Decimal

        Public Sub New(owner As SpinEdit)
            MyBase.New(owner)
        End Sub

        Public Property IsFloatValue As Boolean = True

        Public Property MinValue As Decimal
            Get
                Return mMinValue
            End Get
            Set(value As Decimal)
                mMinValue = value
                DirectCast(Owner, SpinEdit).ApplyLimits()
            End Set
        End Property

        Public Property MaxValue As Decimal
            Get
                Return mMaxValue
            End Get
            Set(value As Decimal)
                mMaxValue = value
                DirectCast(Owner, SpinEdit).ApplyLimits()
            End Set
        End Property
    End Class

    Public Class RepositoryItemCheckEdit
        Inherits RepositoryItem

        Public Sub New(owner As CheckEdit)
            MyBase.New(owner)
        End Sub

        Public Property Caption As String
            Get
                Return Owner.Text
            End Get
            Set(value As String)
                Owner.Text = value
            End Set
        End Property
    End Class

End Namespace
