''' <summary>
''' A menu item that carries an Action to run. NotifyIconContextMenu invokes that action from its
''' ItemClicked handler when the item is clicked, and skips it when CommandAction is Nothing.
''' </summary>
Public Class NotifyIconContextMenuItem
    Inherits ToolStripMenuItem

#Region " Klassenvariablen "

    Private _CommandAction As Action

#End Region

#Region " Eigenschaften "

    Public Property CommandAction As Action
        Set(value As Action)
            _CommandAction = value
        End Set
        Get
            Return _CommandAction
        End Get
    End Property

#End Region

#Region " Konstruktoren "

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()

    End Sub

#End Region

End Class
