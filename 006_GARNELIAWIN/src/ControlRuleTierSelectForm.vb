' Shows a modal picker where the user chooses a slave device, one of its tiers and, in state mode,
' a tier state, and returns the choice as a TierSelectionResult. ShowDialog sets the title, width
' and hint for the chosen mode, fills the slave grid and focuses any preselection. Focusing a
' slave rebuilds the tier grid through ReloadTiers, and focusing a tier rebuilds the state grid
' through ReloadStates. The OK button, or a double-click on a grid cell, checks the focused rows,
' runs the optional validation callback, stores Result and closes. The window position is restored
' on Load and saved on FormClosed.
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports GARNELIA.WIN.DTO

Public Class ControlRuleTierSelectForm

#Region "Nested Classes"
    ''' <summary>
    ''' Row bound to the slave grid. Config keeps the whole SlaveInfo so ReloadTiers can read its
    ''' tiers and btnOk_Click can return it in the result.
    ''' </summary>
    Private Class SlaveRow
        Property Id As Int16
        Property Name As String
        Property MacId As String
        Property Config As SlaveInfo
    End Class

    ''' <summary>
    ''' Row bound to the tier grid. Pos is the fixed tier number 1 to 4, and BlinkEnabled decides
    ''' whether GetStateDataSource offers a Blink state.
    ''' </summary>
    Private Class TierRow
        Property Pos As Int16
        Property Name As String
        Property BlinkEnabled As Boolean
        Property BlinkDescription As String
        Property SolidTierConfig As SlaveStateRef
        Property BlinkTierConfig As SlaveStateRef
    End Class

    ''' <summary>
    ''' Row bound to the state grid, pairing a SlaveTierState with its display text.
    ''' </summary>
    Private Class StateRow
        Property StateId As SlaveTierState
        Property Text As String
    End Class
#End Region

#Region "Constants"
    ''' <summary>
    ''' Full form width with the state panel shown. Tier-only mode subtracts the panel's width, so a
    ''' 300-pixel panel would give 568.
    ''' </summary>
    Private Const DefaultWidth As Integer = 868
#End Region

#Region "Enum & Structures"
    Public Enum DialogModeEnum
        SlaveTier = 0
        SlaveTierState
    End Enum

    Public Enum SlaveFilterEnum
        None = 0
        SlaveControl
    End Enum
#End Region

#Region "Members"
    Private Property DialogMode As DialogModeEnum
    Private Property FilterMode As SlaveFilterEnum
    Private Property CurrentPreselection As TierSelectionResult = Nothing
    ''' <summary>
    ''' Set only by btnOk_Click after every check passes. ShowDialog returns it only when the dialog
    ''' ends with OK.
    ''' </summary>
    Private Property Result As TierSelectionResult = Nothing

    ''' <summary>
    ''' Passed unchanged to the validation callback so the caller can tell which request is being
    ''' validated.
    ''' </summary>
    Private Property CurrentValidationTag As Object
    Private Property CurrentValidationCallback As IValidationForm(Of TierSelectionResult)

#End Region

#Region "Methods"
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Returns Nothing for any close other than OK. The mode and filter must be stored before
    ''' LoadSlaves runs, because LoadSlaves and ReloadTiers read FilterMode.
    ''' </summary>
    Public Overloads Function ShowDialog(mode As DialogModeEnum, filter As SlaveFilterEnum, preselection As TierSelectionResult, validationTag As Object, validationCallback As IValidationForm(Of TierSelectionResult), owner As IWin32Window) As TierSelectionResult
        Me.DialogMode = mode
        Me.FilterMode = filter
        Me.CurrentPreselection = preselection
        Me.CurrentValidationTag = validationTag
        Me.CurrentValidationCallback = validationCallback

        If mode = DialogModeEnum.SlaveTierState Then
            Me.Text = Translate._T("Stufe und Zustand auswählen")
            Me.panState.Visible = True
            Me.Width = DefaultWidth
            Me.lblConfigurationHint.Text = Translate._T("Hinweis: Es werden nur die konfigurierten Stufen und Zustände angezeigt. Die Konfiguration der Stufen und Zustände können Sie im Leitstandmodul vornehmen." & vbCrLf & vbCrLf &
                                            "Der Zählereingang eines %performanceslave% kann nicht als Eingangssignal verwendet werden.")
        Else
            Me.Text = Translate._T("Stufe auswählen")
            Me.panState.Visible = False
            Me.Width = DefaultWidth - Me.panState.Width
            Me.lblConfigurationHint.Text = Translate._T("Hinweis: Es werden nur die konfigurierten Stufen angezeigt. Die Konfiguration der Stufen können Sie im Leitstandmodul vornehmen.")
        End If

        If filter = SlaveFilterEnum.SlaveControl Then
            Me.lblSlaveTitle.Text = Translate._T("1. %slavecontrol% auswählen")
        Else
            Me.lblSlaveTitle.Text = Translate._T("1. %slave% auswählen")
        End If

        ' The slave grid must be filled before SelectItem, which casts its DataSource. The tier
        ' and state grids are filled later through the focus-changed handlers.
        Me.LoadSlaves()
        Me.SelectItem(preselection)

        If MyBase.ShowDialog(owner) <> DialogResult.OK Then
            Return Nothing
        Else
            Return Me.Result
        End If
    End Function

    ''' <summary>
    ''' Works in order: focus the slave, then the tier by Pos, then the state by StateId. Focusing
    ''' the slave rebuilds the tier list, so the tier is matched against that slave's tiers, and the
    ''' states are matched against the rebuilt tier's states. A value with no match leaves the
    ''' current focus as it is.
    ''' </summary>
    Private Sub SelectItem(selection As TierSelectionResult)
        If selection Is Nothing Then
            Exit Sub
        End If

        Dim list = CType(Me.grdSlave.DataSource, List(Of SlaveRow))
        ' Slave Ids must be unique, because SingleOrDefault throws if two rows share an Id.
        Dim row = list.Where(Function(qItem) qItem.Id = selection.SlaveId).SingleOrDefault
        If row IsNot Nothing Then
            ' GetRowHandle turns the data-source index into the view's row handle, which can
            ' differ when the grid is sorted.
            Dim rowHandle As Int32 = Me.viewSlave.GetRowHandle(list.IndexOf(row))
            Me.viewSlave.FocusedRowHandle = rowHandle
        End If

        Dim tierList = CType(Me.grdTier.DataSource, List(Of TierRow))
        If tierList Is Nothing Then
            Exit Sub
        End If
        Dim tierItem = tierList.Where(Function(qItem) qItem.Pos = selection.Pos).SingleOrDefault
        If tierItem IsNot Nothing Then
            Dim tierRowHandle As Int32 = Me.viewTier.GetRowHandle(tierList.IndexOf(tierItem))
            Me.viewTier.FocusedRowHandle = tierRowHandle
        End If

        Dim stateList = CType(Me.grdState.DataSource, List(Of StateRow))
        Dim stateItem = stateList.Where(Function(qItem) qItem.StateId = selection.State).SingleOrDefault
        If stateItem IsNot Nothing Then
            Dim stateRowHandle As Int32 = Me.viewState.GetRowHandle(stateList.IndexOf(stateItem))
            Me.viewState.FocusedRowHandle = stateRowHandle
        End If
    End Sub

    ''' <summary>
    ''' The filter picks which device type the service returns. Rows are sorted by name before they
    ''' are bound.
    ''' </summary>
    Private Sub LoadSlaves()
        Dim qry As List(Of SlaveRow)

        Dim qSlaves As DeviceTypeFilter = DeviceTypeFilter.Slave
        If Me.FilterMode = SlaveFilterEnum.SlaveControl Then
            qSlaves = DeviceTypeFilter.WinControl
        End If

        Dim info = MainModule.gService.GetAllSlavesConfig(qSlaves)
        qry = (From qItem In info
               Order By qItem.Name
               Select New SlaveRow() With {
                   .Id = qItem.Id,
                   .MacId = qItem.MacId,
                   .Name = qItem.Name,
                   .Config = qItem}).ToList

        Me.grdSlave.DataSource = qry
    End Sub

    ''' <summary>
    ''' Hit-tests the mouse position, so only a double-click on a row cell confirms the dialog. A
    ''' click on a header or empty space does nothing. PerformClick runs the same checks as the OK
    ''' button.
    ''' </summary>
    Private Sub viewSlave_DoubleClick(sender As System.Object, e As EventArgs) Handles viewSlave.DoubleClick
        Dim grid As DevExpress.XtraGrid.GridControl = CType(sender, GridView).GridControl
        Dim pt As Point = grid.PointToClient(Control.MousePosition)

        Dim info As GridHitInfo = viewSlave.CalcHitInfo(pt)
        If info.InRowCell Then
            Me.btnOk.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Same hit-test as the slave grid: a double-click on a state cell confirms through the OK
    ''' button.
    ''' </summary>
    Private Sub viewState_DoubleClick(sender As System.Object, e As EventArgs) Handles viewState.DoubleClick
        Dim grid As DevExpress.XtraGrid.GridControl = CType(sender, GridView).GridControl
        Dim pt As Point = grid.PointToClient(Control.MousePosition)

        Dim info As GridHitInfo = Me.viewState.CalcHitInfo(pt)
        If info.InRowCell Then
            Me.btnOk.PerformClick()
        End If
    End Sub

    Private Sub viewTier_DoubleClick(sender As System.Object, e As EventArgs) Handles viewTier.DoubleClick
        Dim grid As DevExpress.XtraGrid.GridControl = CType(sender, GridView).GridControl
        Dim pt As Point = grid.PointToClient(Control.MousePosition)

        Dim info As GridHitInfo = Me.viewTier.CalcHitInfo(pt)
        If info.InRowCell Then
            Me.btnOk.PerformClick()
        End If
    End Sub

    Private Sub viewSlave_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles viewSlave.FocusedRowChanged
        Me.ReloadTiers()
    End Sub

    ''' <summary>
    ''' The tier filter depends on the mode. In control mode a tier is listed when its Tier info
    ''' exists and IsControl is set. Otherwise it is listed when its solid state exists and its
    ''' colour is not Counter. Pos stays the real tier number even when tiers are skipped, so tiers
    ''' 1 and 3 give rows with Pos 1 and 3.
    ''' </summary>
    Private Sub ReloadTiers()
        Dim qry As New List(Of TierRow)
        ' Captured before the data source is replaced so the same index can be refocused. For
        ' example, with index 2 focused and a new slave that has two tiers, 2 <= 1 is false and
        ' the focus is left to the grid.
        Dim oldFocusedIndex As Int32 = Me.viewTier.GetFocusedDataSourceRowIndex
        Dim slaveItem = CType(Me.viewSlave.GetFocusedRow, SlaveRow)

        If slaveItem Is Nothing Then
            Exit Sub
        End If

        Dim config = slaveItem.Config
        If Me.FilterMode = SlaveFilterEnum.SlaveControl Then
            ' GetTierRow reads the solid state's Name, so a control tier must have its TierNSolid
            ' set.
            If config.Tier1 IsNot Nothing AndAlso config.Tier1.IsControl Then qry.Add(Me.GetTierRow(1, config.Tier1Solid, config.Tier1Blink))
            If config.Tier2 IsNot Nothing AndAlso config.Tier2.IsControl Then qry.Add(Me.GetTierRow(2, config.Tier2Solid, config.Tier2Blink))
            If config.Tier3 IsNot Nothing AndAlso config.Tier3.IsControl Then qry.Add(Me.GetTierRow(3, config.Tier3Solid, config.Tier3Blink))
            If config.Tier4 IsNot Nothing AndAlso config.Tier4.IsControl Then qry.Add(Me.GetTierRow(4, config.Tier4Solid, config.Tier4Blink))
        Else
            If config.Tier1Solid IsNot Nothing AndAlso config.Tier1Solid.Color <> SpecialColors.Counter Then
                qry.Add(Me.GetTierRow(1, config.Tier1Solid, config.Tier1Blink))
            End If
            If config.Tier2Solid IsNot Nothing AndAlso config.Tier2Solid.Color <> SpecialColors.Counter Then
                qry.Add(Me.GetTierRow(2, config.Tier2Solid, config.Tier2Blink))
            End If
            If config.Tier3Solid IsNot Nothing AndAlso config.Tier3Solid.Color <> SpecialColors.Counter Then
                qry.Add(Me.GetTierRow(3, config.Tier3Solid, config.Tier3Blink))
            End If
            If config.Tier4Solid IsNot Nothing AndAlso config.Tier4Solid.Color <> SpecialColors.Counter Then
                qry.Add(Me.GetTierRow(4, config.Tier4Solid, config.Tier4Blink))
            End If
        End If

        Me.grdTier.DataSource = qry

        If oldFocusedIndex <= qry.Count - 1 Then
            Me.viewTier.FocusedRowHandle = Me.viewTier.GetRowHandle(oldFocusedIndex)
        End If

        ' Called directly because keeping the same index may not raise the tier grid's
        ' FocusedRowChanged, yet the states must match the new tier's blink support.
        Me.ReloadStates()
    End Sub

    ''' <summary>
    ''' solidTierInfo must not be Nothing. When there is no blink state, the description is "-" and
    ''' BlinkEnabled is False, which removes Blink from the state list.
    ''' </summary>
    Private Function GetTierRow(pos As Int32, solidTierInfo As SlaveStateRef, blinkTierInfo As SlaveStateRef) As TierRow
        Dim row = New TierRow()
        row.Pos = CType(pos, Int16)
        row.Name = Translate.TranslateString(solidTierInfo.Name)
        If blinkTierInfo IsNot Nothing Then
            row.BlinkEnabled = True
            row.BlinkDescription = Translate.TranslateString(blinkTierInfo.Name)
        Else
            row.BlinkEnabled = False
            row.BlinkDescription = "-"
        End If
        row.SolidTierConfig = solidTierInfo
        row.BlinkTierConfig = blinkTierInfo
        Return row
    End Function

    Private Sub viewTier_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles viewTier.FocusedRowChanged
        Me.ReloadStates()
    End Sub

    ''' <summary>
    ''' Keeps the focus by StateId rather than by index, because the list length changes with blink
    ''' support. Off is at index 2 when Blink is present and at index 1 when it is not.
    ''' </summary>
    Private Sub ReloadStates()
        Dim oldFocusedRow = CType(Me.viewState.GetFocusedRow, StateRow)
        Dim dataSource = Me.GetStateDataSource()
        Me.grdState.DataSource = dataSource

        If oldFocusedRow Is Nothing Then
            Exit Sub
        End If

        Dim newFocusedRow = dataSource.Where(Function(qItem) qItem.StateId = oldFocusedRow.StateId).SingleOrDefault
        If newFocusedRow IsNot Nothing Then
            Me.viewState.FocusedRowHandle = Me.viewState.GetRowHandle(dataSource.IndexOf(newFocusedRow))
        End If
    End Sub

    ''' <summary>
    ''' Builds the states in the order On, Blink (only if the tier supports blinking), Off, No24V.
    ''' The Off and No24V texts come from the client settings. The list is empty when no tier is
    ''' focused.
    ''' </summary>
    Private Function GetStateDataSource() As List(Of StateRow)
        Dim list = New List(Of StateRow)
        Dim cfg = MainModule.gService.GetClientSetting(True)
        Dim focusedTier As TierRow = CType(Me.viewTier.GetFocusedRow, TierRow)

        If focusedTier Is Nothing Then
            Return list
        End If

        list.Add(New StateRow() With {.StateId = SlaveTierState.On, .Text = Translate._T("An")})
        If focusedTier.BlinkEnabled Then
            list.Add(New StateRow() With {.StateId = SlaveTierState.Blink, .Text = Translate._T("Blinken")})
        End If
        list.Add(New StateRow() With {.StateId = SlaveTierState.Off, .Text = cfg.SlaveStateOffText})
        list.Add(New StateRow() With {.StateId = SlaveTierState.No24V, .Text = cfg.SlaveStateConnectionErrorText})

        Return list
    End Function

    ''' <summary>
    ''' Checks the slave first, then the tier, then the state, and the state only in state mode.
    ''' Each failure shows a message and leaves the dialog open.
    ''' </summary>
    Private Sub btnOk_Click(sender As System.Object, e As EventArgs) Handles btnOk.Click
        Dim slaveItem = CType(Me.viewSlave.GetFocusedRow, SlaveRow)
        Dim tierItem = CType(Me.viewTier.GetFocusedRow, TierRow)
        Dim stateItem = CType(Me.viewState.GetFocusedRow, StateRow)

        Dim newResult = New TierSelectionResult

        If slaveItem Is Nothing Then
            GlobalFunctions.MsgBox(Translate._T("Bitte wählen Sie einen %slave% aus."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
            Exit Sub
        End If

        If tierItem Is Nothing Then
            GlobalFunctions.MsgBox(Translate._T("Bitte wählen Sie eine Stufe aus."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
            Exit Sub
        End If

        If Me.DialogMode = DialogModeEnum.SlaveTierState Then
            If stateItem Is Nothing Then
                GlobalFunctions.MsgBox(Translate._T("Bitte wählen Sie einen Zustand aus."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
                Exit Sub
            End If
        End If

        newResult.SlaveId = slaveItem.Config.Id
        newResult.SlaveInfo = slaveItem.Config
        newResult.Pos = tierItem.Pos
        ' In tier-only mode no state is picked, so State stays No24V.
        newResult.State = SlaveTierState.No24V
        If Me.DialogMode = DialogModeEnum.SlaveTierState Then
            newResult.State = stateItem.StateId
        End If

        ' The callback can block closing by returning False, or by throwing UserMessageException,
        ' whose message is shown. Any other exception propagates to the caller.
        If Me.CurrentValidationCallback IsNot Nothing Then
            Try
                If Not Me.CurrentValidationCallback.ValidateResult(Me, CurrentValidationTag, newResult) Then
                    Exit Sub
                End If
            Catch ex As UserMessageException
                GlobalFunctions.MsgBox(ex.Message, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
                Exit Sub
            End Try
        End If


        ' Result is stored before DialogResult is set, so ShowDialog can return it once the modal
        ' loop ends.
        Me.Result = newResult
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the window position on close. The catch rethrows, so any error propagates unchanged.
    ''' </summary>
    Private Sub ControlRuleTierSelectForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            Configuration.SaveWindowPos(Me)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Restores the saved window position before the form is first shown.
    ''' </summary>
    Private Sub ControlRuleTierSelectForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Configuration.LoadWindowPos(Me)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

End Class
