<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.XmlInterfaceButton = New DevExpress.XtraEditors.SimpleButton()
        Me.ManualButton = New DevExpress.XtraEditors.SimpleButton()
        Me.InfoButton = New DevExpress.XtraEditors.SimpleButton()
        Me.ExitButton = New DevExpress.XtraEditors.SimpleButton()
        Me.SuspendLayout()
        '
        'XmlInterfaceButton
        '
        Me.XmlInterfaceButton.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.xml_interface_32x32
        resources.ApplyResources(Me.XmlInterfaceButton, "XmlInterfaceButton")
        Me.XmlInterfaceButton.Name = "XmlInterfaceButton"
        '
        'ManualButton
        '
        Me.ManualButton.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.Manual_32x32
        resources.ApplyResources(Me.ManualButton, "ManualButton")
        Me.ManualButton.Name = "ManualButton"
        '
        'InfoButton
        '
        Me.InfoButton.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.Info_32x32
        resources.ApplyResources(Me.InfoButton, "InfoButton")
        Me.InfoButton.Name = "InfoButton"
        '
        'ExitButton
        '
        Me.ExitButton.ImageOptions.Image = Global.GARNELIA.WIN.My.Resources.Resources.ExitApp_32x32
        resources.ApplyResources(Me.ExitButton, "ExitButton")
        Me.ExitButton.Name = "ExitButton"
        '
        'MainForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.XmlInterfaceButton)
        Me.Controls.Add(Me.ManualButton)
        Me.Controls.Add(Me.InfoButton)
        Me.Controls.Add(Me.ExitButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XmlInterfaceButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ManualButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents InfoButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ExitButton As DevExpress.XtraEditors.SimpleButton
End Class
