<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SlaveConfigShiftPanel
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SlaveConfigShiftPanel))
        Me.ShowHistoricAssigmentsCheckBox = New DevExpress.XtraEditors.CheckEdit()
        Me.ShiftAssignmentGrid = New DevExpress.XtraGrid.GridControl()
        Me.ShiftAssignmentGridView = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridView()
        Me.ShiftNameBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.IsHistoricRecordColumn = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.ShiftNameColumn = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.ShiftAssignmentBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.ShiftAssignedFromBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.AssignedFrom = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.ShiftAssignedToBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.AssignedTo = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        CType(Me.ShowHistoricAssigmentsCheckBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ShiftAssignmentGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ShiftAssignmentGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ShowHistoricAssigmentsCheckBox
        '
        resources.ApplyResources(Me.ShowHistoricAssigmentsCheckBox, "ShowHistoricAssigmentsCheckBox")
        Me.ShowHistoricAssigmentsCheckBox.Name = "ShowHistoricAssigmentsCheckBox"
        Me.ShowHistoricAssigmentsCheckBox.Properties.Caption = resources.GetString("ShowHistoricAssigmentsCheckBox.Properties.Caption")
        '
        'ShiftAssignmentGrid
        '
        resources.ApplyResources(Me.ShiftAssignmentGrid, "ShiftAssignmentGrid")
        Me.ShiftAssignmentGrid.MainView = Me.ShiftAssignmentGridView
        Me.ShiftAssignmentGrid.Name = "ShiftAssignmentGrid"
        Me.ShiftAssignmentGrid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.ShiftAssignmentGridView})
        '
        'ShiftAssignmentGridView
        '
        Me.ShiftAssignmentGridView.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.ShiftNameBand, Me.ShiftAssignmentBand})
        Me.ShiftAssignmentGridView.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.ShiftNameColumn, Me.AssignedFrom, Me.AssignedTo, Me.IsHistoricRecordColumn})
        Me.ShiftAssignmentGridView.GridControl = Me.ShiftAssignmentGrid
        Me.ShiftAssignmentGridView.Name = "ShiftAssignmentGridView"
        Me.ShiftAssignmentGridView.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.False
        Me.ShiftAssignmentGridView.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.False
        Me.ShiftAssignmentGridView.OptionsBehavior.AllowFixedGroups = DevExpress.Utils.DefaultBoolean.False
        Me.ShiftAssignmentGridView.OptionsBehavior.Editable = False
        Me.ShiftAssignmentGridView.OptionsBehavior.ReadOnly = True
        Me.ShiftAssignmentGridView.OptionsCustomization.AllowColumnMoving = False
        Me.ShiftAssignmentGridView.OptionsCustomization.AllowGroup = False
        Me.ShiftAssignmentGridView.OptionsCustomization.AllowMergedGrouping = DevExpress.Utils.DefaultBoolean.False
        Me.ShiftAssignmentGridView.OptionsCustomization.AllowQuickHideColumns = False
        Me.ShiftAssignmentGridView.OptionsCustomization.AllowSort = False
        Me.ShiftAssignmentGridView.OptionsFilter.AllowFilterEditor = False
        Me.ShiftAssignmentGridView.OptionsFind.AllowFindPanel = False
        Me.ShiftAssignmentGridView.OptionsLayout.Columns.AddNewColumns = False
        Me.ShiftAssignmentGridView.OptionsLayout.Columns.RemoveOldColumns = False
        Me.ShiftAssignmentGridView.OptionsMenu.EnableColumnMenu = False
        Me.ShiftAssignmentGridView.OptionsMenu.EnableFooterMenu = False
        Me.ShiftAssignmentGridView.OptionsMenu.EnableGroupPanelMenu = False
        Me.ShiftAssignmentGridView.OptionsMenu.ShowAddNewSummaryItem = DevExpress.Utils.DefaultBoolean.False
        Me.ShiftAssignmentGridView.OptionsMenu.ShowAutoFilterRowItem = False
        Me.ShiftAssignmentGridView.OptionsMenu.ShowDateTimeGroupIntervalItems = False
        Me.ShiftAssignmentGridView.OptionsMenu.ShowGroupSortSummaryItems = False
        Me.ShiftAssignmentGridView.OptionsMenu.ShowSplitItem = False
        Me.ShiftAssignmentGridView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.ShiftAssignmentGridView.OptionsSelection.UseIndicatorForSelection = False
        Me.ShiftAssignmentGridView.OptionsView.ShowColumnHeaders = False
        Me.ShiftAssignmentGridView.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.ShiftAssignmentGridView.OptionsView.ShowGroupPanel = False
        Me.ShiftAssignmentGridView.OptionsView.ShowIndicator = False
        '
        'ShiftNameBand
        '
        resources.ApplyResources(Me.ShiftNameBand, "ShiftNameBand")
        Me.ShiftNameBand.Columns.Add(Me.IsHistoricRecordColumn)
        Me.ShiftNameBand.Columns.Add(Me.ShiftNameColumn)
        Me.ShiftNameBand.OptionsBand.AllowHotTrack = False
        Me.ShiftNameBand.OptionsBand.AllowMove = False
        Me.ShiftNameBand.OptionsBand.AllowPress = False
        Me.ShiftNameBand.OptionsBand.AllowSize = False
        Me.ShiftNameBand.VisibleIndex = 0
        '
        'IsHistoricRecordColumn
        '
        resources.ApplyResources(Me.IsHistoricRecordColumn, "IsHistoricRecordColumn")
        Me.IsHistoricRecordColumn.FieldName = "IsHistoric"
        Me.IsHistoricRecordColumn.Name = "IsHistoricRecordColumn"
        '
        'ShiftNameColumn
        '
        resources.ApplyResources(Me.ShiftNameColumn, "ShiftNameColumn")
        Me.ShiftNameColumn.FieldName = "ShiftName"
        Me.ShiftNameColumn.Name = "ShiftNameColumn"
        '
        'ShiftAssignmentBand
        '
        Me.ShiftAssignmentBand.AppearanceHeader.Options.UseTextOptions = True
        Me.ShiftAssignmentBand.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.ShiftAssignmentBand, "ShiftAssignmentBand")
        Me.ShiftAssignmentBand.Children.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.ShiftAssignedFromBand, Me.ShiftAssignedToBand})
        Me.ShiftAssignmentBand.OptionsBand.AllowHotTrack = False
        Me.ShiftAssignmentBand.OptionsBand.AllowMove = False
        Me.ShiftAssignmentBand.OptionsBand.AllowPress = False
        Me.ShiftAssignmentBand.OptionsBand.AllowSize = False
        Me.ShiftAssignmentBand.VisibleIndex = 1
        '
        'ShiftAssignedFromBand
        '
        resources.ApplyResources(Me.ShiftAssignedFromBand, "ShiftAssignedFromBand")
        Me.ShiftAssignedFromBand.Columns.Add(Me.AssignedFrom)
        Me.ShiftAssignedFromBand.OptionsBand.AllowHotTrack = False
        Me.ShiftAssignedFromBand.OptionsBand.AllowMove = False
        Me.ShiftAssignedFromBand.OptionsBand.AllowPress = False
        Me.ShiftAssignedFromBand.OptionsBand.AllowSize = False
        Me.ShiftAssignedFromBand.VisibleIndex = 0
        '
        'AssignedFrom
        '
        resources.ApplyResources(Me.AssignedFrom, "AssignedFrom")
        Me.AssignedFrom.FieldName = "AssignedFrom"
        Me.AssignedFrom.Name = "AssignedFrom"
        '
        'ShiftAssignedToBand
        '
        resources.ApplyResources(Me.ShiftAssignedToBand, "ShiftAssignedToBand")
        Me.ShiftAssignedToBand.Columns.Add(Me.AssignedTo)
        Me.ShiftAssignedToBand.OptionsBand.AllowHotTrack = False
        Me.ShiftAssignedToBand.OptionsBand.AllowMove = False
        Me.ShiftAssignedToBand.OptionsBand.AllowPress = False
        Me.ShiftAssignedToBand.OptionsBand.AllowSize = False
        Me.ShiftAssignedToBand.VisibleIndex = 1
        '
        'AssignedTo
        '
        resources.ApplyResources(Me.AssignedTo, "AssignedTo")
        Me.AssignedTo.FieldName = "AssignedTo"
        Me.AssignedTo.Name = "AssignedTo"
        '
        'SlaveConfigShiftPanel
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ShiftAssignmentGrid)
        Me.Controls.Add(Me.ShowHistoricAssigmentsCheckBox)
        Me.Name = "SlaveConfigShiftPanel"
        CType(Me.ShowHistoricAssigmentsCheckBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ShiftAssignmentGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ShiftAssignmentGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ShowHistoricAssigmentsCheckBox As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ShiftAssignmentGrid As DevExpress.XtraGrid.GridControl
    Friend WithEvents ShiftAssignmentGridView As DevExpress.XtraGrid.Views.BandedGrid.BandedGridView
    Friend WithEvents ShiftNameColumn As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents AssignedFrom As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents AssignedTo As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents IsHistoricRecordColumn As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents ShiftNameBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents ShiftAssignmentBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents ShiftAssignedFromBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents ShiftAssignedToBand As DevExpress.XtraGrid.Views.BandedGrid.GridBand
End Class
