' Holds MainForm's two child form references, declared WithEvents so Handles clauses elsewhere in
' MainForm can receive their events.
Imports System.Web.HttpUtility
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors
Imports GARNELIA.WIN.Connector

Partial Public Class MainForm
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements IConnectorEventCallback

#Region " Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Nothing until assigned; each assignment moves Handles-bound handlers to the new instance.
    ''' </summary>
    Private WithEvents mControlCenterForm As frmControlCenter
    Private WithEvents mProductivenessForm As frmProductiveness
End Class
