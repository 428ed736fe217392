Option Infer Off

Imports System.ComponentModel
Imports System.Drawing
Imports System.Threading
Imports System.Windows.Forms
Imports System.Linq
Imports DevExpress.XtraEditors
Imports Softwork.Windows.Forms
Imports GARNELIA.WIN.Install

''' <summary>
''' The central dialog of the application
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Private Members"
    ''' <summary>
    ''' The page that is shown on the screen at the moment
    ''' </summary>
    Private Property DialogPage As DialogPageEnum
    ''' <summary>
    ''' Until it is set, this holds the enum's zero value, so code that reads it must not assume a
    ''' choice was already made on the first page.
    ''' </summary>
    Private Property Page0InstallType As InstallTypeEnum
    ''' <summary>
    ''' Saves the ExportInfo that is generated for the export (NOT the one that is read for an IMPORT
    ''' </summary>
    Private Property Page3ExportInfo As ConnectInfoExport
    ''' <summary>
    ''' Saves, if the message was done via Messagebox
    ''' </summary>
    Private Property Page3ShowSuccessAfter As Boolean
    ''' <summary>
    ''' Saves the information for the success message for 'Page6SuccessMessage'
    ''' </summary>
    Private Property Page6SuccessMessage As String
    ''' <summary>
    ''' All the Options for the setup will be saved here.
    ''' </summary>
    Private mOptions As InstallOptions
    ''' <summary>
    ''' The result of the setup
    ''' </summary>
    Private mSetupResult As InstallResult
    ''' <summary>
    ''' Shared and built once, when the class is first used, so every instance of the form sees the
    ''' same mutable list and the Translate._C calls run at that moment. The three fixed names come
    ''' first and the client shortcut name from InstallToolbox comes last.
    ''' </summary>
    Private Shared ShortcutNames As List(Of String) = (New String() {Translate._C("GARNELIA WIN 3.lnk"), Translate._C("GARNELIA WIN 4.lnk"), Translate._C("GARNELIA-WIN 4.lnk"), InstallToolbox.WinClientShortCutName}).ToList()
#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Chk6Autostart As CheckEdit

End Class
