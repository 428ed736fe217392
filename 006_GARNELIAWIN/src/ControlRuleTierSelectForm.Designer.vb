<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlRuleTierSelectForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlRuleTierSelectForm))
        Me.panBottom = New Softwork.Controls.SWPan()
        Me.panOk = New Softwork.Controls.SWCmPn()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.panCancel = New Softwork.Controls.SWCmPn()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblSlaveTitle = New System.Windows.Forms.Label()
        Me.lblTierTitle = New System.Windows.Forms.Label()
        Me.lblStateTitle = New System.Windows.Forms.Label()
        Me.panState = New System.Windows.Forms.Panel()
        Me.grdState = New DevExpress.XtraGrid.GridControl()
        Me.viewState = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colStateName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdSlave = New DevExpress.XtraGrid.GridControl()
        Me.viewSlave = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colSlaveName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSlaveMacId = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdTier = New DevExpress.XtraGrid.GridControl()
        Me.viewTier = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colTierNo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTierName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTierBlink = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.lblConfigurationHint = New System.Windows.Forms.Label()
        Me.panBottom.SuspendLayout
        Me.panOk.SuspendLayout
        Me.panCancel.SuspendLayout
        Me.panState.SuspendLayout
        CType(Me.grdState,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.viewState,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.grdSlave,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.viewSlave,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.grdTier,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.viewTier,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'panBottom
        '
        Me.panBottom.BottomVisible = false
        Me.panBottom.Controls.Add(Me.panOk)
        Me.panBottom.Controls.Add(Me.panCancel)
        resources.ApplyResources(Me.panBottom, "panBottom")
        Me.panBottom.LeftVisible = false
        Me.panBottom.Name = "panBottom"
        Me.panBottom.RightVisible = false
        '
        'panOk
        '
        resources.ApplyResources(Me.panOk, "panOk")
        Me.panOk.BackColor = System.Drawing.Color.Transparent
        Me.panOk.Controls.Add(Me.btnOk)
        Me.panOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panOk.Name = "panOk"
        Me.panOk.RightOffset = 24
        '
        'btnOk
        '
        Me.btnOk.Image = My.Resources.Resources.Ok32x32
        resources.ApplyResources(Me.btnOk, "btnOk")
        Me.btnOk.Name = "btnOk"
        Me.btnOk.UseVisualStyleBackColor = true
        '
        'panCancel
        '
        Me.panCancel.BackColor = System.Drawing.Color.Transparent
        Me.panCancel.Controls.Add(Me.btnCancel)
        resources.ApplyResources(Me.panCancel, "panCancel")
        Me.panCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panCancel.Name = "panCancel"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = My.Resources.Resources.cancel22xp
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = true
        '
        'lblSlaveTitle
        '
        resources.ApplyResources(Me.lblSlaveTitle, "lblSlaveTitle")
        Me.lblSlaveTitle.Name = "lblSlaveTitle"
        '
        'lblTierTitle
        '
        resources.ApplyResources(Me.lblTierTitle, "lblTierTitle")
        Me.lblTierTitle.Name = "lblTierTitle"
        '
        'lblStateTitle
        '
        resources.ApplyResources(Me.lblStateTitle, "lblStateTitle")
        Me.lblStateTitle.Name = "lblStateTitle"
        '
        'panState
        '
        Me.panState.Controls.Add(Me.grdState)
        Me.panState.Controls.Add(Me.lblStateTitle)
        resources.ApplyResources(Me.panState, "panState")
        Me.panState.Name = "panState"
        '
        'grdState
        '
        resources.ApplyResources(Me.grdState, "grdState")
        Me.grdState.MainView = Me.viewState
        Me.grdState.Name = "grdState"
        Me.grdState.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.viewState})
        '
        'viewState
        '
        Me.viewState.Appearance.FocusedRow.BackColor = CType(resources.GetObject("viewState.Appearance.FocusedRow.BackColor"),System.Drawing.Color)
        Me.viewState.Appearance.FocusedRow.ForeColor = CType(resources.GetObject("viewState.Appearance.FocusedRow.ForeColor"),System.Drawing.Color)
        Me.viewState.Appearance.FocusedRow.Options.UseBackColor = true
        Me.viewState.Appearance.FocusedRow.Options.UseForeColor = true
        Me.viewState.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colStateName})
        Me.viewState.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        Me.viewState.GridControl = Me.grdState
        Me.viewState.Name = "viewState"
        Me.viewState.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewState.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewState.OptionsBehavior.AllowFixedGroups = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewState.OptionsBehavior.Editable = false
        Me.viewState.OptionsBehavior.ReadOnly = true
        Me.viewState.OptionsCustomization.AllowFilter = false
        Me.viewState.OptionsCustomization.AllowGroup = false
        Me.viewState.OptionsCustomization.AllowQuickHideColumns = false
        Me.viewState.OptionsCustomization.AllowSort = false
        Me.viewState.OptionsSelection.EnableAppearanceFocusedCell = false
        Me.viewState.OptionsSelection.EnableAppearanceHideSelection = false
        Me.viewState.OptionsView.ShowGroupPanel = false
        Me.viewState.OptionsView.ShowIndicator = false
        '
        'colStateName
        '
        resources.ApplyResources(Me.colStateName, "colStateName")
        Me.colStateName.FieldName = "Text"
        Me.colStateName.Name = "colStateName"
        '
        'grdSlave
        '
        resources.ApplyResources(Me.grdSlave, "grdSlave")
        Me.grdSlave.MainView = Me.viewSlave
        Me.grdSlave.Name = "grdSlave"
        Me.grdSlave.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.viewSlave})
        '
        'viewSlave
        '
        Me.viewSlave.Appearance.FocusedRow.BackColor = CType(resources.GetObject("viewSlave.Appearance.FocusedRow.BackColor"),System.Drawing.Color)
        Me.viewSlave.Appearance.FocusedRow.ForeColor = CType(resources.GetObject("viewSlave.Appearance.FocusedRow.ForeColor"),System.Drawing.Color)
        Me.viewSlave.Appearance.FocusedRow.Options.UseBackColor = true
        Me.viewSlave.Appearance.FocusedRow.Options.UseForeColor = true
        Me.viewSlave.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colSlaveName, Me.colSlaveMacId})
        Me.viewSlave.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        Me.viewSlave.GridControl = Me.grdSlave
        Me.viewSlave.Name = "viewSlave"
        Me.viewSlave.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewSlave.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewSlave.OptionsBehavior.AllowFixedGroups = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewSlave.OptionsBehavior.Editable = false
        Me.viewSlave.OptionsBehavior.ReadOnly = true
        Me.viewSlave.OptionsCustomization.AllowFilter = false
        Me.viewSlave.OptionsCustomization.AllowGroup = false
        Me.viewSlave.OptionsCustomization.AllowQuickHideColumns = false
        Me.viewSlave.OptionsSelection.EnableAppearanceFocusedCell = false
        Me.viewSlave.OptionsSelection.EnableAppearanceHideSelection = false
        Me.viewSlave.OptionsView.ShowGroupPanel = false
        Me.viewSlave.OptionsView.ShowIndicator = false
        '
        'colSlaveName
        '
        resources.ApplyResources(Me.colSlaveName, "colSlaveName")
        Me.colSlaveName.FieldName = "Name"
        Me.colSlaveName.Name = "colSlaveName"
        Me.colSlaveName.OptionsColumn.AllowEdit = false
        '
        'colSlaveMacId
        '
        resources.ApplyResources(Me.colSlaveMacId, "colSlaveMacId")
        Me.colSlaveMacId.FieldName = "MacId"
        Me.colSlaveMacId.Name = "colSlaveMacId"
        Me.colSlaveMacId.OptionsColumn.AllowEdit = false
        '
        'grdTier
        '
        resources.ApplyResources(Me.grdTier, "grdTier")
        Me.grdTier.MainView = Me.viewTier
        Me.grdTier.Name = "grdTier"
        Me.grdTier.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.viewTier})
        '
        'viewTier
        '
        Me.viewTier.Appearance.FocusedRow.BackColor = CType(resources.GetObject("viewTier.Appearance.FocusedRow.BackColor"),System.Drawing.Color)
        Me.viewTier.Appearance.FocusedRow.ForeColor = CType(resources.GetObject("viewTier.Appearance.FocusedRow.ForeColor"),System.Drawing.Color)
        Me.viewTier.Appearance.FocusedRow.Options.UseBackColor = true
        Me.viewTier.Appearance.FocusedRow.Options.UseForeColor = true
        Me.viewTier.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colTierNo, Me.colTierName, Me.colTierBlink})
        Me.viewTier.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        Me.viewTier.GridControl = Me.grdTier
        Me.viewTier.Name = "viewTier"
        Me.viewTier.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewTier.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewTier.OptionsBehavior.AllowFixedGroups = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewTier.OptionsBehavior.Editable = false
        Me.viewTier.OptionsBehavior.ReadOnly = true
        Me.viewTier.OptionsCustomization.AllowFilter = false
        Me.viewTier.OptionsCustomization.AllowGroup = false
        Me.viewTier.OptionsCustomization.AllowQuickHideColumns = false
        Me.viewTier.OptionsCustomization.AllowSort = false
        Me.viewTier.OptionsSelection.EnableAppearanceFocusedCell = false
        Me.viewTier.OptionsSelection.EnableAppearanceHideSelection = false
        Me.viewTier.OptionsView.ShowGroupPanel = false
        Me.viewTier.OptionsView.ShowIndicator = false
        '
        'colTierNo
        '
        Me.colTierNo.AppearanceCell.Options.UseTextOptions = true
        Me.colTierNo.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        resources.ApplyResources(Me.colTierNo, "colTierNo")
        Me.colTierNo.FieldName = "Pos"
        Me.colTierNo.Name = "colTierNo"
        '
        'colTierName
        '
        resources.ApplyResources(Me.colTierName, "colTierName")
        Me.colTierName.FieldName = "Name"
        Me.colTierName.Name = "colTierName"
        Me.colTierName.OptionsColumn.AllowEdit = false
        '
        'colTierBlink
        '
        resources.ApplyResources(Me.colTierBlink, "colTierBlink")
        Me.colTierBlink.FieldName = "BlinkDescription"
        Me.colTierBlink.Name = "colTierBlink"
        '
        'lblConfigurationHint
        '
        resources.ApplyResources(Me.lblConfigurationHint, "lblConfigurationHint")
        Me.lblConfigurationHint.Name = "lblConfigurationHint"
        '
        'ControlRuleTierSelectForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.lblConfigurationHint)
        Me.Controls.Add(Me.grdTier)
        Me.Controls.Add(Me.grdSlave)
        Me.Controls.Add(Me.panState)
        Me.Controls.Add(Me.lblTierTitle)
        Me.Controls.Add(Me.lblSlaveTitle)
        Me.Controls.Add(Me.panBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = true
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "ControlRuleTierSelectForm"
        Me.ShowInTaskbar = false
        Me.panBottom.ResumeLayout(false)
        Me.panOk.ResumeLayout(false)
        Me.panOk.PerformLayout
        Me.panCancel.ResumeLayout(false)
        Me.panCancel.PerformLayout
        Me.panState.ResumeLayout(false)
        Me.panState.PerformLayout
        CType(Me.grdState,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.viewState,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.grdSlave,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.viewSlave,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.grdTier,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.viewTier,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents panBottom As Softwork.Controls.SWPan
    Friend WithEvents panOk As Softwork.Controls.SWCmPn
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents panCancel As Softwork.Controls.SWCmPn
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents grdTier As DevExpress.XtraGrid.GridControl
    Friend WithEvents viewTier As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents grdSlave As DevExpress.XtraGrid.GridControl
    Friend WithEvents viewSlave As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents panState As System.Windows.Forms.Panel
    Friend WithEvents grdState As DevExpress.XtraGrid.GridControl
    Friend WithEvents viewState As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lblStateTitle As System.Windows.Forms.Label
    Friend WithEvents lblTierTitle As System.Windows.Forms.Label
    Friend WithEvents lblSlaveTitle As System.Windows.Forms.Label
    Friend WithEvents colTierName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSlaveName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSlaveMacId As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colStateName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents lblConfigurationHint As System.Windows.Forms.Label
    Friend WithEvents colTierNo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTierBlink As DevExpress.XtraGrid.Columns.GridColumn
End Class
