' Lets the user edit which shifts are assigned to a slave, and defines the small item types that
' the slave configuration's combo boxes list. The click handler loads every shift with its
' assignment flag, shows an edit dialog, saves the change as a server task, and then reloads the
' shift assignment view. Each combo entry type overrides ToString to return its Name, so controls
' that render items through ToString show that text.
Option Explicit On
Option Strict On
Imports System.Linq
Imports GARNELIA.Connector.Client
Imports GARNELIA.WIN.GlobalFunctions
Imports GARNELIA.WIN.Client.Task
Imports GARNELIA.WIN.Task
Imports DevExpress.XtraEditors.Controls

Partial Public Class SlaveConfig
    Inherits UserControl

    Private Sub EditShiftAssignmentButton_Click(sender As Object, e As EventArgs) Handles EditShiftAssignmentButton.Click

        ' Each returned item pairs a shift with a flag for whether it is assigned to this slave,
        ' so both the available list and the preselected list are built from this one call.
        Dim allShiftInfo = gService.GetSlaveShiftAssignmentInfo(SlaveId)

        Dim option1 As New EditShiftAssignmentsForm.EditShiftAssignmentOptions()

        option1.AvailableShifts = allShiftInfo.Select(Function(x) x.ShiftInfo).ToList()
        option1.SelectedShifts = allShiftInfo.Where(Function(x) x.IsAssignedToSlave).Select(Function(s) s.ShiftInfo).ToList()


        Dim form = New EditShiftAssignmentsForm
        Dim result = form.ShowDialog(option1, Me)

        If result.Success Then
            Try
                Dim param = New DTO.SaveSlaveShiftAssignmentsOptions()

                ' The list handed to the dialog before it opened is sent as the current
                ' assignments, and the dialog's result is sent as the new assignments.
                param.CurrentAssignedShiftIds = option1.SelectedShifts.Select(Function(x) x.ShiftId).ToList()
                param.NewAssignedShiftIds = result.SelectedShifts.Select(Function(x) x.ShiftId).ToList()
                param.SlaveId = SlaveId
                param.ValidateOnly = False

                'only call the service if there are any shift assignments
                If param.CurrentAssignedShiftIds.Any() OrElse param.NewAssignedShiftIds.Any() Then
                    ' Begin starts a server task and returns its Id. The wait dialog tracks that
                    ' Id, and End is then called with the same Id, so these three calls must stay
                    ' in this order.
                    Dim taskInfo = gService.SaveSlaveShiftAssignmentsBegin(param)
                    TaskProgressMonitor.WaitDialog(Translate._T("Schichtzuordnungen werden gespeichert"), False, taskInfo.Id, TaskWaitFormStyle.GetMarqueeStyle, False, Me.Parent)
                    gService.SaveSlaveShiftAssignmentsEnd(taskInfo.Id)
                End If
            Catch ex As OrderTemplateOverlapException
                GlobalFunctions.MsgBox(Translate._T("Die Änderung der Schichtzuordnung führt zu einer Überlappung von Serienaufträgen." & vbNewLine &
                                                    "Überprüfen Sie die Zuordnungen und wiederholen Sie den Vorgang."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Error, ParentForm)
                ' Returning here skips the reload below, so the view keeps showing the data it had
                ' before the attempted save.
                Return
            End Try

            ' This reload also runs when both lists were empty and no service call was made.
            SetSlaveShiftAssignmentDataSource(SlaveId)
        End If
    End Sub

#Region " class StateComboEntry "

    ''' <summary>
    ''' Combo item for a slave state. Clone uses MemberwiseClone, which on a structure returns a
    ''' boxed copy of all five property values.
    ''' </summary>
    Private Structure StateComboEntry
        Implements ICloneable

        Public Property Id As Short
        Public Property Name As String
        Public Property DefColor As String
        Public Property DefProductive As String
        Public Property InternalState As Integer

        Public Overrides Function ToString() As String
            Return Me.Name
        End Function

        Public Function Clone() As Object Implements ICloneable.Clone
            Return Me.MemberwiseClone
        End Function
    End Structure


#End Region

#Region " class ColorComboEntry "

    ''' <summary>
    ''' Combo item pairing a colour value with its display name.
    ''' </summary>
    Private Structure ColorComboEntry

        Public Property RGB As String
        Public Property Name As String

        Public Overrides Function ToString() As String
            Return Me.Name
        End Function
    End Structure

#End Region

#Region " class DisplaySizeComboEntry "

    Private Enum DisplaySize
        Small
        Standard
        Big
    End Enum

    ''' <summary>
    ''' The three shared instances are built once for the class with translated labels, and Value
    ''' maps each one back to the DisplaySize enum.
    ''' </summary>
    Private Class DisplaySizeComboEntry

        Public Shared Property Small As DisplaySizeComboEntry =
                New DisplaySizeComboEntry(Translate._T("Klein"), DisplaySize.Small)

        Public Shared Property Standard As DisplaySizeComboEntry =
                New DisplaySizeComboEntry(Translate._T("Normal"), DisplaySize.Standard)

        Public Shared Property Big As DisplaySizeComboEntry =
                New DisplaySizeComboEntry(Translate._T("Groß"), DisplaySize.Big)

        Public Property Name As String
        Public Property Value As DisplaySize

        Public Sub New(name As String, value As DisplaySize)
            Me.Name = name
            Me.Value = value
        End Sub

        Public Overrides Function ToString() As String
            Return Me.Name
        End Function
    End Class

#End Region

    ''' <summary>
    ''' Unlike the other entries, this structure is Public, and its Id is a String rather than a
    ''' number.
    ''' </summary>
    Public Structure ProductiveComboEntry
        Public Property Id As String
        Public Property Name As String

        Public Overrides Function ToString() As String
            Return Me.Name
        End Function
    End Structure

#Region "Delegates"

    ''' <summary>
    ''' Takes the slave configuration's width and height as its two arguments.
    ''' </summary>
    Public Delegate Sub ShowProductiveChangedEventHandler(nSlaveConfigWidth As Integer, nSlaveConfigHeight As Integer)

#End Region

End Class
