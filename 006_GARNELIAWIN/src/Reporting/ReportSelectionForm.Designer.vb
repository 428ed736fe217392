Namespace Reporting
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportSelectionForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
       Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportSelectionForm))
      Me.panBottom = New Softwork.Controls.SWPan()
      Me.panOK = New Softwork.Controls.SWCmPn()
      Me.cmdOK = New System.Windows.Forms.Button()
      Me.panCancel = New Softwork.Controls.SWCmPn()
      Me.cmdCancel = New System.Windows.Forms.Button()
      Me.grpData = New System.Windows.Forms.GroupBox()
      Me.lblStep1 = New Softwork.Controls.SWLbl()
      Me.page1ReportSelection = New System.Windows.Forms.Panel()
      Me.page2FieldSelection = New System.Windows.Forms.Panel()
      Me.grpColumnSelection = New System.Windows.Forms.GroupBox()
      Me.chk2SelectAll = New DevExpress.XtraEditors.CheckEdit()
      Me.lblColumnSelection = New DevExpress.XtraEditors.LabelControl()
      Me.lst2Fields = New DevExpress.XtraEditors.CheckedListBoxControl()
      Me.panBottom.SuspendLayout()
      Me.panOK.SuspendLayout()
      Me.panCancel.SuspendLayout()
      Me.page1ReportSelection.SuspendLayout()
      Me.page2FieldSelection.SuspendLayout()
      Me.grpColumnSelection.SuspendLayout()
      CType(Me.chk2SelectAll.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.lst2Fields, System.ComponentModel.ISupportInitialize).BeginInit()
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
      Me.cmdCancel.Image = My.Resources.Resources.cancel22xp
      resources.ApplyResources(Me.cmdCancel, "cmdCancel")
      Me.cmdCancel.Name = "cmdCancel"
      Me.cmdCancel.UseVisualStyleBackColor = True
      '
      'grpData
      '
      resources.ApplyResources(Me.grpData, "grpData")
      Me.grpData.Name = "grpData"
      Me.grpData.TabStop = False
      '
      'lblStep1
      '
      resources.ApplyResources(Me.lblStep1, "lblStep1")
      Me.lblStep1.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblStep1.Name = "lblStep1"
      '
      'page1ReportSelection
      '
      Me.page1ReportSelection.Controls.Add(Me.lblStep1)
      Me.page1ReportSelection.Controls.Add(Me.grpData)
      resources.ApplyResources(Me.page1ReportSelection, "page1ReportSelection")
      Me.page1ReportSelection.Name = "page1ReportSelection"
      '
      'page2FieldSelection
      '
      Me.page2FieldSelection.Controls.Add(Me.grpColumnSelection)
      resources.ApplyResources(Me.page2FieldSelection, "page2FieldSelection")
      Me.page2FieldSelection.Name = "page2FieldSelection"
      '
      'grpColumnSelection
      '
      Me.grpColumnSelection.Controls.Add(Me.chk2SelectAll)
      Me.grpColumnSelection.Controls.Add(Me.lblColumnSelection)
      Me.grpColumnSelection.Controls.Add(Me.lst2Fields)
      resources.ApplyResources(Me.grpColumnSelection, "grpColumnSelection")
      Me.grpColumnSelection.Name = "grpColumnSelection"
      Me.grpColumnSelection.TabStop = False
      '
      'chk2SelectAll
      '
      resources.ApplyResources(Me.chk2SelectAll, "chk2SelectAll")
      Me.chk2SelectAll.Name = "chk2SelectAll"
      Me.chk2SelectAll.Properties.AllowGrayed = True
      Me.chk2SelectAll.Properties.AutoWidth = True
      Me.chk2SelectAll.Properties.Caption = resources.GetString("chk2SelectAll.Properties.Caption")
      '
      'lblColumnSelection
      '
      resources.ApplyResources(Me.lblColumnSelection, "lblColumnSelection")
      Me.lblColumnSelection.Name = "lblColumnSelection"
      '
      'lst2Fields
      '
      Me.lst2Fields.CheckOnClick = True
      Me.lst2Fields.Items.AddRange(New DevExpress.XtraEditors.Controls.CheckedListBoxItem() {New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetObject("lst2Fields.Items"), resources.GetString("lst2Fields.Items1")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetObject("lst2Fields.Items2"), resources.GetString("lst2Fields.Items3")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetObject("lst2Fields.Items4"), resources.GetString("lst2Fields.Items5")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetObject("lst2Fields.Items6"), resources.GetString("lst2Fields.Items7")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetObject("lst2Fields.Items8"), resources.GetString("lst2Fields.Items9")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetObject("lst2Fields.Items10"), resources.GetString("lst2Fields.Items11")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetObject("lst2Fields.Items12"), resources.GetString("lst2Fields.Items13")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetObject("lst2Fields.Items14"), resources.GetString("lst2Fields.Items15")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetObject("lst2Fields.Items16"), resources.GetString("lst2Fields.Items17")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetObject("lst2Fields.Items18"), resources.GetString("lst2Fields.Items19")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetObject("lst2Fields.Items20"), resources.GetString("lst2Fields.Items21")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetObject("lst2Fields.Items22"), resources.GetString("lst2Fields.Items23")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetObject("lst2Fields.Items24"), resources.GetString("lst2Fields.Items25")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetObject("lst2Fields.Items26"), resources.GetString("lst2Fields.Items27")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetObject("lst2Fields.Items28"), resources.GetString("lst2Fields.Items29")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetObject("lst2Fields.Items30"), resources.GetString("lst2Fields.Items31")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetObject("lst2Fields.Items32"), resources.GetString("lst2Fields.Items33")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetObject("lst2Fields.Items34"), resources.GetString("lst2Fields.Items35")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetObject("lst2Fields.Items36"), resources.GetString("lst2Fields.Items37")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetObject("lst2Fields.Items38"), resources.GetString("lst2Fields.Items39")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetObject("lst2Fields.Items40"), resources.GetString("lst2Fields.Items41")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetObject("lst2Fields.Items42"), resources.GetString("lst2Fields.Items43")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetObject("lst2Fields.Items44"), resources.GetString("lst2Fields.Items45"))})
      resources.ApplyResources(Me.lst2Fields, "lst2Fields")
      Me.lst2Fields.Name = "lst2Fields"
      '
      'ReportSelectionForm
      '
      resources.ApplyResources(Me, "$this")
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.Controls.Add(Me.page2FieldSelection)
      Me.Controls.Add(Me.page1ReportSelection)
      Me.Controls.Add(Me.panBottom)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
      Me.KeyPreview = True
      Me.MaximizeBox = False
      Me.MinimizeBox = False
      Me.Name = "ReportSelectionForm"
      Me.ShowInTaskbar = False
      Me.panBottom.ResumeLayout(False)
      Me.panOK.ResumeLayout(False)
      Me.panOK.PerformLayout()
      Me.panCancel.ResumeLayout(False)
      Me.panCancel.PerformLayout()
      Me.page1ReportSelection.ResumeLayout(False)
      Me.page2FieldSelection.ResumeLayout(False)
      Me.grpColumnSelection.ResumeLayout(False)
      CType(Me.chk2SelectAll.Properties, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.lst2Fields, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)

   End Sub
   Friend WithEvents panBottom As Softwork.Controls.SWPan
   Friend WithEvents panOK As Softwork.Controls.SWCmPn
   Friend WithEvents cmdOK As System.Windows.Forms.Button
   Friend WithEvents panCancel As Softwork.Controls.SWCmPn
   Friend WithEvents cmdCancel As System.Windows.Forms.Button
   Friend WithEvents grpData As System.Windows.Forms.GroupBox
   Friend WithEvents lblStep1 As Softwork.Controls.SWLbl
   Friend WithEvents page1ReportSelection As System.Windows.Forms.Panel
   Friend WithEvents page2FieldSelection As System.Windows.Forms.Panel
   Friend WithEvents lblColumnSelection As DevExpress.XtraEditors.LabelControl
   Friend WithEvents lst2Fields As DevExpress.XtraEditors.CheckedListBoxControl
   Friend WithEvents grpColumnSelection As System.Windows.Forms.GroupBox
   Friend WithEvents chk2SelectAll As DevExpress.XtraEditors.CheckEdit
End Class
End Namespace
