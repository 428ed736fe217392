' Part of the settings form's designer-generated class; it declares the form's controls as
' WithEvents fields, along with private state: two Boolean flags, three Object-typed view fields,
' password and logo properties, a Boolean guard, sound help file constants and a list of state
' combo entries.
Option Explicit On
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Base
Imports System.Net.Mail

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses in the class can bind to these controls;
    ''' assigning a new instance to one of these fields moves its handlers to that instance.
    ''' </summary>
    Friend WithEvents SaveLinkFileSoftwareCmp As Softwork.Controls.SWCmPn
    Friend WithEvents SaveLinkFileButton As Button
    Friend WithEvents colDeviceIP As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDeviceIsConnected As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDeviceUseDhcp As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Page09ErrorTextColorButton As Button
    Friend WithEvents Page09ErrorTextColor As Panel
    Friend WithEvents Page09OffTextColorButton As Button
    Friend WithEvents Page09OffTextColor As Panel
    Friend WithEvents Page09ErrorTextCombo As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Page09OffTextCombo As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Page09ErrorTextLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Page09OffTextLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Page09Description As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dlgSettingsColor As ColorDialog
    Friend WithEvents emptyMenu As ContextMenuStrip
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblExport As Softwork.Controls.SWLbl
    Friend WithEvents lblDBAssistent As Softwork.Controls.SWLbl
    Friend WithEvents lblCompress As Softwork.Controls.SWLbl
    Friend WithEvents SaveLinkFileInfoLabel As Softwork.Controls.SWLbl
    Friend WithEvents ShiftAdministration As ShiftAdministration
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SchichtComboboxDefaultRadioGroup As DevExpress.XtraEditors.RadioGroup

    '========================================================================================================='
    ' Deklarationen für Systemdaten 
    '========================================================================================================='
    Private mbRequireRestart As Boolean
    Private mbRequireExit As Boolean

    Private msViewMain As Object
    Private msViewN As Object
    Private msViewNone As Object

    ''' <summary>
    ''' These are auto-implemented properties, so the password and logo bytes are Nothing and the
    ''' modified flag is False until code assigns them.
    ''' </summary>
    Private Property ConfigPassword As String
    Private Property CompanyLogoContent As Byte()
    Private Property CompanyLogoModified As Boolean

#Region "Page 04 - Ansichten"
    ''' <summary>
    ''' Starts as False, like the other Boolean fields here.
    ''' </summary>
    Private mPage02IgnoreFocusItemChanged As Boolean
#End Region

#Region "Page 07 - Sound-Dateien"
    Private Const SoundHelpFilePrefix As String = "Sound-"
    Private Const SoundHelpFileExtension As String = ".pdf"
    ''' <summary>
    ''' Built at compile time from the prefix and extension constants, which gives "Sound-EN.pdf".
    ''' </summary>
    Private Const SoundHelpFileDefaultFile As String = SoundHelpFilePrefix & "EN" & SoundHelpFileExtension
#End Region

    ''' <summary>
    ''' Stays Nothing until it is assigned, so code that reads it must allow for that.
    ''' </summary>
    Private mStateComboBoxEntries As IEnumerable(Of String)


End Class
