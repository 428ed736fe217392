Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports GARNELIA.WIN.Tools
Imports DevExpress.XtraGrid.Columns
Imports GARNELIA.WIN.DB
Imports DevExpress.Xpo
Imports DevExpress.Data
Imports GARNELIA.WIN.Mailing
Imports GARNELIA.WIN.Forms
Imports DevExpress.XtraExport
Imports DevExpress.XtraPrinting
Imports GARNELIA.WIN.DXReports.Tools
Imports GARNELIA.WIN.DXReports
Imports DevExpress.XtraPrintingLinks
Imports GARNELIA.WIN.Modules.ArticleManagement
Imports GARNELIA.WIN.Modules.SaveCanceledOrder
Imports GARNELIA.WIN.Modules.ChangeOrderSlave
Imports GARNELIA.WIN.Modules.SetupTime


Namespace Modules.OrderManagement

Partial Public Class OrdersForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Unlike the Friend fields above, these gauge components cannot be reached from other classes
    ''' in the assembly.
    ''' </summary>
    Private WithEvents LinearScaleComponent1 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleComponent
    ''' <summary>
    ''' Being declared WithEvents, these fields let any method of the partial OrdersForm handle
    ''' their events through a Handles clause. Assigning a new instance to the field moves those
    ''' handlers onto it.
    ''' </summary>
    Private WithEvents LinearScaleComponent2 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleComponent
    ''' <summary>
    ''' A DevExpress layer that draws the background behind a linear gauge's scale.
    ''' </summary>
    Private WithEvents LinearScaleBackgroundLayerComponent1 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleBackgroundLayerComponent
    ''' <summary>
    ''' A DevExpress level component that draws a level bar along a linear scale. It is kept apart
    ''' from the two scale components declared above.
    ''' </summary>
    Private WithEvents LinearScaleLevelComponent1 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleLevelComponent
End Class
End Namespace
