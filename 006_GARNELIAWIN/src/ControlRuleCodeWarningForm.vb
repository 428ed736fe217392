' Shows a list of warning messages in a grid as a modal dialog, restoring the window position on
' load and saving it on close.
Imports DevExpress.Utils
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraEditors
Imports System.Windows.Forms
Imports GARNELIA.WIN.ControlRuleCodeHighlighter
Imports WIN.Client.Dialogs
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Export
Imports DevExpress.Utils.Drawing
Imports DevExpress.Utils.Menu
Imports GARNELIA.Base.DataModel
Imports DevExpress.XtraEditors.Controls
Imports WIN.Client

Public Class ControlRuleCodeWarningForm
    Public Sub New()

        ' Dieser Aufruf ist für den Designer.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    End Sub

    ''' <summary>
    ''' Wraps each warning string so the grid can bind a column to its Message property.
    ''' </summary>
    Private Class WarningRow
        Public Property Message As String
    End Class

    Public Sub ShowDialog(ByVal warnings As String(), ByVal owner As IWin32Window)
        ' The grid is bound before the modal loop starts, so the rows are already there when Load
        ' fires; the dialog result is discarded.
        Me.grdWarnings.DataSource = warnings.Select(Function(qItem) New WarningRow With {.Message = qItem}).ToList()
        MyBase.ShowDialog(owner)
    End Sub

    Private Sub ControlRuleCodeWarningForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Any failure while restoring the position propagates out of Load unchanged.
            Configuration.LoadWindowPos(Me)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ControlRuleCodeWarningForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            Configuration.SaveWindowPos(Me)
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
