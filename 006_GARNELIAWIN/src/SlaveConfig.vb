' Designer-generated half of a partial user control. It declares the child controls and a
' component container, and releases that container when the control is disposed. It also holds
' private state fields and declares an event that listeners can subscribe to.
Imports DevExpress.XtraEditors
Imports Evtera.Garnelia.Data
Imports Evtera.Garnelia.Helper
Imports Evtera.Garnelia.Resources
Imports GARNELIA.WIN.Controls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SlaveConfig
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally ensures the base control is disposed even if disposing the component
        ' container throws.
        Try
            ' The container is released only on an explicit Dispose call, not when disposing is
            ' False during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets code in this class attach handlers to these controls through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents cboSlavesConnectionErrorProductive As ComboBox
    Friend WithEvents cboSlavesOffStateProductive As ComboBox
    Friend WithEvents lblProductive As Label
    Friend WithEvents cboStateProductive1 As ComboBox
    Friend WithEvents cboStateProductive2 As ComboBox
    Friend WithEvents cboStateProductive3 As ComboBox
    Friend WithEvents cboStateProductive4 As ComboBox
    Friend WithEvents chkShowProductive As CheckBox
    Friend WithEvents cboDisplaySize As ComboBox
    Friend WithEvents lblDisplaySize As Label
    Friend WithEvents tabShiftAssignment As TabPage
    Friend WithEvents EditShiftAssignmentButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SlaveConfigShiftPanelControl As SlaveConfigShiftPanel

    ''' <summary>
    ''' Until assigned, the string and list fields are Nothing and the numeric and enum fields are
    ''' zero.
    ''' </summary>
    Private mMacId As String
    Private mMasterId As Integer
    Private mFirmwareRevision As UShort
    Private mDeviceType As DeviceTypeEnum
    Private mOriginalCounterTier As Integer
    Private mStateComboBoxEntries As List(Of StateComboEntry)

    ''' <summary>
    ''' A RaiseEvent on this event does nothing when no handler is attached.
    ''' </summary>
    Public Event ShowProductiveChanged As ShowProductiveChangedEventHandler

End Class
