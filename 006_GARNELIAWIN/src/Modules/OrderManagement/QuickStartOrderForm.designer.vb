Namespace Modules.OrderManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QuickStartOrderForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QuickStartOrderForm))
        Me.panBottom = New Softwork.Controls.SWPan()
        Me.panOK = New Softwork.Controls.SWCmPn()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.panCancel = New Softwork.Controls.SWCmPn()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblStep1 = New Softwork.Controls.SWLbl()
        Me.lblInputType = New Softwork.Controls.SWLbl()
        Me.txtNumber = New System.Windows.Forms.TextBox()
        Me.optSearchByReference = New DevExpress.XtraEditors.CheckEdit()
        Me.optSearchByNumber = New DevExpress.XtraEditors.CheckEdit()
        Me.optSearchByDesc = New DevExpress.XtraEditors.CheckEdit()
        Me.lblStep2 = New Softwork.Controls.SWLbl()
        Me.panBottom.SuspendLayout()
        Me.panOK.SuspendLayout()
        Me.panCancel.SuspendLayout()
        CType(Me.optSearchByReference.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optSearchByNumber.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optSearchByDesc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panBottom
        '
        Me.panBottom.BottomVisible = False
        Me.panBottom.Controls.Add(Me.panOK)
        Me.panBottom.Controls.Add(Me.panCancel)
        resources.ApplyResources(Me.panBottom, "panBottom")
        Me.panBottom.LeftVisible = False
        Me.panBottom.Name = "panBottom"
        Me.panBottom.RightVisible = False
        '
        'panOK
        '
        resources.ApplyResources(Me.panOK, "panOK")
        Me.panOK.BackColor = System.Drawing.Color.Transparent
        Me.panOK.Controls.Add(Me.cmdOK)
        Me.panOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panOK.Name = "panOK"
        Me.panOK.RightOffset = 24
        '
        'cmdOK
        '
        Me.cmdOK.Image = My.Resources.Resources.Ok32x32
        resources.ApplyResources(Me.cmdOK, "cmdOK")
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.UseVisualStyleBackColor = True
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
        'lblStep1
        '
        Me.lblStep1.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.lblStep1, "lblStep1")
        Me.lblStep1.Name = "lblStep1"
        '
        'lblInputType
        '
        resources.ApplyResources(Me.lblInputType, "lblInputType")
        Me.lblInputType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInputType.Name = "lblInputType"
        '
        'txtNumber
        '
        resources.ApplyResources(Me.txtNumber, "txtNumber")
        Me.txtNumber.Name = "txtNumber"
        '
        'optSearchByReference
        '
        resources.ApplyResources(Me.optSearchByReference, "optSearchByReference")
        Me.optSearchByReference.Name = "optSearchByReference"
        Me.optSearchByReference.Properties.Caption = resources.GetString("optSearchByReference.Properties.Caption")
        Me.optSearchByReference.Properties.CheckStyle = CType(-1, DevExpress.XtraEditors.Controls.CheckStyles)
        Me.optSearchByReference.Properties.RadioGroupIndex = 1
        '
        'optSearchByNumber
        '
        resources.ApplyResources(Me.optSearchByNumber, "optSearchByNumber")
        Me.optSearchByNumber.Name = "optSearchByNumber"
        Me.optSearchByNumber.Properties.Caption = resources.GetString("optSearchByNumber.Properties.Caption")
        Me.optSearchByNumber.Properties.CheckStyle = CType(-1, DevExpress.XtraEditors.Controls.CheckStyles)
        Me.optSearchByNumber.Properties.RadioGroupIndex = 1
        Me.optSearchByNumber.TabStop = False
        '
        'optSearchByDesc
        '
        resources.ApplyResources(Me.optSearchByDesc, "optSearchByDesc")
        Me.optSearchByDesc.Name = "optSearchByDesc"
        Me.optSearchByDesc.Properties.Caption = resources.GetString("optSearchByDesc.Properties.Caption")
        Me.optSearchByDesc.Properties.CheckStyle = CType(-1, DevExpress.XtraEditors.Controls.CheckStyles)
        Me.optSearchByDesc.Properties.RadioGroupIndex = 1
        Me.optSearchByDesc.TabStop = False
        '
        'lblStep2
        '
        Me.lblStep2.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.lblStep2, "lblStep2")
        Me.lblStep2.Name = "lblStep2"
        '
        'frmQuickStartOrder
        '
        Me.AcceptButton = Me.cmdOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.Controls.Add(Me.lblStep2)
        Me.Controls.Add(Me.optSearchByDesc)
        Me.Controls.Add(Me.optSearchByNumber)
        Me.Controls.Add(Me.optSearchByReference)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.lblInputType)
        Me.Controls.Add(Me.lblStep1)
        Me.Controls.Add(Me.panBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmQuickStartOrder"
        Me.ShowInTaskbar = False
        Me.panBottom.ResumeLayout(False)
        Me.panOK.ResumeLayout(False)
        Me.panOK.PerformLayout()
        Me.panCancel.ResumeLayout(False)
        Me.panCancel.PerformLayout()
        CType(Me.optSearchByReference.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optSearchByNumber.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optSearchByDesc.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents panBottom As Softwork.Controls.SWPan
    Friend WithEvents panOK As Softwork.Controls.SWCmPn
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents panCancel As Softwork.Controls.SWCmPn
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblStep1 As Softwork.Controls.SWLbl
    Friend WithEvents lblInputType As Softwork.Controls.SWLbl
    Friend WithEvents txtNumber As System.Windows.Forms.TextBox
    Friend WithEvents optSearchByReference As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents optSearchByNumber As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents optSearchByDesc As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblStep2 As Softwork.Controls.SWLbl
End Class
End Namespace
