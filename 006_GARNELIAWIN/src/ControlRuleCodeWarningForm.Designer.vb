<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlRuleCodeWarningForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlRuleCodeWarningForm))
        Me.mnuSolidDropDown = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.mnuDeleteSolidExpression = New DevExpress.XtraBars.BarButtonItem()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarCheckItem1 = New DevExpress.XtraBars.BarCheckItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuDeleteBlinkExpression = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuBlinkDropDown = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.EntityServerModeSource1 = New DevExpress.Data.Linq.EntityServerModeSource()
        Me.tmrBlink = New System.Windows.Forms.Timer(Me.components)
        Me.grdWarnings = New DevExpress.XtraGrid.GridControl()
        Me.viewWarnings = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colWarningText = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.picWarning = New System.Windows.Forms.PictureBox()
        Me.btnOk = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.mnuSolidDropDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnuBlinkDropDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EntityServerModeSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdWarnings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.viewWarnings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mnuSolidDropDown
        '
        Me.mnuSolidDropDown.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.mnuDeleteSolidExpression)})
        Me.mnuSolidDropDown.Manager = Me.BarManager1
        Me.mnuSolidDropDown.Name = "mnuSolidDropDown"
        '
        'mnuDeleteSolidExpression
        '
        resources.ApplyResources(Me.mnuDeleteSolidExpression, "mnuDeleteSolidExpression")
        Me.mnuDeleteSolidExpression.Glyph = My.Resources.Resources.Delete16x16
        Me.mnuDeleteSolidExpression.Id = 0
        Me.mnuDeleteSolidExpression.Name = "mnuDeleteSolidExpression"
        '
        'BarManager1
        '
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.mnuDeleteSolidExpression, Me.BarCheckItem1, Me.BarButtonItem2, Me.mnuDeleteBlinkExpression})
        Me.BarManager1.MaxItemId = 4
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
        'BarCheckItem1
        '
        resources.ApplyResources(Me.BarCheckItem1, "BarCheckItem1")
        Me.BarCheckItem1.Id = 1
        Me.BarCheckItem1.Name = "BarCheckItem1"
        '
        'BarButtonItem2
        '
        resources.ApplyResources(Me.BarButtonItem2, "BarButtonItem2")
        Me.BarButtonItem2.Glyph = My.Resources.Resources.Delete16x16
        Me.BarButtonItem2.Id = 2
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'mnuDeleteBlinkExpression
        '
        resources.ApplyResources(Me.mnuDeleteBlinkExpression, "mnuDeleteBlinkExpression")
        Me.mnuDeleteBlinkExpression.Glyph = My.Resources.Resources.Delete16x16
        Me.mnuDeleteBlinkExpression.Id = 3
        Me.mnuDeleteBlinkExpression.Name = "mnuDeleteBlinkExpression"
        '
        'mnuBlinkDropDown
        '
        Me.mnuBlinkDropDown.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.mnuDeleteBlinkExpression)})
        Me.mnuBlinkDropDown.Manager = Me.BarManager1
        Me.mnuBlinkDropDown.Name = "mnuBlinkDropDown"
        '
        'tmrBlink
        '
        Me.tmrBlink.Enabled = True
        Me.tmrBlink.Interval = 800
        '
        'grdWarnings
        '
        resources.ApplyResources(Me.grdWarnings, "grdWarnings")
        Me.grdWarnings.MainView = Me.viewWarnings
        Me.grdWarnings.MenuManager = Me.BarManager1
        Me.grdWarnings.Name = "grdWarnings"
        Me.grdWarnings.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.viewWarnings})
        '
        'viewWarnings
        '
        Me.viewWarnings.Appearance.FocusedRow.BackColor = CType(resources.GetObject("viewWarnings.Appearance.FocusedRow.BackColor"), System.Drawing.Color)
        Me.viewWarnings.Appearance.FocusedRow.ForeColor = CType(resources.GetObject("viewWarnings.Appearance.FocusedRow.ForeColor"), System.Drawing.Color)
        Me.viewWarnings.Appearance.FocusedRow.Options.UseBackColor = True
        Me.viewWarnings.Appearance.FocusedRow.Options.UseForeColor = True
        Me.viewWarnings.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colWarningText})
        Me.viewWarnings.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        Me.viewWarnings.GridControl = Me.grdWarnings
        Me.viewWarnings.Name = "viewWarnings"
        Me.viewWarnings.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewWarnings.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewWarnings.OptionsBehavior.AllowFixedGroups = DevExpress.Utils.DefaultBoolean.[False]
        Me.viewWarnings.OptionsBehavior.Editable = False
        Me.viewWarnings.OptionsBehavior.ReadOnly = True
        Me.viewWarnings.OptionsCustomization.AllowFilter = False
        Me.viewWarnings.OptionsCustomization.AllowGroup = False
        Me.viewWarnings.OptionsCustomization.AllowQuickHideColumns = False
        Me.viewWarnings.OptionsCustomization.AllowSort = False
        Me.viewWarnings.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.viewWarnings.OptionsSelection.EnableAppearanceHideSelection = False
        Me.viewWarnings.OptionsView.ShowGroupPanel = False
        '
        'colWarningText
        '
        resources.ApplyResources(Me.colWarningText, "colWarningText")
        Me.colWarningText.FieldName = "Message"
        Me.colWarningText.Name = "colWarningText"
        Me.colWarningText.OptionsColumn.AllowEdit = False
        '
        'lblDescription
        '
        resources.ApplyResources(Me.lblDescription, "lblDescription")
        Me.lblDescription.Name = "lblDescription"
        '
        'picWarning
        '
        Me.picWarning.Image = My.Resources.Resources.Remember
        resources.ApplyResources(Me.picWarning, "picWarning")
        Me.picWarning.Name = "picWarning"
        Me.picWarning.TabStop = False
        '
        'btnOk
        '
        resources.ApplyResources(Me.btnOk, "btnOk")
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOk.Name = "btnOk"
        '
        'ControlRuleCodeWarningForm
        '
        Me.AcceptButton = Me.btnOk
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnOk
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.picWarning)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.grdWarnings)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ControlRuleCodeWarningForm"
        Me.ShowInTaskbar = False
        CType(Me.mnuSolidDropDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuBlinkDropDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EntityServerModeSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdWarnings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.viewWarnings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picWarning, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents EntityServerModeSource1 As DevExpress.Data.Linq.EntityServerModeSource
    Friend WithEvents tmrBlink As Timer
    Friend WithEvents mnuSolidDropDown As DevExpress.XtraBars.PopupMenu
    Friend WithEvents mnuDeleteSolidExpression As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarCheckItem1 As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuBlinkDropDown As DevExpress.XtraBars.PopupMenu
    Friend WithEvents mnuDeleteBlinkExpression As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents grdWarnings As DevExpress.XtraGrid.GridControl
    Friend WithEvents viewWarnings As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colWarningText As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents btnOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents picWarning As PictureBox
End Class
