' Provides a dialog that looks up one order by ID, order reference or description and starts it
' through gService. The three radio buttons choose the search field. GetOrderQueryField and the
' label helpers read them in the same order, with ID as the fallback. cmdOK_Click checks the
' input, resolves exactly one order and starts it, offering to stop a running order first. The
' started ID is kept in mStartedOrderId, and ShowDialog hands it back to the caller only when the
' dialog ends with OK. The chosen search field is saved to the user INI after a successful start
' and read back by the constructor.
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.Exceptions

Namespace Modules.OrderManagement
Partial Public Class QuickStartOrderForm
    ''' <summary>
    ''' Values are stored as integers in the user INI, so changing these numbers would change which
    ''' field a saved setting selects.
    ''' </summary>
    Private Enum OrderQueryFieldEnum
        Number = 1
        Reference = 2
        Description = 3
    End Enum


    ''' <summary>
    ''' Set only after StartOrder succeeds. ShowDialog passes it out only on OK, so a cancelled
    ''' dialog never exposes it.
    ''' </summary>
    Private mStartedOrderId As Integer


    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        TranslateControls()

        ' Reference is the default when nothing is stored. Any stored value other than 1 or 3, for
        ' example 7, also falls through to the Reference button.
        Dim queryField = CType(INI.GetValue(Configuration.UserConfigPath, Translate._C("Orders"), Translate._C("QuickStartQueryField"), OrderQueryFieldEnum.Reference), OrderQueryFieldEnum)
        If queryField = OrderQueryFieldEnum.Number Then
            optSearchByNumber.Checked = True
        ElseIf queryField = OrderQueryFieldEnum.Description Then
            optSearchByDesc.Checked = True
        Else
            optSearchByReference.Checked = True
        End If
        ' Called directly so the labels match the selected field even when setting Checked raises
        ' no CheckedChanged, for example when the button was already checked.
        QueryFieldChanged()
    End Sub

    Private Sub TranslateControls()
        Translate.TranslateProperty(Me.Text)
        Translate.TranslateProperty(CType(Me.lblStep1, Label).Text)
        Translate.TranslateProperty(CType(Me.lblStep2, Label).Text)
        Translate.TranslateProperty(CType(Me.lblInputType, Label).Text)
        Translate.TranslateProperty(Me.optSearchByNumber.Text)
        Translate.TranslateProperty(Me.optSearchByReference.Text)
        Translate.TranslateProperty(Me.optSearchByDesc.Text)
        Translate.TranslateProperty(Me.panCancel.TextBottom)
        Translate.TranslateProperty(Me.panCancel.Text)
        Translate.TranslateProperty(Me.panOK.Text)
        Translate.TranslateProperty(Me.panOK.TextBottom)
    End Sub

    ''' <summary>
    ''' Returns True and writes startedOrderId only when the form closes with DialogResult.OK. On
    ''' any other result the caller's variable is left as it was.
    ''' </summary>
    Public Overloads Function ShowDialog(ByRef startedOrderId As Integer, owner As System.Windows.Forms.IWin32Window) As Boolean
        If MyBase.ShowDialog(owner) = DialogResult.OK Then
            startedOrderId = mStartedOrderId
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Saves the window position on close, paired with LoadWindowPos in the Load handler.
    ''' </summary>
    Private Sub frmSettings_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            Configuration.SaveWindowPos(Me)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Focuses the input as soon as the form appears, so keyboard or scanner input can start
    ''' without a click.
    ''' </summary>
    Private Sub frmQuickStartOrder_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        txtNumber.Focus()
    End Sub

    ''' <summary>
    ''' Selecting all text on focus lets the next typed or scanned value replace the previous one
    ''' after each refocus in cmdOK_Click.
    ''' </summary>
    Private Sub txtNumber_GotFocus(sender As Object, e As EventArgs) Handles txtNumber.GotFocus
        Me.txtNumber.SelectAll()
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Dim queryField As String = txtNumber.Text
        ' Only an exactly empty string stops here. Text made of spaces goes on to the search.
        If queryField = "" Then
            MsgBox(GetOrderQueryFieldEmptyMessage(), MsgBoxStyle.Exclamation, gsAppTitle)
            txtNumber.Focus()
            Exit Sub
        End If

        Dim order As OrderProperties
        Select Case GetOrderQueryField()
            Case OrderQueryFieldEnum.Number
                ' Val reads only the leading numeric part, so "12abc" searches for 12 and "abc"
                ' for 0. A value beyond the Integer range cannot match any ID and is reported
                ' as not found.
                Dim number As Double = Val(queryField)
                If number > Integer.MaxValue OrElse number < Integer.MinValue Then
                    order = Nothing
                Else
                    order = gService.GetOrderByNumber(CInt(number))
                End If
                ' Covers both a number outside the Integer range and an ID that gService does not
                ' find.
                If order Is Nothing Then
                    MsgBox(Translate._T("Es wurde kein Auftrag mit der ID '%1' gefunden!", queryField), MsgBoxStyle.Exclamation, gsAppTitle)
                    txtNumber.Focus()
                    Exit Sub
                End If
            Case OrderQueryFieldEnum.Reference
                Dim orderList = gService.GetOrdersByReference(queryField)
                ' A reference must match exactly one order. Zero or several matches show a message
                ' and keep the dialog open for another entry.
                If orderList.Count = 0 Then
                    MsgBox(Translate._T("Es wurde kein Auftrag mit der Auftrags-Nr. '%1' gefunden!", queryField), MsgBoxStyle.Exclamation, gsAppTitle)
                    txtNumber.Focus()
                    Exit Sub
                ElseIf orderList.Count > 1 Then
                    MsgBox(Translate._T("Es wurden mehrere Aufträge mit der Auftrags-Nr. '%1' gefunden!" + vbNewLine +
                                        "Ein Auftrag Schnellstart ist nur möglich, wenn die Auftrags-Nr. eindeutig ist.", queryField), MsgBoxStyle.Exclamation, gsAppTitle)
                    txtNumber.Focus()
                    Exit Sub
                Else
                    order = orderList.Item(0)
                End If
            Case OrderQueryFieldEnum.Description
                Dim orderList = gService.GetOrdersByDescription(queryField)
                ' Applies the same exactly-one rule to descriptions.
                If orderList.Count = 0 Then
                    MsgBox(Translate._T("Es wurde kein Auftrag mit der Bezeichnung '%1' gefunden!", queryField), MsgBoxStyle.Exclamation, gsAppTitle)
                    txtNumber.Focus()
                    Exit Sub
                ElseIf orderList.Count > 1 Then
                    MsgBox(Translate._T("Es wurden mehrere Aufträge mit der Bezeichnung '%1' gefunden!" + vbNewLine +
                                        "Ein Auftrag Schnellstart ist nur möglich, wenn die Bezeichnung eindeutig ist.", queryField), MsgBoxStyle.Exclamation, gsAppTitle)
                    txtNumber.Focus()
                    Exit Sub
                Else
                    order = orderList.Item(0)
                End If
            Case Else
                Throw New ArgumentException
        End Select

        ' Reaching this point means order holds exactly one resolved order.
        Try
            gService.StartOrder(order.Id.Value)
        Catch ex As SlaveWorkingException
            If MsgBox(ex.Message + vbNewLine + vbNewLine + Translate._T("Möchten Sie den laufenden Auftrag beenden und diesen Auftrag starten?"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, gsAppTitle) = MsgBoxResult.No Then
                txtNumber.Focus()
                Exit Sub
            End If
            gService.StopOrder(ex.OrderId)
            ' On the retry only UserMessageException is caught and shown. Any other exception from
            ' StopOrder or the second StartOrder leaves this handler.
            Try
                gService.StartOrder(order.Id.Value)
            Catch ex2 As UserMessageException
                MsgBox(ex2.Message, MsgBoxStyle.Exclamation, gsAppTitle)
                txtNumber.Focus()
                Exit Sub
            End Try
        Catch ex As UserMessageException
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, gsAppTitle)
            txtNumber.Focus()
            Exit Sub
        End Try

        ' The ID is stored before DialogResult is set, so ShowDialog can read it once the modal
        ' loop ends.
        mStartedOrderId = order.Id.Value
        MsgBox(Translate._T("Der Auftrag wurde erfolgreich gestartet."), MsgBoxStyle.Information, gsAppTitle)
        ' Remembers the search field only after a successful start, so the next dialog opens with
        ' the field that last worked.
        INI.SetValue(Configuration.UserConfigPath, Translate._C("Orders"), Translate._C("QuickStartQueryField"), CInt(GetOrderQueryField()))
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' ID is the fallback when neither of the other two buttons is checked. The helper functions
    ''' below test the buttons in the same order, so the field, label and message always agree.
    ''' </summary>
    Private Function GetOrderQueryField() As OrderQueryFieldEnum
        If optSearchByReference.Checked Then
            Return OrderQueryFieldEnum.Reference
        ElseIf optSearchByDesc.Checked Then
            Return OrderQueryFieldEnum.Description
        Else
            Return OrderQueryFieldEnum.Number
        End If
    End Function

    Private Function GetOrderQueryFieldTitle() As String
        If optSearchByReference.Checked Then
            Return Translate._T("Auftrags-Nr.")
        ElseIf optSearchByDesc.Checked Then
            Return Translate._T("Bezeichnung")
        Else
            Return Translate._T("ID")
        End If
    End Function


    Private Function GetOrderQueryFieldEmptyMessage() As String
        If optSearchByReference.Checked Then
            Return Translate._T("Bitte geben Sie die Auftrags-Nr. ein!")
        ElseIf optSearchByDesc.Checked Then
            Return Translate._T("Bitte geben Sie die Bezeichnung ein!")
        Else
            Return Translate._T("Bitte geben Sie die ID ein!")
        End If
    End Function

    Private Function GetOrderQueryStep2Message() As String
        If optSearchByReference.Checked Then
            Return Translate._T("2. Geben Sie bitte die Auftrags-Nr. per Tastatur oder Barcode-Scanner ein und bestätigen Sie den Start.")
        ElseIf optSearchByDesc.Checked Then
            Return Translate._T("2. Geben Sie bitte die Bezeichnung per Tastatur oder Barcode-Scanner ein und bestätigen Sie den Start.")
        Else
            Return Translate._T("2. Geben Sie bitte die ID per Tastatur oder Barcode-Scanner ein und bestätigen Sie den Start.")
        End If
    End Function

    ''' <summary>
    ''' Each of the three buttons' CheckedChanged events refreshes the labels through
    ''' QueryFieldChanged.
    ''' </summary>
    Private Sub optSearchById_CheckedChanged(sender As Object, e As EventArgs) Handles optSearchByNumber.CheckedChanged
        QueryFieldChanged()
    End Sub

    Private Sub optSearchByNumber_CheckedChanged(sender As Object, e As EventArgs) Handles optSearchByReference.CheckedChanged
        QueryFieldChanged()
    End Sub

    Private Sub optSearchByDesc_CheckedChanged(sender As Object, e As EventArgs) Handles optSearchByDesc.CheckedChanged
        QueryFieldChanged()
    End Sub

    ''' <summary>
    ''' Updates the input caption and the step-two instruction to match the selected search field.
    ''' </summary>
    Private Sub QueryFieldChanged()
        CType(lblInputType, Label).Text = GetOrderQueryFieldTitle()
        CType(lblStep2, Label).Text = GetOrderQueryStep2Message()
    End Sub

    ''' <summary>
    ''' Restores the window position saved by the FormClosed handler.
    ''' </summary>
    Private Sub QuickStartOrderForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Configuration.LoadWindowPos(Me)
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
End Namespace
