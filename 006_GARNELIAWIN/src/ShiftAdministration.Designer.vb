<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ShiftAdministration
	Inherits System.Windows.Forms.UserControl

	'UserControl overrides dispose to clean up the component list.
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ShiftAdministration))
		Dim ItemTemplateBase1 As DevExpress.XtraEditors.TableLayout.ItemTemplateBase = New DevExpress.XtraEditors.TableLayout.ItemTemplateBase()
		Dim TableColumnDefinition1 As DevExpress.XtraEditors.TableLayout.TableColumnDefinition = New DevExpress.XtraEditors.TableLayout.TableColumnDefinition()
		Dim TemplatedItemElement1 As DevExpress.XtraEditors.TableLayout.TemplatedItemElement = New DevExpress.XtraEditors.TableLayout.TemplatedItemElement()
		Dim TableRowDefinition1 As DevExpress.XtraEditors.TableLayout.TableRowDefinition = New DevExpress.XtraEditors.TableLayout.TableRowDefinition()
		Me.MoveDownShiftButton = New DevExpress.XtraEditors.SimpleButton()
		Me.MoveUpShiftButton = New DevExpress.XtraEditors.SimpleButton()
		Me.DeleteShiftButton = New DevExpress.XtraEditors.SimpleButton()
		Me.EditShiftButton = New DevExpress.XtraEditors.SimpleButton()
		Me.AddShiftButton = New DevExpress.XtraEditors.SimpleButton()
		Me.ShiftTimesGridControl = New DevExpress.XtraGrid.GridControl()
		Me.ViewShiftTimes = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridView()
		Me.ViewShiftStartGridBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
		Me.gridBand1 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
		Me.ViewShiftStartDayGridColumn = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
		Me.GridWeekdayEditor = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
		Me.gridBand2 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
		Me.ViewShiftStartTimeGridColumn = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
		Me.ViewShiftEndGridBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
		Me.gridBand3 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
		Me.ViewShiftEndDayGridColumn = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
		Me.gridBand4 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
		Me.ViewShiftEndTimeGridColumn = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
		Me.IntroLabel = New DevExpress.XtraEditors.LabelControl()
		Me.CopyShiftButton = New DevExpress.XtraEditors.SimpleButton()
		Me.ShiftListBoxControl = New DevExpress.XtraEditors.ListBoxControl()
		Me.ShiftListBoxLabelControl = New DevExpress.XtraEditors.LabelControl()
		Me.ShiftTimesGridLabelControl = New DevExpress.XtraEditors.LabelControl()
		CType(Me.ShiftTimesGridControl, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ViewShiftTimes, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GridWeekdayEditor, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ShiftListBoxControl, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'MoveDownShiftButton
		'
		resources.ApplyResources(Me.MoveDownShiftButton, "MoveDownShiftButton")
		Me.MoveDownShiftButton.Appearance.Options.UseTextOptions = True
		Me.MoveDownShiftButton.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
		Me.MoveDownShiftButton.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.Down
		Me.MoveDownShiftButton.Name = "MoveDownShiftButton"
		'
		'MoveUpShiftButton
		'
		resources.ApplyResources(Me.MoveUpShiftButton, "MoveUpShiftButton")
		Me.MoveUpShiftButton.Appearance.Options.UseTextOptions = True
		Me.MoveUpShiftButton.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
		Me.MoveUpShiftButton.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.Up16x16
		Me.MoveUpShiftButton.Name = "MoveUpShiftButton"
		'
		'DeleteShiftButton
		'
		Me.DeleteShiftButton.Appearance.Options.UseTextOptions = True
		Me.DeleteShiftButton.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
		Me.DeleteShiftButton.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.Delete16x16
		resources.ApplyResources(Me.DeleteShiftButton, "DeleteShiftButton")
		Me.DeleteShiftButton.Name = "DeleteShiftButton"
		'
		'EditShiftButton
		'
		Me.EditShiftButton.Appearance.Options.UseTextOptions = True
		Me.EditShiftButton.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
		Me.EditShiftButton.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.Pencil16x16
		resources.ApplyResources(Me.EditShiftButton, "EditShiftButton")
		Me.EditShiftButton.Name = "EditShiftButton"
		'
		'AddShiftButton
		'
		Me.AddShiftButton.Appearance.Options.UseTextOptions = True
		Me.AddShiftButton.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
		Me.AddShiftButton.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.Plus16x16
		resources.ApplyResources(Me.AddShiftButton, "AddShiftButton")
		Me.AddShiftButton.Name = "AddShiftButton"
		'
		'ShiftTimesGridControl
		'
		resources.ApplyResources(Me.ShiftTimesGridControl, "ShiftTimesGridControl")
		Me.ShiftTimesGridControl.MainView = Me.ViewShiftTimes
		Me.ShiftTimesGridControl.Name = "ShiftTimesGridControl"
		Me.ShiftTimesGridControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.GridWeekdayEditor})
		Me.ShiftTimesGridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.ViewShiftTimes})
		'
		'ViewShiftTimes
		'
		Me.ViewShiftTimes.Appearance.FocusedRow.BackColor = System.Drawing.SystemColors.Highlight
		Me.ViewShiftTimes.Appearance.FocusedRow.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.ViewShiftTimes.Appearance.FocusedRow.Options.UseBackColor = True
		Me.ViewShiftTimes.Appearance.FocusedRow.Options.UseForeColor = True
		Me.ViewShiftTimes.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.ViewShiftStartGridBand, Me.ViewShiftEndGridBand})
		Me.ViewShiftTimes.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.ViewShiftStartDayGridColumn, Me.ViewShiftStartTimeGridColumn, Me.ViewShiftEndDayGridColumn, Me.ViewShiftEndTimeGridColumn})
		Me.ViewShiftTimes.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
		Me.ViewShiftTimes.GridControl = Me.ShiftTimesGridControl
		Me.ViewShiftTimes.Name = "ViewShiftTimes"
		Me.ViewShiftTimes.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
		Me.ViewShiftTimes.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
		Me.ViewShiftTimes.OptionsBehavior.AllowFixedGroups = DevExpress.Utils.DefaultBoolean.[False]
		Me.ViewShiftTimes.OptionsBehavior.Editable = False
		Me.ViewShiftTimes.OptionsBehavior.FocusLeaveOnTab = True
		Me.ViewShiftTimes.OptionsBehavior.ReadOnly = True
		Me.ViewShiftTimes.OptionsCustomization.AllowColumnMoving = False
		Me.ViewShiftTimes.OptionsCustomization.AllowFilter = False
		Me.ViewShiftTimes.OptionsCustomization.AllowGroup = False
		Me.ViewShiftTimes.OptionsCustomization.AllowQuickHideColumns = False
		Me.ViewShiftTimes.OptionsCustomization.AllowSort = False
		Me.ViewShiftTimes.OptionsMenu.EnableColumnMenu = False
		Me.ViewShiftTimes.OptionsMenu.EnableFooterMenu = False
		Me.ViewShiftTimes.OptionsMenu.EnableGroupPanelMenu = False
		Me.ViewShiftTimes.OptionsSelection.EnableAppearanceFocusedCell = False
		Me.ViewShiftTimes.OptionsView.ShowColumnHeaders = False
		Me.ViewShiftTimes.OptionsView.ShowGroupPanel = False
		Me.ViewShiftTimes.OptionsView.ShowIndicator = False
		'
		'ViewShiftStartGridBand
		'
		Me.ViewShiftStartGridBand.AppearanceHeader.Options.UseTextOptions = True
		Me.ViewShiftStartGridBand.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
		resources.ApplyResources(Me.ViewShiftStartGridBand, "ViewShiftStartGridBand")
		Me.ViewShiftStartGridBand.Children.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.gridBand1, Me.gridBand2})
		Me.ViewShiftStartGridBand.OptionsBand.AllowHotTrack = False
		Me.ViewShiftStartGridBand.OptionsBand.AllowMove = False
		Me.ViewShiftStartGridBand.OptionsBand.AllowPress = False
		Me.ViewShiftStartGridBand.OptionsBand.AllowSize = False
		Me.ViewShiftStartGridBand.VisibleIndex = 0
		'
		'gridBand1
		'
		Me.gridBand1.AppearanceHeader.Options.UseTextOptions = True
		Me.gridBand1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
		resources.ApplyResources(Me.gridBand1, "gridBand1")
		Me.gridBand1.Columns.Add(Me.ViewShiftStartDayGridColumn)
		Me.gridBand1.OptionsBand.AllowHotTrack = False
		Me.gridBand1.OptionsBand.AllowMove = False
		Me.gridBand1.OptionsBand.AllowPress = False
		Me.gridBand1.OptionsBand.AllowSize = False
		Me.gridBand1.VisibleIndex = 0
		'
		'ViewShiftStartDayGridColumn
		'
		Me.ViewShiftStartDayGridColumn.AppearanceCell.Options.UseTextOptions = True
		Me.ViewShiftStartDayGridColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
		Me.ViewShiftStartDayGridColumn.AppearanceHeader.Options.UseTextOptions = True
		Me.ViewShiftStartDayGridColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
		resources.ApplyResources(Me.ViewShiftStartDayGridColumn, "ViewShiftStartDayGridColumn")
		Me.ViewShiftStartDayGridColumn.ColumnEdit = Me.GridWeekdayEditor
		Me.ViewShiftStartDayGridColumn.FieldName = "StartWeekday"
		Me.ViewShiftStartDayGridColumn.Name = "ViewShiftStartDayGridColumn"
		Me.ViewShiftStartDayGridColumn.OptionsColumn.AllowEdit = False
		Me.ViewShiftStartDayGridColumn.OptionsColumn.AllowFocus = False
		Me.ViewShiftStartDayGridColumn.OptionsColumn.AllowMove = False
		Me.ViewShiftStartDayGridColumn.OptionsColumn.AllowSize = False
		Me.ViewShiftStartDayGridColumn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
		Me.ViewShiftStartDayGridColumn.OptionsColumn.ReadOnly = True
		'
		'GridWeekdayEditor
		'
		resources.ApplyResources(Me.GridWeekdayEditor, "GridWeekdayEditor")
		Me.GridWeekdayEditor.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("GridWeekdayEditor.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
		Me.GridWeekdayEditor.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("GridWeekdayEditor.Columns"), resources.GetString("GridWeekdayEditor.Columns1"))})
		Me.GridWeekdayEditor.DisplayMember = "DisplayText"
		Me.GridWeekdayEditor.Name = "GridWeekdayEditor"
		Me.GridWeekdayEditor.ValueMember = "InternalValue"
		'
		'gridBand2
		'
		Me.gridBand2.AppearanceHeader.Options.UseTextOptions = True
		Me.gridBand2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
		resources.ApplyResources(Me.gridBand2, "gridBand2")
		Me.gridBand2.Columns.Add(Me.ViewShiftStartTimeGridColumn)
		Me.gridBand2.OptionsBand.AllowHotTrack = False
		Me.gridBand2.OptionsBand.AllowMove = False
		Me.gridBand2.OptionsBand.AllowPress = False
		Me.gridBand2.OptionsBand.AllowSize = False
		Me.gridBand2.VisibleIndex = 1
		'
		'ViewShiftStartTimeGridColumn
		'
		Me.ViewShiftStartTimeGridColumn.AppearanceCell.Options.UseTextOptions = True
		Me.ViewShiftStartTimeGridColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
		Me.ViewShiftStartTimeGridColumn.AppearanceHeader.Options.UseTextOptions = True
		Me.ViewShiftStartTimeGridColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
		resources.ApplyResources(Me.ViewShiftStartTimeGridColumn, "ViewShiftStartTimeGridColumn")
		Me.ViewShiftStartTimeGridColumn.DisplayFormat.FormatString = "t"
		Me.ViewShiftStartTimeGridColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
		Me.ViewShiftStartTimeGridColumn.FieldName = "Dto.StartTime"
		Me.ViewShiftStartTimeGridColumn.Name = "ViewShiftStartTimeGridColumn"
		Me.ViewShiftStartTimeGridColumn.OptionsColumn.AllowEdit = False
		Me.ViewShiftStartTimeGridColumn.OptionsColumn.AllowFocus = False
		Me.ViewShiftStartTimeGridColumn.OptionsColumn.AllowMove = False
		Me.ViewShiftStartTimeGridColumn.OptionsColumn.AllowSize = False
		Me.ViewShiftStartTimeGridColumn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
		Me.ViewShiftStartTimeGridColumn.OptionsColumn.ReadOnly = True
		'
		'ViewShiftEndGridBand
		'
		Me.ViewShiftEndGridBand.AppearanceHeader.Options.UseTextOptions = True
		Me.ViewShiftEndGridBand.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
		resources.ApplyResources(Me.ViewShiftEndGridBand, "ViewShiftEndGridBand")
		Me.ViewShiftEndGridBand.Children.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.gridBand3, Me.gridBand4})
		Me.ViewShiftEndGridBand.OptionsBand.AllowHotTrack = False
		Me.ViewShiftEndGridBand.OptionsBand.AllowMove = False
		Me.ViewShiftEndGridBand.OptionsBand.AllowPress = False
		Me.ViewShiftEndGridBand.OptionsBand.AllowSize = False
		Me.ViewShiftEndGridBand.VisibleIndex = 1
		'
		'gridBand3
		'
		resources.ApplyResources(Me.gridBand3, "gridBand3")
		Me.gridBand3.Columns.Add(Me.ViewShiftEndDayGridColumn)
		Me.gridBand3.OptionsBand.AllowHotTrack = False
		Me.gridBand3.OptionsBand.AllowMove = False
		Me.gridBand3.OptionsBand.AllowPress = False
		Me.gridBand3.OptionsBand.AllowSize = False
		Me.gridBand3.VisibleIndex = 0
		'
		'ViewShiftEndDayGridColumn
		'
		Me.ViewShiftEndDayGridColumn.AppearanceCell.Options.UseTextOptions = True
		Me.ViewShiftEndDayGridColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
		resources.ApplyResources(Me.ViewShiftEndDayGridColumn, "ViewShiftEndDayGridColumn")
		Me.ViewShiftEndDayGridColumn.ColumnEdit = Me.GridWeekdayEditor
		Me.ViewShiftEndDayGridColumn.FieldName = "EndWeekday"
		Me.ViewShiftEndDayGridColumn.Name = "ViewShiftEndDayGridColumn"
		Me.ViewShiftEndDayGridColumn.OptionsColumn.AllowEdit = False
		Me.ViewShiftEndDayGridColumn.OptionsColumn.AllowFocus = False
		Me.ViewShiftEndDayGridColumn.OptionsColumn.AllowMove = False
		Me.ViewShiftEndDayGridColumn.OptionsColumn.AllowSize = False
		Me.ViewShiftEndDayGridColumn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
		Me.ViewShiftEndDayGridColumn.OptionsColumn.ReadOnly = True
		'
		'gridBand4
		'
		Me.gridBand4.AppearanceHeader.Options.UseTextOptions = True
		Me.gridBand4.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
		resources.ApplyResources(Me.gridBand4, "gridBand4")
		Me.gridBand4.Columns.Add(Me.ViewShiftEndTimeGridColumn)
		Me.gridBand4.OptionsBand.AllowHotTrack = False
		Me.gridBand4.OptionsBand.AllowMove = False
		Me.gridBand4.OptionsBand.AllowPress = False
		Me.gridBand4.OptionsBand.AllowSize = False
		Me.gridBand4.VisibleIndex = 1
		'
		'ViewShiftEndTimeGridColumn
		'
		Me.ViewShiftEndTimeGridColumn.AppearanceCell.Options.UseTextOptions = True
		Me.ViewShiftEndTimeGridColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
		resources.ApplyResources(Me.ViewShiftEndTimeGridColumn, "ViewShiftEndTimeGridColumn")
		Me.ViewShiftEndTimeGridColumn.DisplayFormat.FormatString = "t"
		Me.ViewShiftEndTimeGridColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
		Me.ViewShiftEndTimeGridColumn.FieldName = "Dto.EndTime"
		Me.ViewShiftEndTimeGridColumn.Name = "ViewShiftEndTimeGridColumn"
		Me.ViewShiftEndTimeGridColumn.OptionsColumn.AllowEdit = False
		Me.ViewShiftEndTimeGridColumn.OptionsColumn.AllowFocus = False
		Me.ViewShiftEndTimeGridColumn.OptionsColumn.AllowMove = False
		Me.ViewShiftEndTimeGridColumn.OptionsColumn.AllowSize = False
		Me.ViewShiftEndTimeGridColumn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
		Me.ViewShiftEndTimeGridColumn.OptionsColumn.ReadOnly = True
		'
		'IntroLabel
		'
		resources.ApplyResources(Me.IntroLabel, "IntroLabel")
		Me.IntroLabel.Name = "IntroLabel"
		'
		'CopyShiftButton
		'
		Me.CopyShiftButton.Appearance.Options.UseTextOptions = True
		Me.CopyShiftButton.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
		Me.CopyShiftButton.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.copy_16x16
		resources.ApplyResources(Me.CopyShiftButton, "CopyShiftButton")
		Me.CopyShiftButton.Name = "CopyShiftButton"
		'
		'ShiftListBoxControl
		'
		resources.ApplyResources(Me.ShiftListBoxControl, "ShiftListBoxControl")
		Me.ShiftListBoxControl.AppearanceSelected.BackColor = System.Drawing.SystemColors.Highlight
		Me.ShiftListBoxControl.AppearanceSelected.ForeColor = System.Drawing.Color.White
		Me.ShiftListBoxControl.AppearanceSelected.Options.UseBackColor = True
		Me.ShiftListBoxControl.AppearanceSelected.Options.UseForeColor = True
		Me.ShiftListBoxControl.HighlightedItemStyle = DevExpress.XtraEditors.HighlightStyle.Skinned
		Me.ShiftListBoxControl.ItemAutoHeight = True
		Me.ShiftListBoxControl.ItemHeight = 19
		Me.ShiftListBoxControl.LookAndFeel.UseDefaultLookAndFeel = False
		Me.ShiftListBoxControl.LookAndFeel.UseWindowsXPTheme = True
		Me.ShiftListBoxControl.Name = "ShiftListBoxControl"
		Me.ShiftListBoxControl.ShowFocusRect = False
		ItemTemplateBase1.Columns.Add(TableColumnDefinition1)
		TemplatedItemElement1.FieldName = "Name"
		TemplatedItemElement1.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
		TemplatedItemElement1.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.Squeeze
		TemplatedItemElement1.StretchHorizontal = True
		resources.ApplyResources(TemplatedItemElement1, "TemplatedItemElement1")
		TemplatedItemElement1.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleLeft
		ItemTemplateBase1.Elements.Add(TemplatedItemElement1)
		ItemTemplateBase1.Name = "template1"
		TableRowDefinition1.Length.Value = 15.0R
		ItemTemplateBase1.Rows.Add(TableRowDefinition1)
		Me.ShiftListBoxControl.Templates.Add(ItemTemplateBase1)
		'
		'ShiftListBoxLabelControl
		'
		resources.ApplyResources(Me.ShiftListBoxLabelControl, "ShiftListBoxLabelControl")
		Me.ShiftListBoxLabelControl.Name = "ShiftListBoxLabelControl"
		'
		'ShiftTimesGridLabelControl
		'
		resources.ApplyResources(Me.ShiftTimesGridLabelControl, "ShiftTimesGridLabelControl")
		Me.ShiftTimesGridLabelControl.Name = "ShiftTimesGridLabelControl"
		'
		'ShiftAdministration
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.ShiftTimesGridLabelControl)
		Me.Controls.Add(Me.ShiftListBoxLabelControl)
		Me.Controls.Add(Me.ShiftListBoxControl)
		Me.Controls.Add(Me.CopyShiftButton)
		Me.Controls.Add(Me.MoveDownShiftButton)
		Me.Controls.Add(Me.MoveUpShiftButton)
		Me.Controls.Add(Me.DeleteShiftButton)
		Me.Controls.Add(Me.EditShiftButton)
		Me.Controls.Add(Me.AddShiftButton)
		Me.Controls.Add(Me.ShiftTimesGridControl)
		Me.Controls.Add(Me.IntroLabel)
		Me.Name = "ShiftAdministration"
		CType(Me.ShiftTimesGridControl, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ViewShiftTimes, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GridWeekdayEditor, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ShiftListBoxControl, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents MoveDownShiftButton As DevExpress.XtraEditors.SimpleButton
	Friend WithEvents MoveUpShiftButton As DevExpress.XtraEditors.SimpleButton
	Friend WithEvents DeleteShiftButton As DevExpress.XtraEditors.SimpleButton
	Friend WithEvents EditShiftButton As DevExpress.XtraEditors.SimpleButton
	Friend WithEvents AddShiftButton As DevExpress.XtraEditors.SimpleButton
	Friend WithEvents ShiftTimesGridControl As DevExpress.XtraGrid.GridControl
	Friend WithEvents IntroLabel As DevExpress.XtraEditors.LabelControl
	Friend WithEvents CopyShiftButton As DevExpress.XtraEditors.SimpleButton
	Friend WithEvents ViewShiftTimes As DevExpress.XtraGrid.Views.BandedGrid.BandedGridView
	Friend WithEvents ViewShiftStartDayGridColumn As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
	Friend WithEvents ViewShiftStartTimeGridColumn As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
	Friend WithEvents ViewShiftEndDayGridColumn As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
	Friend WithEvents ViewShiftEndTimeGridColumn As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
	Friend WithEvents ShiftListBoxControl As DevExpress.XtraEditors.ListBoxControl
	Friend WithEvents ShiftListBoxLabelControl As DevExpress.XtraEditors.LabelControl
	Friend WithEvents ShiftTimesGridLabelControl As DevExpress.XtraEditors.LabelControl
	Friend WithEvents GridWeekdayEditor As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
	Friend WithEvents ViewShiftStartGridBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand
	Friend WithEvents gridBand1 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
	Friend WithEvents gridBand2 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
	Friend WithEvents ViewShiftEndGridBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand
	Friend WithEvents gridBand3 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
	Friend WithEvents gridBand4 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
End Class
