' Modal picker for one slave device not yet assigned to a view. The caller calls
' LoadSlavesNotInView with the view id before showing the dialog, then reads SlaveId once
' DialogResult is OK. Confirming, by the OK button or by double-click, turns the selected name
' back into an id through the database, and Escape cancels. Window position is restored on load
' and saved on close, and captions are translated in the constructor.
Imports Softwork.Controls
Imports Softwork.Utilities

Public Class frmSelectSlave

    ''' <summary>
    ''' Set only by cmdOK_Click. It keeps its last value, possibly 0 from a failed lookup, when the
    ''' dialog is cancelled, so read it only after an OK result.
    ''' </summary>
    Private mnSlaveId As Integer

    Public ReadOnly Property SlaveId As Integer
        Get
            Return mnSlaveId
        End Get
    End Property

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Dim sSlave As String

        If broSlaves.SelectedIndex = -1 Then
            MsgBox(Translate._T("Sie müssen einen %slave% auswählen."), MsgBoxStyle.Exclamation, gsAppTitle)
            Exit Sub
        Else
            sSlave = broSlaves.ItemText(broSlaves.SelectedIndex)
            ' The list holds names only, so the id is looked up again by name, and a result of 0
            ' is treated below as no match.
            mnSlaveId = gDB.GetSqlResult(Translate._C("SELECT [id] FROM [slaveDevice] WHERE [name]=?"), 0, sSlave)
            If mnSlaveId = 0 Then
                MsgBox(Translate._T("Interner Fehler: Ungültiger %slave%"), MsgBoxStyle.Exclamation, gsAppTitle)
                Exit Sub
            End If
        End If

        ' Setting DialogResult closes a dialog shown with ShowDialog. Both error branches exit
        ' before this line, which keeps the dialog open.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Public Sub LoadSlavesNotInView(ByVal nViewId As Integer)
        Dim dtSlaves As DataTable
        Dim dr As DataRow
        Dim nSlaveId As Integer

        broSlaves.Clear()
        dtSlaves = gDB.GetDataTable(Translate._C("SELECT [slaveDevice].[id], [slaveDevice].[name] FROM [slaveDevice]"), nViewId)
        For Each dr In dtSlaves.Rows
            ' Runs one count query per slave, and a count of 0 means the slave is not linked to
            ' this view, so it gets listed.
            nSlaveId = gDB.GetSqlResult(Translate._C("SELECT COUNT(*) FROM [viewSlaves] WHERE [viewId]=? AND [slaveId]=?"), 0, nViewId, dr(Translate._C("id")))
            If nSlaveId = 0 Then
                broSlaves.AddItem(dr(Translate._C("name")), -1)
            End If
        Next

    End Sub

    Private Sub broSlaves_ItemDblClick(nItemIndex As Integer) Handles broSlaves.ItemDblClick
        ' A double-click goes through the same checks as the OK button.
        cmdOK.PerformClick()

    End Sub

#Region " Form management: Load, Close, Save/Restore settings "

    Private Sub frmSelectSlave_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            Configuration.LoadWindowPos(Me)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub frmSelectSlave_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed

        Try
            Configuration.SaveWindowPos(Me)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub frmSelectSlave_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
        ' Esc key closes this

        If e.KeyCode = Keys.Escape Then
            DialogResult = Windows.Forms.DialogResult.Cancel
        End If

    End Sub

    ''' <summary>
    ''' Called from the constructor after InitializeComponent, since the controls must exist before
    ''' their texts can be translated.
    ''' </summary>
    Private Sub TranslateControls()

        Translate.TranslateProperty(Text)

        With broSlaves
            Translate.TranslateProperty(.HeaderTexts)
        End With

        With panCancel
            Translate.TranslateProperty(.Text)
            Translate.TranslateProperty(.TextBottom)
        End With
        With panOK
            Translate.TranslateProperty(.Text)
            Translate.TranslateProperty(.TextBottom)
        End With

    End Sub

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        TranslateControls()

    End Sub

#End Region

End Class
