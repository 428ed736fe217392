<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SlaveControlStatePopupForm
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GalleryItemGroup1 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Dim GalleryItem1 As DevExpress.XtraBars.Ribbon.GalleryItem = New DevExpress.XtraBars.Ribbon.GalleryItem()
        Dim GalleryItem2 As DevExpress.XtraBars.Ribbon.GalleryItem = New DevExpress.XtraBars.Ribbon.GalleryItem()
        Dim GalleryItem3 As DevExpress.XtraBars.Ribbon.GalleryItem = New DevExpress.XtraBars.Ribbon.GalleryItem()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SlaveControlStatePopupForm))
        Me.GalleryControl = New DevExpress.XtraBars.Ribbon.GalleryControl()
        Me.GalleryControlClient1 = New DevExpress.XtraBars.Ribbon.GalleryControlClient()
        CType(Me.GalleryControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GalleryControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'GalleryControl
        '
        Me.GalleryControl.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.GalleryControl.Controls.Add(Me.GalleryControlClient1)
        Me.GalleryControl.DesignGalleryGroupIndex = 0
        Me.GalleryControl.DesignGalleryItemIndex = 0
        '
        '
        '
        Me.GalleryControl.Gallery.AutoFitColumns = False
        Me.GalleryControl.Gallery.ColumnCount = 1
        Me.GalleryControl.Gallery.FixedImageSize = False
        resources.ApplyResources(GalleryItemGroup1, "GalleryItemGroup1")
        resources.ApplyResources(GalleryItem1, "GalleryItem1")
        GalleryItem1.Image = My.Resources.Resources.SWITCH_OFF
        GalleryItem1.Value = "OFF"
        resources.ApplyResources(GalleryItem2, "GalleryItem2")
        GalleryItem2.Image = My.Resources.Resources.SWITCH_ON
        GalleryItem2.Value = "ON"
        resources.ApplyResources(GalleryItem3, "GalleryItem3")
        GalleryItem3.Image = My.Resources.Resources.SWITCH_BLINK
        GalleryItem3.Value = "BLINK"
        GalleryItemGroup1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {GalleryItem1, GalleryItem2, GalleryItem3})
        Me.GalleryControl.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {GalleryItemGroup1})
        Me.GalleryControl.Gallery.ItemAutoSizeMode = DevExpress.XtraBars.Ribbon.Gallery.GalleryItemAutoSizeMode.Both
        Me.GalleryControl.Gallery.ItemCheckMode = DevExpress.XtraBars.Ribbon.Gallery.ItemCheckMode.SingleCheck
        Me.GalleryControl.Gallery.ItemImageLocation = DevExpress.Utils.Locations.Left
        Me.GalleryControl.Gallery.ItemSize = New System.Drawing.Size(170, 45)
        Me.GalleryControl.Gallery.ShowGroupCaption = False
        Me.GalleryControl.Gallery.ShowItemText = True
        Me.GalleryControl.Gallery.ShowScrollBar = DevExpress.XtraBars.Ribbon.Gallery.ShowScrollBar.Hide
        resources.ApplyResources(Me.GalleryControl, "GalleryControl")
        Me.GalleryControl.Name = "GalleryControl"
        '
        'GalleryControlClient1
        '
        Me.GalleryControlClient1.GalleryControl = Me.GalleryControl
        resources.ApplyResources(Me.GalleryControlClient1, "GalleryControlClient1")
        '
        'SlaveControlStatePopupForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.GalleryControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "SlaveControlStatePopupForm"
        CType(Me.GalleryControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GalleryControl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GalleryControl As DevExpress.XtraBars.Ribbon.GalleryControl
    Friend WithEvents GalleryControlClient1 As DevExpress.XtraBars.Ribbon.GalleryControlClient
End Class
