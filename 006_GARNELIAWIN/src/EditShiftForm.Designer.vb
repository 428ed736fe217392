<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditShiftForm
    Inherits DevExpress.XtraEditors.XtraForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EditShiftForm))
        Me.panOK = New Softwork.Controls.SWCmPn()
        Me.AcceptDialogButton = New System.Windows.Forms.Button()
        Me.panCancel = New Softwork.Controls.SWCmPn()
        Me.CancelDialogButton = New System.Windows.Forms.Button()
        Me.ShiftNameText = New DevExpress.XtraEditors.TextEdit()
        Me.ShiftNameLabel = New DevExpress.XtraEditors.LabelControl()
        Me.ShiftTimesGridLabelControl = New DevExpress.XtraEditors.LabelControl()
        Me.ShiftTimesGridControl = New DevExpress.XtraGrid.GridControl()
        Me.ViewShiftTimes = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridView()
        Me.ViewShiftStartGridBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gridBand1 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.ViewShiftStartDayGridColumn = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.GridWeekdayEditor = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.gridBand4 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.ViewShiftStartTimeGridColumn = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.GridTimeEditor = New DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit()
        Me.ViewShiftEndGridBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gridBand2 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.ViewShiftEndDayGridColumn = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gridBand3 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.ViewShiftEndTimeGridColumn = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.DeleteShiftTimeButton = New DevExpress.XtraEditors.SimpleButton()
        Me.UserNotificationLabelControl = New DevExpress.XtraEditors.LabelControl()
        Me.TableLayoutPanel_Main = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel_Main = New System.Windows.Forms.Panel()
        Me.panOK.SuspendLayout()
        Me.panCancel.SuspendLayout()
        CType(Me.ShiftNameText.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ShiftTimesGridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ViewShiftTimes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridWeekdayEditor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridTimeEditor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel_Main.SuspendLayout()
        Me.Panel_Main.SuspendLayout()
        Me.SuspendLayout()
        '
        'panOK
        '
        resources.ApplyResources(Me.panOK, "panOK")
        Me.panOK.BackColor = System.Drawing.Color.Transparent
        Me.panOK.Controls.Add(Me.AcceptDialogButton)
        Me.panOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panOK.Name = "panOK"
        Me.panOK.RightOffset = 24
        '
        'AcceptDialogButton
        '
        Me.AcceptDialogButton.Image = My.Resources.Resources.Ok32x32
        resources.ApplyResources(Me.AcceptDialogButton, "AcceptDialogButton")
        Me.AcceptDialogButton.Name = "AcceptDialogButton"
        Me.AcceptDialogButton.UseVisualStyleBackColor = True
        '
        'panCancel
        '
        Me.panCancel.BackColor = System.Drawing.Color.Transparent
        Me.panCancel.Controls.Add(Me.CancelDialogButton)
        resources.ApplyResources(Me.panCancel, "panCancel")
        Me.panCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panCancel.Name = "panCancel"
        '
        'CancelDialogButton
        '
        Me.CancelDialogButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelDialogButton.Image = My.Resources.Resources.cancel22xp
        resources.ApplyResources(Me.CancelDialogButton, "CancelDialogButton")
        Me.CancelDialogButton.Name = "CancelDialogButton"
        Me.CancelDialogButton.UseVisualStyleBackColor = True
        '
        'ShiftNameText
        '
        resources.ApplyResources(Me.ShiftNameText, "ShiftNameText")
        Me.ShiftNameText.Name = "ShiftNameText"
        Me.ShiftNameText.Properties.MaxLength = 50
        '
        'ShiftNameLabel
        '
        resources.ApplyResources(Me.ShiftNameLabel, "ShiftNameLabel")
        Me.ShiftNameLabel.Name = "ShiftNameLabel"
        '
        'ShiftTimesGridLabelControl
        '
        resources.ApplyResources(Me.ShiftTimesGridLabelControl, "ShiftTimesGridLabelControl")
        Me.ShiftTimesGridLabelControl.Name = "ShiftTimesGridLabelControl"
        '
        'ShiftTimesGridControl
        '
        resources.ApplyResources(Me.ShiftTimesGridControl, "ShiftTimesGridControl")
        Me.ShiftTimesGridControl.MainView = Me.ViewShiftTimes
        Me.ShiftTimesGridControl.Name = "ShiftTimesGridControl"
        Me.ShiftTimesGridControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.GridTimeEditor, Me.GridWeekdayEditor})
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
        Me.ViewShiftTimes.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.ViewShiftTimes.OptionsBehavior.AllowFixedGroups = DevExpress.Utils.DefaultBoolean.[False]
        Me.ViewShiftTimes.OptionsBehavior.EditingMode = DevExpress.XtraGrid.Views.Grid.GridEditingMode.Inplace
        Me.ViewShiftTimes.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown
        Me.ViewShiftTimes.OptionsBehavior.FocusLeaveOnTab = True
        Me.ViewShiftTimes.OptionsCustomization.AllowColumnMoving = False
        Me.ViewShiftTimes.OptionsCustomization.AllowFilter = False
        Me.ViewShiftTimes.OptionsCustomization.AllowGroup = False
        Me.ViewShiftTimes.OptionsCustomization.AllowQuickHideColumns = False
        Me.ViewShiftTimes.OptionsCustomization.AllowSort = False
        Me.ViewShiftTimes.OptionsLayout.Columns.AddNewColumns = False
        Me.ViewShiftTimes.OptionsMenu.EnableColumnMenu = False
        Me.ViewShiftTimes.OptionsMenu.EnableFooterMenu = False
        Me.ViewShiftTimes.OptionsMenu.EnableGroupPanelMenu = False
        Me.ViewShiftTimes.OptionsMenu.ShowAddNewSummaryItem = DevExpress.Utils.DefaultBoolean.[True]
        Me.ViewShiftTimes.OptionsNavigation.AutoFocusNewRow = True
        Me.ViewShiftTimes.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.ViewShiftTimes.OptionsSelection.MultiSelect = True
        Me.ViewShiftTimes.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.ViewShiftTimes.OptionsView.ShowColumnHeaders = False
        Me.ViewShiftTimes.OptionsView.ShowGroupPanel = False
        '
        'ViewShiftStartGridBand
        '
        Me.ViewShiftStartGridBand.AppearanceHeader.Options.UseTextOptions = True
        Me.ViewShiftStartGridBand.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.ViewShiftStartGridBand, "ViewShiftStartGridBand")
        Me.ViewShiftStartGridBand.Children.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.gridBand1, Me.gridBand4})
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
        Me.ViewShiftStartDayGridColumn.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.ViewShiftStartDayGridColumn.OptionsColumn.AllowMove = False
        '
        'GridWeekdayEditor
        '
        Me.GridWeekdayEditor.Appearance.Options.UseTextOptions = True
        Me.GridWeekdayEditor.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        resources.ApplyResources(Me.GridWeekdayEditor, "GridWeekdayEditor")
        Me.GridWeekdayEditor.AutoSearchColumnIndex = 1
        Me.GridWeekdayEditor.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("GridWeekdayEditor.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.GridWeekdayEditor.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("GridWeekdayEditor.Columns"), resources.GetString("GridWeekdayEditor.Columns1"), CType(resources.GetObject("GridWeekdayEditor.Columns2"), Integer), CType(resources.GetObject("GridWeekdayEditor.Columns3"), DevExpress.Utils.FormatType), resources.GetString("GridWeekdayEditor.Columns4"), CType(resources.GetObject("GridWeekdayEditor.Columns5"), Boolean), CType(resources.GetObject("GridWeekdayEditor.Columns6"), DevExpress.Utils.HorzAlignment), CType(resources.GetObject("GridWeekdayEditor.Columns7"), DevExpress.Data.ColumnSortOrder), CType(resources.GetObject("GridWeekdayEditor.Columns8"), DevExpress.Utils.DefaultBoolean)), New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("GridWeekdayEditor.Columns9"), resources.GetString("GridWeekdayEditor.Columns10"))})
        Me.GridWeekdayEditor.DisplayMember = "DisplayText"
        Me.GridWeekdayEditor.ImmediatePopup = True
        Me.GridWeekdayEditor.Name = "GridWeekdayEditor"
        Me.GridWeekdayEditor.ShowFooter = False
        Me.GridWeekdayEditor.ShowHeader = False
        Me.GridWeekdayEditor.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.GridWeekdayEditor.ValueMember = "InternalValue"
        '
        'gridBand4
        '
        Me.gridBand4.AppearanceHeader.Options.UseTextOptions = True
        Me.gridBand4.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.gridBand4, "gridBand4")
        Me.gridBand4.Columns.Add(Me.ViewShiftStartTimeGridColumn)
        Me.gridBand4.OptionsBand.AllowHotTrack = False
        Me.gridBand4.OptionsBand.AllowMove = False
        Me.gridBand4.OptionsBand.AllowPress = False
        Me.gridBand4.OptionsBand.AllowSize = False
        Me.gridBand4.VisibleIndex = 1
        '
        'ViewShiftStartTimeGridColumn
        '
        Me.ViewShiftStartTimeGridColumn.AppearanceCell.Options.UseTextOptions = True
        Me.ViewShiftStartTimeGridColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ViewShiftStartTimeGridColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.ViewShiftStartTimeGridColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.ViewShiftStartTimeGridColumn, "ViewShiftStartTimeGridColumn")
        Me.ViewShiftStartTimeGridColumn.ColumnEdit = Me.GridTimeEditor
        Me.ViewShiftStartTimeGridColumn.DisplayFormat.FormatString = "t"
        Me.ViewShiftStartTimeGridColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.ViewShiftStartTimeGridColumn.FieldName = "Dto.StartTime"
        Me.ViewShiftStartTimeGridColumn.Name = "ViewShiftStartTimeGridColumn"
        Me.ViewShiftStartTimeGridColumn.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.ViewShiftStartTimeGridColumn.OptionsColumn.AllowMove = False
        '
        'GridTimeEditor
        '
        Me.GridTimeEditor.Appearance.Options.UseTextOptions = True
        Me.GridTimeEditor.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.GridTimeEditor, "GridTimeEditor")
        Me.GridTimeEditor.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("GridTimeEditor.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.GridTimeEditor.Mask.EditMask = resources.GetString("GridTimeEditor.Mask.EditMask")
        Me.GridTimeEditor.Mask.UseMaskAsDisplayFormat = CType(resources.GetObject("GridTimeEditor.Mask.UseMaskAsDisplayFormat"), Boolean)
        Me.GridTimeEditor.Name = "GridTimeEditor"
        '
        'ViewShiftEndGridBand
        '
        Me.ViewShiftEndGridBand.AppearanceHeader.Options.UseTextOptions = True
        Me.ViewShiftEndGridBand.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.ViewShiftEndGridBand, "ViewShiftEndGridBand")
        Me.ViewShiftEndGridBand.Children.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.gridBand2, Me.gridBand3})
        Me.ViewShiftEndGridBand.OptionsBand.AllowHotTrack = False
        Me.ViewShiftEndGridBand.OptionsBand.AllowMove = False
        Me.ViewShiftEndGridBand.OptionsBand.AllowPress = False
        Me.ViewShiftEndGridBand.OptionsBand.AllowSize = False
        Me.ViewShiftEndGridBand.VisibleIndex = 1
        '
        'gridBand2
        '
        Me.gridBand2.AppearanceHeader.Options.UseTextOptions = True
        Me.gridBand2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        resources.ApplyResources(Me.gridBand2, "gridBand2")
        Me.gridBand2.Columns.Add(Me.ViewShiftEndDayGridColumn)
        Me.gridBand2.OptionsBand.AllowHotTrack = False
        Me.gridBand2.OptionsBand.AllowMove = False
        Me.gridBand2.OptionsBand.AllowPress = False
        Me.gridBand2.OptionsBand.AllowSize = False
        Me.gridBand2.VisibleIndex = 0
        '
        'ViewShiftEndDayGridColumn
        '
        Me.ViewShiftEndDayGridColumn.AppearanceCell.Options.UseTextOptions = True
        Me.ViewShiftEndDayGridColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        resources.ApplyResources(Me.ViewShiftEndDayGridColumn, "ViewShiftEndDayGridColumn")
        Me.ViewShiftEndDayGridColumn.ColumnEdit = Me.GridWeekdayEditor
        Me.ViewShiftEndDayGridColumn.FieldName = "EndWeekday"
        Me.ViewShiftEndDayGridColumn.Name = "ViewShiftEndDayGridColumn"
        Me.ViewShiftEndDayGridColumn.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.ViewShiftEndDayGridColumn.OptionsColumn.AllowMove = False
        '
        'gridBand3
        '
        Me.gridBand3.AppearanceHeader.Options.UseTextOptions = True
        Me.gridBand3.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.gridBand3, "gridBand3")
        Me.gridBand3.Columns.Add(Me.ViewShiftEndTimeGridColumn)
        Me.gridBand3.OptionsBand.AllowHotTrack = False
        Me.gridBand3.OptionsBand.AllowMove = False
        Me.gridBand3.OptionsBand.AllowPress = False
        Me.gridBand3.OptionsBand.AllowSize = False
        Me.gridBand3.VisibleIndex = 1
        '
        'ViewShiftEndTimeGridColumn
        '
        Me.ViewShiftEndTimeGridColumn.AppearanceCell.Options.UseTextOptions = True
        Me.ViewShiftEndTimeGridColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.ViewShiftEndTimeGridColumn, "ViewShiftEndTimeGridColumn")
        Me.ViewShiftEndTimeGridColumn.ColumnEdit = Me.GridTimeEditor
        Me.ViewShiftEndTimeGridColumn.DisplayFormat.FormatString = "t"
        Me.ViewShiftEndTimeGridColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.ViewShiftEndTimeGridColumn.FieldName = "Dto.EndTime"
        Me.ViewShiftEndTimeGridColumn.Name = "ViewShiftEndTimeGridColumn"
        Me.ViewShiftEndTimeGridColumn.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.ViewShiftEndTimeGridColumn.OptionsColumn.AllowMove = False
        '
        'DeleteShiftTimeButton
        '
        resources.ApplyResources(Me.DeleteShiftTimeButton, "DeleteShiftTimeButton")
        Me.DeleteShiftTimeButton.Appearance.Options.UseTextOptions = True
        Me.DeleteShiftTimeButton.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.DeleteShiftTimeButton.ImageOptions.Image = My.Resources.Resources.Delete16x16
        Me.DeleteShiftTimeButton.Name = "DeleteShiftTimeButton"
        '
        'UserNotificationLabelControl
        '
        Me.UserNotificationLabelControl.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.UserNotificationLabelControl.Appearance.Options.UseBackColor = True
        Me.UserNotificationLabelControl.Appearance.Options.UseTextOptions = True
        Me.UserNotificationLabelControl.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.UserNotificationLabelControl.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        resources.ApplyResources(Me.UserNotificationLabelControl, "UserNotificationLabelControl")
        Me.TableLayoutPanel_Main.SetColumnSpan(Me.UserNotificationLabelControl, 2)
        Me.UserNotificationLabelControl.ImageAlignToText = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.UserNotificationLabelControl.ImageOptions.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.UserNotificationLabelControl.ImageOptions.Image = My.Resources.Resources.Remember
        Me.UserNotificationLabelControl.IndentBetweenImageAndText = 10
        Me.UserNotificationLabelControl.Name = "UserNotificationLabelControl"
        '
        'TableLayoutPanel_Main
        '
        resources.ApplyResources(Me.TableLayoutPanel_Main, "TableLayoutPanel_Main")
        Me.TableLayoutPanel_Main.Controls.Add(Me.Panel_Main, 0, 1)
        Me.TableLayoutPanel_Main.Controls.Add(Me.panOK, 1, 2)
        Me.TableLayoutPanel_Main.Controls.Add(Me.panCancel, 0, 2)
        Me.TableLayoutPanel_Main.Controls.Add(Me.UserNotificationLabelControl, 0, 0)
        Me.TableLayoutPanel_Main.Name = "TableLayoutPanel_Main"
        Me.TableLayoutPanel_Main.SetColumnSpan(Me.Panel_Main, 2)
        '
        'Panel_Main
        '
        Me.Panel_Main.Controls.Add(Me.ShiftNameText)
        Me.Panel_Main.Controls.Add(Me.ShiftNameLabel)
        Me.Panel_Main.Controls.Add(Me.DeleteShiftTimeButton)
        Me.Panel_Main.Controls.Add(Me.ShiftTimesGridLabelControl)
        Me.Panel_Main.Controls.Add(Me.ShiftTimesGridControl)
        resources.ApplyResources(Me.Panel_Main, "Panel_Main")
        Me.Panel_Main.Name = "Panel_Main"
        '
        'EditShiftForm
        '
        Me.AcceptButton = Me.AcceptDialogButton
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelDialogButton
        Me.Controls.Add(Me.TableLayoutPanel_Main)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EditShiftForm"
        Me.ShowInTaskbar = False
        Me.panOK.ResumeLayout(False)
        Me.panOK.PerformLayout()
        Me.panCancel.ResumeLayout(False)
        Me.panCancel.PerformLayout()
        CType(Me.ShiftNameText.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ShiftTimesGridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ViewShiftTimes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridWeekdayEditor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridTimeEditor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel_Main.ResumeLayout(False)
        Me.TableLayoutPanel_Main.PerformLayout()
        Me.Panel_Main.ResumeLayout(False)
        Me.Panel_Main.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents panOK As Softwork.Controls.SWCmPn
    Friend WithEvents AcceptDialogButton As Button
    Friend WithEvents panCancel As Softwork.Controls.SWCmPn
    Friend WithEvents CancelDialogButton As Button
    Friend WithEvents ShiftNameText As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ShiftNameLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ShiftTimesGridLabelControl As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ShiftTimesGridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents ViewShiftTimes As DevExpress.XtraGrid.Views.BandedGrid.BandedGridView
    Friend WithEvents ViewShiftStartDayGridColumn As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents ViewShiftStartTimeGridColumn As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents ViewShiftEndDayGridColumn As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents ViewShiftEndTimeGridColumn As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents DeleteShiftTimeButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GridTimeEditor As DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit
    Friend WithEvents GridWeekdayEditor As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents ViewShiftStartGridBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand1 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand4 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents ViewShiftEndGridBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand2 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand3 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents UserNotificationLabelControl As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TableLayoutPanel_Main As TableLayoutPanel
    Friend WithEvents Panel_Main As Panel
End Class
