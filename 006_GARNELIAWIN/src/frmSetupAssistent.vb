' Declares, within the designer-managed partial form class, the controls of several numbered setup
' pages, a timer and a background worker, plus private fields holding a wizard page, two strings
' and an integer between event handler calls.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetupAssistent
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lbl15SearchTitle As Label
    Friend WithEvents prg15Search As ProgressBar
    Friend WithEvents txt15EthMaster As TextBox
    Friend WithEvents lbl15EthMasterTitle As Label
    Friend WithEvents txt15UsbMaster As TextBox
    Friend WithEvents lbl15UsbMasterTitle As Label
    Friend WithEvents btn15Search As Button
    Friend WithEvents lbl15Description As Label
    Friend WithEvents pic15Connected As PictureBox
    Friend WithEvents pic15Description As PictureBox
    ''' <summary>
    ''' Declared WithEvents so a Handles clause in the class can bind its Tick event without
    ''' AddHandler.
    ''' </summary>
    Friend WithEvents tmr15ScanSwitch As Timer
    ''' <summary>
    ''' DoWork runs on a thread-pool thread, so it must not touch these controls directly;
    ''' ProgressChanged and RunWorkerCompleted return to the UI thread when started from it.
    ''' </summary>
    Friend WithEvents bgSwitchMaster As System.ComponentModel.BackgroundWorker
    Friend WithEvents panConfig16SwitchSuccess As Panel
    Friend WithEvents pic16Check As PictureBox
    Friend WithEvents lbl16Description As Label
    Friend WithEvents lbl16Title As Label
    Friend WithEvents pic16Label As PictureBox
    Friend WithEvents lbl16LabelDescription As Label
    Friend WithEvents lbl16Next As Label
    Friend WithEvents lbl13DHCPInfo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lbl13AdvSettingsInfo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents pic13Warning As PictureBox
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PictureBox9 As PictureBox
    Friend WithEvents link13Manual As LinkLabel
    Friend WithEvents btn8ConfigSlave As Button
    Friend WithEvents cmpn8ConfigSlave As Softwork.Controls.SWCmPn

#Region " Variables "

    Private mWaitForDeviceNextPage As WizardPage
    Private mWaitForDeviceMacId As String
    Private mWaitForDeviceConnectedTime As Integer
    Private m16MacLabelDescription As String

#End Region

End Class
