Imports GARNELIA.WIN.DTO

''' <summary>
''' Lists the configured masters and whether the connector service has each of them connected now.
''' </summary>
Public Class MasterConnectionForm
    Inherits Form

    ''' <summary>
    ''' Rows are added only in OnLoad, so the list shows the connection state at the moment the form
    ''' opened and is not refreshed while it stays open.
    ''' </summary>
    Friend ReadOnly lvMasters As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .Name = "lvMasters"}

    Public Sub New()
        Text = Translate._T("Verbindungsstatus")
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(520, 300)
        ' Setting DialogResult Cancel here and CancelButton below lets both this button and the
        ' Escape key close the form when it is shown as a dialog.
        Dim btnClose As New Button With {.Text = Translate._T("Schließen"), .Dock = DockStyle.Bottom, .DialogResult = DialogResult.Cancel}
        lvMasters.Columns.Add(Translate._T("Name"), 180)
        lvMasters.Columns.Add(Translate._T("MAC-Adresse"), 130)
        lvMasters.Columns.Add(Translate._T("Verbunden"), 100)
        ' Docking runs from the last control added to the first, so the button takes the bottom
        ' strip first and the list fills the rest.
        Controls.AddRange({lvMasters, btnClose})
        CancelButton = btnClose
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' One connector client serves the whole loop and is disposed when the loop ends.
        Using client As New Connector.Client(Configuration.Language)
            For Each master As MasterDevice In MainModule.gService.GetAllMasterDevices()
                ' Cells follow the column order set in the constructor, and each master's
                ' connection is queried separately on the shared client.
                lvMasters.Items.Add(New ListViewItem({master.Name, UtilOld.FormatMAC(master.MacId), If(client.IsMasterConnected(master.MacId), Translate._T("Ja"), Translate._T("Nein"))}))
            Next
        End Using
    End Sub
End Class
