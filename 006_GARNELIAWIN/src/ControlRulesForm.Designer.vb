<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlRulesForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlRulesForm))
        Me.grdOverview = New DevExpress.XtraGrid.GridControl()
        Me.viewRules = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colResult = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colActive = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMessage = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.lblControlSlaveRequired = New System.Windows.Forms.Label()
        Me.RulesPopupMenu = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.mnuCtxRuleEnable = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuCtxRuleDisable = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuCtxRuleEdit = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuCtxRuleDuplicate = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuCtxRuleDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuCtxRuleNewWizard = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuCtxRuleNewExpert = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.grdOverview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.viewRules, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RulesPopupMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdOverview
        '
        resources.ApplyResources(Me.grdOverview, "grdOverview")
        Me.grdOverview.MainView = Me.viewRules
        Me.grdOverview.Name = "grdOverview"
        Me.grdOverview.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.viewRules})
        '
        'viewRules
        '
        Me.viewRules.Appearance.ColumnFilterButton.Image = CType(resources.GetObject("viewRules.Appearance.ColumnFilterButton.Image"), System.Drawing.Image)
        Me.viewRules.Appearance.ColumnFilterButton.Options.UseImage = True
        Me.viewRules.Appearance.FocusedRow.BackColor = CType(resources.GetObject("viewRules.Appearance.FocusedRow.BackColor"), System.Drawing.Color)
        Me.viewRules.Appearance.FocusedRow.ForeColor = CType(resources.GetObject("viewRules.Appearance.FocusedRow.ForeColor"), System.Drawing.Color)
        Me.viewRules.Appearance.FocusedRow.Options.UseBackColor = True
        Me.viewRules.Appearance.FocusedRow.Options.UseForeColor = True
        Me.viewRules.Appearance.HideSelectionRow.BackColor = CType(resources.GetObject("viewRules.Appearance.HideSelectionRow.BackColor"), System.Drawing.Color)
        Me.viewRules.Appearance.HideSelectionRow.ForeColor = CType(resources.GetObject("viewRules.Appearance.HideSelectionRow.ForeColor"), System.Drawing.Color)
        Me.viewRules.Appearance.HideSelectionRow.Options.UseBackColor = True
        Me.viewRules.Appearance.HideSelectionRow.Options.UseForeColor = True
        Me.viewRules.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colName, Me.colResult, Me.colActive, Me.colMessage})
        Me.viewRules.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        Me.viewRules.GridControl = Me.grdOverview
        Me.viewRules.Name = "viewRules"
        Me.viewRules.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewRules.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewRules.OptionsBehavior.AllowFixedGroups = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewRules.OptionsBehavior.Editable = False
        Me.viewRules.OptionsBehavior.ReadOnly = True
        Me.viewRules.OptionsCustomization.AllowFilter = False
        Me.viewRules.OptionsCustomization.AllowGroup = False
        Me.viewRules.OptionsCustomization.AllowQuickHideColumns = False
        Me.viewRules.OptionsMenu.EnableColumnMenu = False
        Me.viewRules.OptionsMenu.EnableFooterMenu = False
        Me.viewRules.OptionsMenu.EnableGroupPanelMenu = False
        Me.viewRules.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.viewRules.OptionsSelection.EnableAppearanceHideSelection = False
        Me.viewRules.OptionsView.ColumnAutoWidth = False
        Me.viewRules.OptionsView.ShowGroupPanel = False
        Me.viewRules.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colName, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'colName
        '
        resources.ApplyResources(Me.colName, "colName")
        Me.colName.FieldName = "Name"
        Me.colName.Name = "colName"
        '
        'colResult
        '
        resources.ApplyResources(Me.colResult, "colResult")
        Me.colResult.FieldName = "ResultText"
        Me.colResult.Name = "colResult"
        '
        'colActive
        '
        resources.ApplyResources(Me.colActive, "colActive")
        Me.colActive.FieldName = "StateImage"
        Me.colActive.Name = "colActive"
        '
        'colMessage
        '
        resources.ApplyResources(Me.colMessage, "colMessage")
        Me.colMessage.FieldName = "CompileStateText"
        Me.colMessage.Name = "colMessage"
        Me.colMessage.OptionsColumn.AllowEdit = False
        '
        'lblControlSlaveRequired
        '
        resources.ApplyResources(Me.lblControlSlaveRequired, "lblControlSlaveRequired")
        Me.lblControlSlaveRequired.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblControlSlaveRequired.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblControlSlaveRequired.Name = "lblControlSlaveRequired"
        '
        'RulesPopupMenu
        '
        Me.RulesPopupMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.mnuCtxRuleNewWizard), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuCtxRuleNewExpert), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuCtxRuleEnable, True), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuCtxRuleDisable), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuCtxRuleEdit, True), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuCtxRuleDuplicate), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuCtxRuleDelete)})
        Me.RulesPopupMenu.Manager = Me.BarManager1
        Me.RulesPopupMenu.Name = "RulesPopupMenu"
        '
        'mnuCtxRuleEnable
        '
        resources.ApplyResources(Me.mnuCtxRuleEnable, "mnuCtxRuleEnable")
        Me.mnuCtxRuleEnable.Id = 0
        Me.mnuCtxRuleEnable.Name = "mnuCtxRuleEnable"
        '
        'mnuCtxRuleDisable
        '
        resources.ApplyResources(Me.mnuCtxRuleDisable, "mnuCtxRuleDisable")
        Me.mnuCtxRuleDisable.Id = 1
        Me.mnuCtxRuleDisable.Name = "mnuCtxRuleDisable"
        '
        'mnuCtxRuleEdit
        '
        resources.ApplyResources(Me.mnuCtxRuleEdit, "mnuCtxRuleEdit")
        Me.mnuCtxRuleEdit.Id = 3
        Me.mnuCtxRuleEdit.Name = "mnuCtxRuleEdit"
        '
        'mnuCtxRuleDuplicate
        '
        resources.ApplyResources(Me.mnuCtxRuleDuplicate, "mnuCtxRuleDuplicate")
        Me.mnuCtxRuleDuplicate.Id = 5
        Me.mnuCtxRuleDuplicate.Name = "mnuCtxRuleDuplicate"
        '
        'mnuCtxRuleDelete
        '
        resources.ApplyResources(Me.mnuCtxRuleDelete, "mnuCtxRuleDelete")
        Me.mnuCtxRuleDelete.Id = 4
        Me.mnuCtxRuleDelete.Name = "mnuCtxRuleDelete"
        '
        'BarManager1
        '
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.mnuCtxRuleEnable, Me.mnuCtxRuleDisable, Me.BarButtonItem3, Me.mnuCtxRuleEdit, Me.mnuCtxRuleDelete, Me.mnuCtxRuleDuplicate, Me.mnuCtxRuleNewWizard, Me.mnuCtxRuleNewExpert})
        Me.BarManager1.MaxItemId = 8
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        resources.ApplyResources(Me.barDockControlTop, "barDockControlTop")
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        resources.ApplyResources(Me.barDockControlBottom, "barDockControlBottom")
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        resources.ApplyResources(Me.barDockControlLeft, "barDockControlLeft")
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        resources.ApplyResources(Me.barDockControlRight, "barDockControlRight")
        '
        'BarButtonItem3
        '
        resources.ApplyResources(Me.BarButtonItem3, "BarButtonItem3")
        Me.BarButtonItem3.Id = 2
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'mnuCtxRuleNewWizard
        '
        resources.ApplyResources(Me.mnuCtxRuleNewWizard, "mnuCtxRuleNewWizard")
        Me.mnuCtxRuleNewWizard.Id = 6
        Me.mnuCtxRuleNewWizard.Name = "mnuCtxRuleNewWizard"
        '
        'mnuCtxRuleNewExpert
        '
        resources.ApplyResources(Me.mnuCtxRuleNewExpert, "mnuCtxRuleNewExpert")
        Me.mnuCtxRuleNewExpert.Id = 7
        Me.mnuCtxRuleNewExpert.Name = "mnuCtxRuleNewExpert"
        '
        'ControlRulesForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.lblControlSlaveRequired)
        Me.Controls.Add(Me.grdOverview)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.KeyPreview = True
        Me.Name = "ControlRulesForm"
        Me.ShowInTaskbar = False
        CType(Me.grdOverview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.viewRules, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RulesPopupMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grdOverview As DevExpress.XtraGrid.GridControl
    Friend WithEvents viewRules As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colResult As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colActive As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents lblControlSlaveRequired As System.Windows.Forms.Label
    Friend WithEvents colMessage As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RulesPopupMenu As DevExpress.XtraBars.PopupMenu
    Friend WithEvents mnuCtxRuleEnable As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuCtxRuleDisable As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuCtxRuleEdit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuCtxRuleDuplicate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuCtxRuleDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarButtonItem3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuCtxRuleNewWizard As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuCtxRuleNewExpert As DevExpress.XtraBars.BarButtonItem
End Class
