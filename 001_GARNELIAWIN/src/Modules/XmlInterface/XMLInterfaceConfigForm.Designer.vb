Namespace Modules.XmlInterface
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class XMLInterfaceConfigForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(XMLInterfaceConfigForm))
        Me.InterfaceStateText = New DevExpress.XtraEditors.MemoEdit()
        Me.InterfaceStateTitle = New DevExpress.XtraEditors.LabelControl()
        Me.CloseButton = New DevExpress.XtraEditors.SimpleButton()
        Me.InterfaceStateImage = New System.Windows.Forms.PictureBox()
        Me.ReloadTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SaveExportFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.MainXtraTabControl = New DevExpress.XtraTab.XtraTabControl()
        Me.ExportTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.ExportWarningPicture = New System.Windows.Forms.PictureBox()
        Me.ExportFileNameDescriptionLabel = New DevExpress.XtraEditors.LabelControl()
        Me.ExportSystemIdInfoLabel = New DevExpress.XtraEditors.LabelControl()
        Me.ExportSystemIdOptionalLabel = New DevExpress.XtraEditors.LabelControl()
        Me.ExportSystemIdLabel = New DevExpress.XtraEditors.LabelControl()
        Me.ExportSystemIdTextBox = New DevExpress.XtraEditors.TextEdit()
        Me.ExportLocalFileLabel = New DevExpress.XtraEditors.LabelControl()
        Me.ExportManualExportLabel = New DevExpress.XtraEditors.LabelControl()
        Me.ExportManualExportTitle = New DevExpress.XtraEditors.LabelControl()
        Me.ExportFileNameText = New DevExpress.XtraEditors.ButtonEdit()
        Me.ExportConfigTitle = New DevExpress.XtraEditors.LabelControl()
        Me.ExportFileNameLabel = New DevExpress.XtraEditors.LabelControl()
        Me.ExportManualExportButton = New DevExpress.XtraEditors.SimpleButton()
        Me.ExportDisableButton = New DevExpress.XtraEditors.SimpleButton()
        Me.ExportEnableButton = New DevExpress.XtraEditors.SimpleButton()
        Me.ImportTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.ImportWarningPicture = New System.Windows.Forms.PictureBox()
        Me.ImportLocalDirsLabel = New DevExpress.XtraEditors.LabelControl()
        Me.ImportDisableButton = New DevExpress.XtraEditors.SimpleButton()
        Me.ImportEnableButton = New DevExpress.XtraEditors.SimpleButton()
        Me.ImportArchiveDaysToKeepLabel = New DevExpress.XtraEditors.LabelControl()
        Me.ImportArchiveDaysToKeepSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.ImportArchiveDirDescriptionLabel = New DevExpress.XtraEditors.LabelControl()
        Me.ImportArchiveDirText = New DevExpress.XtraEditors.ButtonEdit()
        Me.ImportArchiveDirLabel = New DevExpress.XtraEditors.LabelControl()
        Me.ImportResultDirDescriptionLabel = New DevExpress.XtraEditors.LabelControl()
        Me.ImportResultDirText = New DevExpress.XtraEditors.ButtonEdit()
        Me.ImportResultDirLabel = New DevExpress.XtraEditors.LabelControl()
        Me.ImportDirDescriptionLabel = New DevExpress.XtraEditors.LabelControl()
        Me.ImportDirText = New DevExpress.XtraEditors.ButtonEdit()
        Me.ImportDirLabel = New DevExpress.XtraEditors.LabelControl()
        Me.ImportConfigTitle = New DevExpress.XtraEditors.LabelControl()
        CType(Me.InterfaceStateText.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InterfaceStateImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainXtraTabControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainXtraTabControl.SuspendLayout()
        Me.ExportTabPage.SuspendLayout()
        CType(Me.ExportWarningPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExportSystemIdTextBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExportFileNameText.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ImportTabPage.SuspendLayout()
        CType(Me.ImportWarningPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImportArchiveDaysToKeepSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImportArchiveDirText.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImportResultDirText.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImportDirText.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'InterfaceStateText
        '
        resources.ApplyResources(Me.InterfaceStateText, "InterfaceStateText")
        Me.InterfaceStateText.Name = "InterfaceStateText"
        Me.InterfaceStateText.Properties.ReadOnly = True
        '
        'InterfaceStateTitle
        '
        Me.InterfaceStateTitle.Appearance.Font = CType(resources.GetObject("InterfaceStateTitle.Appearance.Font"), System.Drawing.Font)
        Me.InterfaceStateTitle.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.InterfaceStateTitle, "InterfaceStateTitle")
        Me.InterfaceStateTitle.Name = "InterfaceStateTitle"
        '
        'CloseButton
        '
        resources.ApplyResources(Me.CloseButton, "CloseButton")
        Me.CloseButton.Appearance.Options.UseTextOptions = True
        Me.CloseButton.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.exit_16x16
        Me.CloseButton.Name = "CloseButton"
        '
        'InterfaceStateImage
        '
        Me.InterfaceStateImage.Image = Global.GARNELIA.WIN.My.Resources.Resources.gear_ok_48x48
        resources.ApplyResources(Me.InterfaceStateImage, "InterfaceStateImage")
        Me.InterfaceStateImage.Name = "InterfaceStateImage"
        Me.InterfaceStateImage.TabStop = False
        '
        'ReloadTimer
        '
        Me.ReloadTimer.Enabled = True
        Me.ReloadTimer.Interval = 5000
        '
        'MainXtraTabControl
        '
        resources.ApplyResources(Me.MainXtraTabControl, "MainXtraTabControl")
        Me.MainXtraTabControl.Name = "MainXtraTabControl"
        Me.MainXtraTabControl.SelectedTabPage = Me.ExportTabPage
        Me.MainXtraTabControl.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.ExportTabPage, Me.ImportTabPage})
        '
        'ExportTabPage
        '
        Me.ExportTabPage.Controls.Add(Me.ExportWarningPicture)
        Me.ExportTabPage.Controls.Add(Me.ExportFileNameDescriptionLabel)
        Me.ExportTabPage.Controls.Add(Me.ExportSystemIdInfoLabel)
        Me.ExportTabPage.Controls.Add(Me.ExportSystemIdOptionalLabel)
        Me.ExportTabPage.Controls.Add(Me.ExportSystemIdLabel)
        Me.ExportTabPage.Controls.Add(Me.ExportSystemIdTextBox)
        Me.ExportTabPage.Controls.Add(Me.ExportLocalFileLabel)
        Me.ExportTabPage.Controls.Add(Me.ExportManualExportLabel)
        Me.ExportTabPage.Controls.Add(Me.ExportManualExportTitle)
        Me.ExportTabPage.Controls.Add(Me.ExportFileNameText)
        Me.ExportTabPage.Controls.Add(Me.ExportConfigTitle)
        Me.ExportTabPage.Controls.Add(Me.ExportFileNameLabel)
        Me.ExportTabPage.Controls.Add(Me.ExportManualExportButton)
        Me.ExportTabPage.Controls.Add(Me.ExportDisableButton)
        Me.ExportTabPage.Controls.Add(Me.ExportEnableButton)
        Me.ExportTabPage.Name = "ExportTabPage"
        resources.ApplyResources(Me.ExportTabPage, "ExportTabPage")
        '
        'ExportWarningPicture
        '
        Me.ExportWarningPicture.Image = Global.GARNELIA.WIN.My.Resources.Resources.warning_24x24
        resources.ApplyResources(Me.ExportWarningPicture, "ExportWarningPicture")
        Me.ExportWarningPicture.Name = "ExportWarningPicture"
        Me.ExportWarningPicture.TabStop = False
        '
        'ExportFileNameDescriptionLabel
        '
        resources.ApplyResources(Me.ExportFileNameDescriptionLabel, "ExportFileNameDescriptionLabel")
        Me.ExportFileNameDescriptionLabel.Name = "ExportFileNameDescriptionLabel"
        '
        'ExportSystemIdInfoLabel
        '
        Me.ExportSystemIdInfoLabel.Appearance.Options.UseTextOptions = True
        Me.ExportSystemIdInfoLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.ExportSystemIdInfoLabel.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.ExportSystemIdInfoLabel.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        resources.ApplyResources(Me.ExportSystemIdInfoLabel, "ExportSystemIdInfoLabel")
        Me.ExportSystemIdInfoLabel.Name = "ExportSystemIdInfoLabel"
        '
        'ExportSystemIdOptionalLabel
        '
        resources.ApplyResources(Me.ExportSystemIdOptionalLabel, "ExportSystemIdOptionalLabel")
        Me.ExportSystemIdOptionalLabel.Name = "ExportSystemIdOptionalLabel"
        '
        'ExportSystemIdLabel
        '
        resources.ApplyResources(Me.ExportSystemIdLabel, "ExportSystemIdLabel")
        Me.ExportSystemIdLabel.Name = "ExportSystemIdLabel"
        '
        'ExportSystemIdTextBox
        '
        resources.ApplyResources(Me.ExportSystemIdTextBox, "ExportSystemIdTextBox")
        Me.ExportSystemIdTextBox.Name = "ExportSystemIdTextBox"
        Me.ExportSystemIdTextBox.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        '
        'ExportLocalFileLabel
        '
        resources.ApplyResources(Me.ExportLocalFileLabel, "ExportLocalFileLabel")
        Me.ExportLocalFileLabel.Name = "ExportLocalFileLabel"
        '
        'ExportManualExportLabel
        '
        Me.ExportManualExportLabel.Appearance.Options.UseTextOptions = True
        Me.ExportManualExportLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.ExportManualExportLabel.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.ExportManualExportLabel.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        resources.ApplyResources(Me.ExportManualExportLabel, "ExportManualExportLabel")
        Me.ExportManualExportLabel.Name = "ExportManualExportLabel"
        '
        'ExportManualExportTitle
        '
        Me.ExportManualExportTitle.Appearance.Font = CType(resources.GetObject("ExportManualExportTitle.Appearance.Font"), System.Drawing.Font)
        Me.ExportManualExportTitle.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.ExportManualExportTitle, "ExportManualExportTitle")
        Me.ExportManualExportTitle.Name = "ExportManualExportTitle"
        '
        'ExportFileNameText
        '
        resources.ApplyResources(Me.ExportFileNameText, "ExportFileNameText")
        Me.ExportFileNameText.Name = "ExportFileNameText"
        Me.ExportFileNameText.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.ExportFileNameText.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'ExportConfigTitle
        '
        Me.ExportConfigTitle.Appearance.Font = CType(resources.GetObject("ExportConfigTitle.Appearance.Font"), System.Drawing.Font)
        Me.ExportConfigTitle.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.ExportConfigTitle, "ExportConfigTitle")
        Me.ExportConfigTitle.Name = "ExportConfigTitle"
        '
        'ExportFileNameLabel
        '
        resources.ApplyResources(Me.ExportFileNameLabel, "ExportFileNameLabel")
        Me.ExportFileNameLabel.Name = "ExportFileNameLabel"
        '
        'ExportManualExportButton
        '
        Me.ExportManualExportButton.Appearance.Options.UseTextOptions = True
        Me.ExportManualExportButton.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.ExportManualExportButton.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.document_out_16x16
        resources.ApplyResources(Me.ExportManualExportButton, "ExportManualExportButton")
        Me.ExportManualExportButton.Name = "ExportManualExportButton"
        '
        'ExportDisableButton
        '
        Me.ExportDisableButton.Appearance.Options.UseTextOptions = True
        Me.ExportDisableButton.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.ExportDisableButton.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.delete2_16x16
        resources.ApplyResources(Me.ExportDisableButton, "ExportDisableButton")
        Me.ExportDisableButton.Name = "ExportDisableButton"
        '
        'ExportEnableButton
        '
        Me.ExportEnableButton.Appearance.Options.UseTextOptions = True
        Me.ExportEnableButton.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.ExportEnableButton.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.navigate_check_16x16
        resources.ApplyResources(Me.ExportEnableButton, "ExportEnableButton")
        Me.ExportEnableButton.Name = "ExportEnableButton"
        '
        'ImportTabPage
        '
        Me.ImportTabPage.Controls.Add(Me.ImportWarningPicture)
        Me.ImportTabPage.Controls.Add(Me.ImportLocalDirsLabel)
        Me.ImportTabPage.Controls.Add(Me.ImportDisableButton)
        Me.ImportTabPage.Controls.Add(Me.ImportEnableButton)
        Me.ImportTabPage.Controls.Add(Me.ImportArchiveDaysToKeepLabel)
        Me.ImportTabPage.Controls.Add(Me.ImportArchiveDaysToKeepSpinEdit)
        Me.ImportTabPage.Controls.Add(Me.ImportArchiveDirDescriptionLabel)
        Me.ImportTabPage.Controls.Add(Me.ImportArchiveDirText)
        Me.ImportTabPage.Controls.Add(Me.ImportArchiveDirLabel)
        Me.ImportTabPage.Controls.Add(Me.ImportResultDirDescriptionLabel)
        Me.ImportTabPage.Controls.Add(Me.ImportResultDirText)
        Me.ImportTabPage.Controls.Add(Me.ImportResultDirLabel)
        Me.ImportTabPage.Controls.Add(Me.ImportDirDescriptionLabel)
        Me.ImportTabPage.Controls.Add(Me.ImportDirText)
        Me.ImportTabPage.Controls.Add(Me.ImportDirLabel)
        Me.ImportTabPage.Controls.Add(Me.ImportConfigTitle)
        Me.ImportTabPage.Name = "ImportTabPage"
        resources.ApplyResources(Me.ImportTabPage, "ImportTabPage")
        '
        'ImportWarningPicture
        '
        Me.ImportWarningPicture.Image = Global.GARNELIA.WIN.My.Resources.Resources.warning_24x24
        resources.ApplyResources(Me.ImportWarningPicture, "ImportWarningPicture")
        Me.ImportWarningPicture.Name = "ImportWarningPicture"
        Me.ImportWarningPicture.TabStop = False
        '
        'ImportLocalDirsLabel
        '
        resources.ApplyResources(Me.ImportLocalDirsLabel, "ImportLocalDirsLabel")
        Me.ImportLocalDirsLabel.Name = "ImportLocalDirsLabel"
        '
        'ImportDisableButton
        '
        Me.ImportDisableButton.Appearance.Options.UseTextOptions = True
        Me.ImportDisableButton.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.ImportDisableButton.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.delete2_16x16
        resources.ApplyResources(Me.ImportDisableButton, "ImportDisableButton")
        Me.ImportDisableButton.Name = "ImportDisableButton"
        '
        'ImportEnableButton
        '
        Me.ImportEnableButton.Appearance.Options.UseTextOptions = True
        Me.ImportEnableButton.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.ImportEnableButton.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.navigate_check_16x16
        resources.ApplyResources(Me.ImportEnableButton, "ImportEnableButton")
        Me.ImportEnableButton.Name = "ImportEnableButton"
        '
        'ImportArchiveDaysToKeepLabel
        '
        resources.ApplyResources(Me.ImportArchiveDaysToKeepLabel, "ImportArchiveDaysToKeepLabel")
        Me.ImportArchiveDaysToKeepLabel.Name = "ImportArchiveDaysToKeepLabel"
        '
        'ImportArchiveDaysToKeepSpinEdit
        '
        resources.ApplyResources(Me.ImportArchiveDaysToKeepSpinEdit, "ImportArchiveDaysToKeepSpinEdit")
        Me.ImportArchiveDaysToKeepSpinEdit.Name = "ImportArchiveDaysToKeepSpinEdit"
        Me.ImportArchiveDaysToKeepSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.ImportArchiveDaysToKeepSpinEdit.Properties.Mask.EditMask = resources.GetString("ImportArchiveDaysToKeepSpinEdit.Properties.Mask.EditMask")
        Me.ImportArchiveDaysToKeepSpinEdit.Properties.Mask.UseMaskAsDisplayFormat = CType(resources.GetObject("ImportArchiveDaysToKeepSpinEdit.Properties.Mask.UseMaskAsDisplayFormat"), Boolean)
        Me.ImportArchiveDaysToKeepSpinEdit.Properties.MaxLength = 8
        '
        'ImportArchiveDirDescriptionLabel
        '
        resources.ApplyResources(Me.ImportArchiveDirDescriptionLabel, "ImportArchiveDirDescriptionLabel")
        Me.ImportArchiveDirDescriptionLabel.Name = "ImportArchiveDirDescriptionLabel"
        '
        'ImportArchiveDirText
        '
        resources.ApplyResources(Me.ImportArchiveDirText, "ImportArchiveDirText")
        Me.ImportArchiveDirText.Name = "ImportArchiveDirText"
        Me.ImportArchiveDirText.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.ImportArchiveDirText.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'ImportArchiveDirLabel
        '
        resources.ApplyResources(Me.ImportArchiveDirLabel, "ImportArchiveDirLabel")
        Me.ImportArchiveDirLabel.Name = "ImportArchiveDirLabel"
        '
        'ImportResultDirDescriptionLabel
        '
        resources.ApplyResources(Me.ImportResultDirDescriptionLabel, "ImportResultDirDescriptionLabel")
        Me.ImportResultDirDescriptionLabel.Name = "ImportResultDirDescriptionLabel"
        '
        'ImportResultDirText
        '
        resources.ApplyResources(Me.ImportResultDirText, "ImportResultDirText")
        Me.ImportResultDirText.Name = "ImportResultDirText"
        Me.ImportResultDirText.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.ImportResultDirText.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'ImportResultDirLabel
        '
        resources.ApplyResources(Me.ImportResultDirLabel, "ImportResultDirLabel")
        Me.ImportResultDirLabel.Name = "ImportResultDirLabel"
        '
        'ImportDirDescriptionLabel
        '
        resources.ApplyResources(Me.ImportDirDescriptionLabel, "ImportDirDescriptionLabel")
        Me.ImportDirDescriptionLabel.Name = "ImportDirDescriptionLabel"
        '
        'ImportDirText
        '
        resources.ApplyResources(Me.ImportDirText, "ImportDirText")
        Me.ImportDirText.Name = "ImportDirText"
        Me.ImportDirText.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.ImportDirText.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'ImportDirLabel
        '
        resources.ApplyResources(Me.ImportDirLabel, "ImportDirLabel")
        Me.ImportDirLabel.Name = "ImportDirLabel"
        '
        'ImportConfigTitle
        '
        Me.ImportConfigTitle.Appearance.Font = CType(resources.GetObject("ImportConfigTitle.Appearance.Font"), System.Drawing.Font)
        Me.ImportConfigTitle.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.ImportConfigTitle, "ImportConfigTitle")
        Me.ImportConfigTitle.Name = "ImportConfigTitle"
        '
        'XMLInterfaceConfigForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CloseButton
        Me.Controls.Add(Me.MainXtraTabControl)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.InterfaceStateText)
        Me.Controls.Add(Me.InterfaceStateTitle)
        Me.Controls.Add(Me.InterfaceStateImage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "XMLInterfaceConfigForm"
        Me.ShowInTaskbar = False
        CType(Me.InterfaceStateText.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InterfaceStateImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainXtraTabControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainXtraTabControl.ResumeLayout(False)
        Me.ExportTabPage.ResumeLayout(False)
        Me.ExportTabPage.PerformLayout()
        CType(Me.ExportWarningPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExportSystemIdTextBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExportFileNameText.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ImportTabPage.ResumeLayout(False)
        Me.ImportTabPage.PerformLayout()
        CType(Me.ImportWarningPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImportArchiveDaysToKeepSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImportArchiveDirText.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImportResultDirText.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImportDirText.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents InterfaceStateText As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents InterfaceStateTitle As DevExpress.XtraEditors.LabelControl
    Friend WithEvents InterfaceStateImage As Windows.Forms.PictureBox
    Friend WithEvents CloseButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ReloadTimer As Windows.Forms.Timer
    Friend WithEvents SaveExportFileDialog As Windows.Forms.SaveFileDialog
    Friend WithEvents MainXtraTabControl As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents ExportTabPage As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents ImportTabPage As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents ExportFileNameDescriptionLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ExportSystemIdInfoLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ExportSystemIdOptionalLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ExportSystemIdLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ExportSystemIdTextBox As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ExportLocalFileLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ExportManualExportLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ExportManualExportTitle As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ExportFileNameText As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents ExportConfigTitle As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ExportFileNameLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ExportManualExportButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ExportDisableButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ExportEnableButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ExportWarningPicture As Windows.Forms.PictureBox
    Friend WithEvents ImportConfigTitle As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ImportDirDescriptionLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ImportDirText As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents ImportDirLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ImportResultDirDescriptionLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ImportResultDirText As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents ImportResultDirLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ImportArchiveDirDescriptionLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ImportArchiveDirText As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents ImportArchiveDirLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ImportArchiveDaysToKeepLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ImportArchiveDaysToKeepSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ImportDisableButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ImportEnableButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ImportWarningPicture As Windows.Forms.PictureBox
    Friend WithEvents ImportLocalDirsLabel As DevExpress.XtraEditors.LabelControl
End Class
End Namespace
