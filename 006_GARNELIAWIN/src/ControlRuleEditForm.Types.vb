' Holds the row types, enums and duplicate checks for the control rule editor form.
' ValidateResult, the IValidationForm callback, receives a ValidationTag that names the grid a
' pick belongs to and whether a row is being added or edited. It then compares the
' TierSelectionResult with the rows bound to the input signal grid or the output tier grid, and
' rejects duplicates with a UserMessageException. SetDialogState keeps the edit and delete buttons
' of both grids in step with their focused rows.
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports WIN.Types
Imports GARNELIA.WIN.RuleProviders
Imports GARNELIA.WIN.AppController

Partial Public Class ControlRuleEditForm
    Inherits System.Windows.Forms.Form
    Implements IValidationForm(Of TierSelectionResult)

#Region "Private Classes"
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Class ValidationTag
        ''' <summary>
        ''' Decides which grid ValidateResult searches for duplicates.
        ''' </summary>
        Public Property Source As ValidationSource
        ''' <summary>
        ''' True when adding a row; False means an edit of the focused row, whose own values are
        ''' then accepted again.
        ''' </summary>
        Public Property CreateNew As Boolean

        Public Sub New(sourceKind As ValidationSource, isCreateNew As Boolean)
            Source = sourceKind
            CreateNew = isCreateNew
        End Sub
    End Class
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Class InputSignalRow
        Public Property SlaveName As String
        Public Property TierNumber As String
        Public Property StateName As String
        ''' <summary>
        ''' SlaveId, TierPos and StateId together form the key that ValidateResult compares for
        ''' input signals; the string properties are not compared there.
        ''' </summary>
        Public Property SlaveId As Short
        Public Property TierPos As Short
        Public Property StateId As SlaveTierState
        Public Property EvalState As DTO.ControlRuleEvalState
    End Class
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Class RuleTypeRow
        Public Property Description As String
        Public Property OperatorType As RuleOperatorTypeEnum
        Public Property OperatorString As String
    End Class
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Class ControlSwitchTierRow
        Public Property SlaveName As String
        Public Property TierNumber As String
        ''' <summary>
        ''' SlaveId and TierPos form the output tier key, and no state is part of it, so each slave
        ''' tier can be listed once no matter its state.
        ''' </summary>
        Public Property SlaveId As Short
        Public Property TierPos As Short
        Public Property SwitchTier As DTO.ControlRuleSwitchTier
    End Class
    '------------------------------------------------------------------------------------------------------------------------------------------------------
#End Region

#Region "Private Functions"
    ''' <summary>
    ''' Returns True when the pick may be used and throws UserMessageException on a duplicate, so a
    ''' caller sees a rejection as an exception, not as False.
    ''' </summary>
    Public Function ValidateResult(sender As Object, tag As Object, result As TierSelectionResult) As Boolean Implements IValidationForm(Of TierSelectionResult).ValidateResult
        ' The tag must be a ValidationTag; any other object fails this cast.
        Dim sourceTag As ValidationTag = CType(tag, ValidationTag)

        If sourceTag.Source = ValidationSource.SwitchTier Then
            Dim controlSwitchTierRows As List(Of ControlSwitchTierRow) = CType(p5GrdSlaveControlTiers.DataSource, List(Of ControlSwitchTierRow))

            ' In case of edit make sure the user doesn't reselect the same slave tier
            If Not sourceTag.CreateNew = True Then
                Dim currentRow As ControlSwitchTierRow = CType(p5ViewSlaveControlTiers.GetFocusedRow(), ControlSwitchTierRow)
                If currentRow.SlaveId = result.SlaveId And currentRow.TierPos = result.Pos Then
                    ' In case of edit the row does not have to be validated
                    Return True
                End If
            End If

            ' The list still contains the focused row, so during an edit, choosing the slave and
            ' tier of a different existing row fails here.
            If (From controlSwitchTier In controlSwitchTierRows Where controlSwitchTier.SlaveId = result.SlaveId And controlSwitchTier.TierPos = result.Pos).Count > 0 Then
                Throw New UserMessageException(Translate._T("Diese Stufe ist bereits als Ausgangssignal ausgewählt."))
            End If
            Return True

        ElseIf sourceTag.Source = ValidationSource.SolidExpression Or sourceTag.Source = ValidationSource.BlinkExpression Then
            Dim inputSignalRows As List(Of InputSignalRow) = CType(p3GrdInputSignals.DataSource, List(Of InputSignalRow))
            ' In case of edit make sure the user doesn't reselect the same input signal
            If Not sourceTag.CreateNew = True Then
                Dim currentRow As InputSignalRow = CType(p3ViewInputSignals.GetFocusedRow(), InputSignalRow)
                If currentRow.SlaveId = result.SlaveId And currentRow.TierPos = result.Pos And currentRow.StateId = result.State Then
                    ' In case of edit the row does not have to be validated
                    Return True
                End If
            End If

            ' State is part of the key: slave 3, tier 2 in one state and slave 3, tier 2 in
            ' another state count as different signals, and both pass.
            If (From inputSignal In inputSignalRows Where inputSignal.SlaveId = result.SlaveId And inputSignal.TierPos = result.Pos And inputSignal.StateId = result.State).Count > 0 Then
                Throw New UserMessageException(Translate._T("Dieser Zustand ist bereits als Eingangssignal ausgewählt."))
            End If
            Return True
        End If

        ' Reached only for a Source value outside the three handled above.
        Throw New ArgumentException()
    End Function

    ''' <summary>
    ''' Each grid's edit and delete buttons are enabled only while that grid has a focused row, so
    ''' neither button is offered when there is no row to act on.
    ''' </summary>
    Private Sub SetDialogState()
        If Me.p3ViewInputSignals.GetFocusedRow() Is Nothing Then
            Me.p3BtnEditSlave.Enabled = False
            Me.p3BtnDeleteSlave.Enabled = False
        Else
            Me.p3BtnEditSlave.Enabled = True
            Me.p3BtnDeleteSlave.Enabled = True
        End If

        If Me.p5ViewSlaveControlTiers.GetFocusedRow() Is Nothing Then
            Me.p5BtnEditSlave.Enabled = False
            Me.p5BtnDeleteSlave.Enabled = False
        Else
            Me.p5BtnEditSlave.Enabled = True
            Me.p5BtnDeleteSlave.Enabled = True
        End If
    End Sub
#End Region

#Region "Private Enumerations"
    Private Enum DialogModeEnum
        NewRule
        NewWizard
        EditRule
    End Enum

    Private Enum PageEnum
        Page1Intro
        Page2Operator
        Page3Input
        Page4RuleCode
        Page5SlaveControlTiers
        Page6Properties
        Page7Result
    End Enum

    ''' <summary>
    ''' Carried in ValidationTag.Source to route ValidateResult to the matching grid.
    ''' </summary>
    Private Enum ValidationSource
        SwitchTier
        SolidExpression
        BlinkExpression
    End Enum

    Private Enum ExpressionEditModeEnum
        Solid
        Blink
    End Enum
#End Region

End Class
