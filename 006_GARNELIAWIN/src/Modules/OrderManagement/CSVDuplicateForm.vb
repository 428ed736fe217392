Imports GARNELIA.WIN.DB.DTO.CSV

Namespace Modules.OrderManagement
Partial Public Class CSVDuplicateForm
    ''' <summary>
    ''' The label text is overwritten for every order, so the translated template with its
    ''' placeholder is kept here.
    ''' </summary>
    Private mDuplicateMessage As String
    Private mMoreEntriesMessagePlural As String = _T("Es wurden %1 weitere Aufträge in der CSV-Datei gefunden, die bereits im System vorhanden sind.")
    Private mCheckRepeatTextPlural As String = _T("Antwort für diese %1 Aufträge merken")
    Private mMoreEntriesMessageSingular As String = _T("Es wurde ein weiterer Auftrag in der CSV-Datei gefunden, der bereits im System vorhanden sind.")
    Private mCheckRepeatTextSingular As String = _T("Antwort für diesen Auftrag merken")

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        mDuplicateMessage = Translate.TranslateString(lblDuplicateMessage.Text)
        TranslateControls()
    End Sub
    Private Sub TranslateControls()
        Translate.TranslateProperty(Me.Text)
        Translate.TranslateProperty(panOk.Text)
        Translate.TranslateProperty(panOk.TextBottom)
        Translate.TranslateProperty(panCancel.Text)
        Translate.TranslateProperty(panCancel.TextBottom)
    End Sub
    ''' <summary>
    ''' Stays True unless the last duplicate is answered, so closing the window any other way makes
    ''' ShowDialog return False.
    ''' </summary>
    Private Property DialogCancelClosed As Boolean = True
    Private Property CurrentImportInfo As CSVImportInfo
    Private Property DuplicateOrders As Queue(Of CSVOrderImportInfo)

    Public Function ShowDialog(importInfo As CSVImportInfo, owner As IWin32Window) As Boolean
        CurrentImportInfo = importInfo

        DuplicateOrders = New Queue(Of CSVOrderImportInfo)
        ' Duplicates are asked in the same order as they appear in Orders.
        For Each dupItem As CSVOrderImportInfo In CurrentImportInfo.Orders.Where(Function(qItem) qItem.Duplicate)
            DuplicateOrders.Enqueue(dupItem)
        Next

        ' Peek throws on an empty queue, so callers must pass at least one duplicate order.
        LoadCurrentOrder()

        MyBase.ShowDialog(owner)

        Return Not DialogCancelClosed
    End Function

    Private Sub LoadCurrentOrder()
        Dim order As CSVOrderImportInfo = DuplicateOrders.Peek
        Dim moreOrders As Integer = DuplicateOrders.Count
        lblDuplicateMessage.Text = _P(mDuplicateMessage, order.Order.Reference)

        ' Count still includes the order on screen, so 4 queued orders show "3 more".
        If moreOrders > 2 Then
            lblMoreEntries.Text = _P(mMoreEntriesMessagePlural, CStr(moreOrders - 1))
            chkRepeat.Text = _P(mCheckRepeatTextPlural, CStr(moreOrders - 1))
        ElseIf moreOrders = 2 Then
            lblMoreEntries.Text = mMoreEntriesMessageSingular
            chkRepeat.Text = mCheckRepeatTextSingular
        Else
            ' Count only decreases, so once hidden these controls stay hidden.
            lblMoreEntries.Visible = False
            chkRepeat.Visible = False
        End If

    End Sub

    Private Sub btnNo_Click(sender As Object, e As EventArgs) Handles btnNo.Click
        Dim o As CSVOrderImportInfo = DuplicateOrders.Dequeue

        o.Skip = True

        If chkRepeat.Checked Then
            Do While DuplicateOrders.Count > 0
                o = DuplicateOrders.Dequeue
                o.Skip = True
            Loop
        End If

        If DuplicateOrders.Count > 0 Then
            LoadCurrentOrder()
        Else
            DialogCancelClosed = False
            Close()
        End If
    End Sub

    Private Sub btnYes_Click(sender As Object, e As EventArgs) Handles btnYes.Click
        ' The order is only removed from the queue and its Skip flag stays unchanged; with the
        ' checkbox, all remaining duplicates are left unchanged too.
        DuplicateOrders.Dequeue()

        If chkRepeat.Checked Then
            DuplicateOrders.Clear()
        End If

        If DuplicateOrders.Count > 0 Then
            LoadCurrentOrder()
        Else
            DialogCancelClosed = False
            Close()
        End If
    End Sub
End Class
End Namespace
