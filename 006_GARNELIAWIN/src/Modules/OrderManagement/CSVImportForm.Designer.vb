Imports Softwork.Controls

Namespace Modules.OrderManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class CSVImportForm
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CSVImportForm))
        Me.panBottom = New Softwork.Controls.SWPan()
        Me.panCancel = New Softwork.Controls.SWCmPn()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.panNext = New Softwork.Controls.SWCmPn()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.lblDatabase = New Softwork.Controls.SWLbl()
        Me.txtFilename = New System.Windows.Forms.TextBox()
        Me.lblImportMessage = New Softwork.Controls.SWLbl()
        Me.dlgOpenOrder = New System.Windows.Forms.OpenFileDialog()
        Me.btnSearchSoundFile = New System.Windows.Forms.Button()
        Me.lblRecordNumber = New Softwork.Controls.SWLbl()
        Me.prgImport = New System.Windows.Forms.ProgressBar()
        Me.lblTextInfo = New Softwork.Controls.SWLbl()
        Me.lblSuccessMessage = New Softwork.Controls.SWLbl()
        Me.picSlaveDeviceFound = New System.Windows.Forms.PictureBox()
        Me.txtException = New System.Windows.Forms.TextBox()
        Me.lblImportFailure = New Softwork.Controls.SWLbl()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.page1SelectFile = New System.Windows.Forms.GroupBox()
        Me.lblImportFileFormat = New DevExpress.XtraEditors.LabelControl()
        Me.cboImportFileFormat = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.page3Success = New System.Windows.Forms.GroupBox()
        Me.page4Failure = New System.Windows.Forms.GroupBox()
        Me.page2Progress = New System.Windows.Forms.GroupBox()
        Me.bgImport = New System.ComponentModel.BackgroundWorker()
        Me.bgCheck = New System.ComponentModel.BackgroundWorker()
        Me.panBottom.SuspendLayout()
        Me.panCancel.SuspendLayout()
        Me.panNext.SuspendLayout()
        CType(Me.picSlaveDeviceFound, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.page1SelectFile.SuspendLayout()
        CType(Me.cboImportFileFormat.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.page3Success.SuspendLayout()
        Me.page4Failure.SuspendLayout()
        Me.page2Progress.SuspendLayout()
        Me.SuspendLayout()
        '
        'panBottom
        '
        Me.panBottom.BottomVisible = False
        Me.panBottom.Controls.Add(Me.panCancel)
        Me.panBottom.Controls.Add(Me.panNext)
        resources.ApplyResources(Me.panBottom, "panBottom")
        Me.panBottom.LeftVisible = False
        Me.panBottom.Name = "panBottom"
        Me.panBottom.RightVisible = False
        '
        'panCancel
        '
        Me.panCancel.BackColor = System.Drawing.Color.Transparent
        Me.panCancel.Controls.Add(Me.cmdCancel)
        resources.ApplyResources(Me.panCancel, "panCancel")
        Me.panCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panCancel.Name = "panCancel"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Image = My.Resources.Resources.cancel22xp
        resources.ApplyResources(Me.cmdCancel, "cmdCancel")
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'panNext
        '
        resources.ApplyResources(Me.panNext, "panNext")
        Me.panNext.BackColor = System.Drawing.Color.Transparent
        Me.panNext.Controls.Add(Me.btnNext)
        Me.panNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panNext.Name = "panNext"
        Me.panNext.RightOffset = 24
        '
        'btnNext
        '
        Me.btnNext.Image = My.Resources.Resources.Ok32x32
        resources.ApplyResources(Me.btnNext, "btnNext")
        Me.btnNext.Name = "btnNext"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'lblDatabase
        '
        resources.ApplyResources(Me.lblDatabase, "lblDatabase")
        Me.lblDatabase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDatabase.Name = "lblDatabase"
        '
        'txtFilename
        '
        resources.ApplyResources(Me.txtFilename, "txtFilename")
        Me.txtFilename.Name = "txtFilename"
        '
        'lblImportMessage
        '
        Me.lblImportMessage.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.lblImportMessage, "lblImportMessage")
        Me.lblImportMessage.Name = "lblImportMessage"
        '
        'dlgOpenOrder
        '
        Me.dlgOpenOrder.FileName = "OpenFileDialog1"
        '
        'btnSearchSoundFile
        '
        resources.ApplyResources(Me.btnSearchSoundFile, "btnSearchSoundFile")
        Me.btnSearchSoundFile.Name = "btnSearchSoundFile"
        Me.btnSearchSoundFile.UseVisualStyleBackColor = True
        '
        'lblRecordNumber
        '
        Me.lblRecordNumber.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.lblRecordNumber, "lblRecordNumber")
        Me.lblRecordNumber.Name = "lblRecordNumber"
        '
        'prgImport
        '
        resources.ApplyResources(Me.prgImport, "prgImport")
        Me.prgImport.Maximum = 50
        Me.prgImport.Name = "prgImport"
        Me.prgImport.Value = 20
        '
        'lblTextInfo
        '
        Me.lblTextInfo.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.lblTextInfo, "lblTextInfo")
        Me.lblTextInfo.Name = "lblTextInfo"
        '
        'lblSuccessMessage
        '
        Me.lblSuccessMessage.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.lblSuccessMessage, "lblSuccessMessage")
        Me.lblSuccessMessage.Name = "lblSuccessMessage"
        '
        'picSlaveDeviceFound
        '
        Me.picSlaveDeviceFound.Image = My.Resources.Resources.DeviceFound64x64
        resources.ApplyResources(Me.picSlaveDeviceFound, "picSlaveDeviceFound")
        Me.picSlaveDeviceFound.Name = "picSlaveDeviceFound"
        Me.picSlaveDeviceFound.TabStop = False
        '
        'txtException
        '
        Me.txtException.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.txtException, "txtException")
        Me.txtException.Name = "txtException"
        '
        'lblImportFailure
        '
        resources.ApplyResources(Me.lblImportFailure, "lblImportFailure")
        Me.lblImportFailure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblImportFailure.Name = "lblImportFailure"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Delete64x64
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'page1SelectFile
        '
        Me.page1SelectFile.Controls.Add(Me.lblImportFileFormat)
        Me.page1SelectFile.Controls.Add(Me.cboImportFileFormat)
        Me.page1SelectFile.Controls.Add(Me.btnSearchSoundFile)
        Me.page1SelectFile.Controls.Add(Me.lblImportMessage)
        Me.page1SelectFile.Controls.Add(Me.txtFilename)
        Me.page1SelectFile.Controls.Add(Me.lblDatabase)
        Me.page1SelectFile.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.page1SelectFile, "page1SelectFile")
        Me.page1SelectFile.Name = "page1SelectFile"
        Me.page1SelectFile.TabStop = False
        '
        'lblImportFileFormat
        '
        resources.ApplyResources(Me.lblImportFileFormat, "lblImportFileFormat")
        Me.lblImportFileFormat.Name = "lblImportFileFormat"
        '
        'cboImportFileFormat
        '
        resources.ApplyResources(Me.cboImportFileFormat, "cboImportFileFormat")
        Me.cboImportFileFormat.Name = "cboImportFileFormat"
        Me.cboImportFileFormat.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cboImportFileFormat.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cboImportFileFormat.Properties.Items.AddRange(New Object() {resources.GetString("cboImportFileFormat.Properties.Items")})
        Me.cboImportFileFormat.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'page3Success
        '
        Me.page3Success.Controls.Add(Me.lblSuccessMessage)
        Me.page3Success.Controls.Add(Me.picSlaveDeviceFound)
        Me.page3Success.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.page3Success, "page3Success")
        Me.page3Success.Name = "page3Success"
        Me.page3Success.TabStop = False
        '
        'page4Failure
        '
        Me.page4Failure.Controls.Add(Me.txtException)
        Me.page4Failure.Controls.Add(Me.PictureBox1)
        Me.page4Failure.Controls.Add(Me.lblImportFailure)
        Me.page4Failure.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.page4Failure, "page4Failure")
        Me.page4Failure.Name = "page4Failure"
        Me.page4Failure.TabStop = False
        '
        'page2Progress
        '
        Me.page2Progress.Controls.Add(Me.lblRecordNumber)
        Me.page2Progress.Controls.Add(Me.prgImport)
        Me.page2Progress.Controls.Add(Me.lblTextInfo)
        Me.page2Progress.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.page2Progress, "page2Progress")
        Me.page2Progress.Name = "page2Progress"
        Me.page2Progress.TabStop = False
        '
        'bgImport
        '
        Me.bgImport.WorkerReportsProgress = True
        Me.bgImport.WorkerSupportsCancellation = True
        '
        'bgCheck
        '
        Me.bgCheck.WorkerReportsProgress = True
        Me.bgCheck.WorkerSupportsCancellation = True
        '
        'CSVImportForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.Controls.Add(Me.page4Failure)
        Me.Controls.Add(Me.page2Progress)
        Me.Controls.Add(Me.page3Success)
        Me.Controls.Add(Me.page1SelectFile)
        Me.Controls.Add(Me.panBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CSVImportForm"
        Me.ShowInTaskbar = False
        Me.panBottom.ResumeLayout(False)
        Me.panCancel.ResumeLayout(False)
        Me.panCancel.PerformLayout()
        Me.panNext.ResumeLayout(False)
        Me.panNext.PerformLayout()
        CType(Me.picSlaveDeviceFound, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.page1SelectFile.ResumeLayout(False)
        Me.page1SelectFile.PerformLayout()
        CType(Me.cboImportFileFormat.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.page3Success.ResumeLayout(False)
        Me.page3Success.PerformLayout()
        Me.page4Failure.ResumeLayout(False)
        Me.page4Failure.PerformLayout()
        Me.page2Progress.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panBottom As SWPan
    Friend WithEvents panCancel As SWCmPn
    Friend WithEvents cmdCancel As Button
    Friend WithEvents panNext As SWCmPn
    Friend WithEvents btnNext As Button
    Friend WithEvents lblDatabase As SWLbl
    Friend WithEvents txtFilename As TextBox
    Friend WithEvents lblImportMessage As SWLbl
    Friend WithEvents dlgOpenOrder As OpenFileDialog
    Friend WithEvents btnSearchSoundFile As Button
    Friend WithEvents lblTextInfo As SWLbl
    Friend WithEvents lblRecordNumber As SWLbl
    Friend WithEvents prgImport As ProgressBar
    Friend WithEvents lblSuccessMessage As SWLbl
    Friend WithEvents picSlaveDeviceFound As PictureBox
    Friend WithEvents lblImportFailure As SWLbl
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents txtException As TextBox
    Friend WithEvents page1SelectFile As GroupBox
    Friend WithEvents page3Success As GroupBox
    Friend WithEvents page4Failure As GroupBox
    Friend WithEvents page2Progress As GroupBox
    Friend WithEvents bgImport As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgCheck As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblImportFileFormat As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cboImportFileFormat As DevExpress.XtraEditors.ComboBoxEdit
End Class
End Namespace
