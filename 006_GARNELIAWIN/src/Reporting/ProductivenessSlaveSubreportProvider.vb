' Provides the productivity state-info subreport, which only offers sample data for the report
' designer. Asking it for runtime data always fails. GetDesignerDataSource builds six
' ProductivenessDetailTierDataRow rows ordered by DisplayPosition 1 to 6. The first four are
' TierInfo rows with fixed colours and translated names. The last two are SlaveInfo rows whose
' colour and label come from the client settings, so the preview matches the user's configured off
' and connection-error appearance.
Imports GARNELIA.WIN.DB
Imports System.Drawing

Namespace Reporting
    Public Class ProductivenessSlaveSubreportProvider
        Inherits ReportProvider(Of ProductivenessSlaveSubreport)

        Public Overrides ReadOnly Property ReportDisplayName As String
            Get
                Dim translationMarker As String = Translate._T("Produktivität - Zustandsinfo (Unterbericht)")
                Return Translate._NT("Produktivität - Zustandsinfo (Unterbericht)")
            End Get
        End Property

        ''' <summary>
        ''' Every call throws InvalidOperationException, so a caller that treats this provider like
        ''' a top-level report fails here rather than getting an empty list.
        ''' </summary>
        Public Overrides Function GetDataSource(app As Application, dataSourceArgument As Object, progressInfo As IProgress) As Object
            Throw New InvalidOperationException
        End Function

        ''' <summary>
        ''' Each sample row has ActiveTime 10D and a fixed ActiveTimeText of "00:10". The text is
        ''' not computed from ActiveTime, so changing one leaves the other unchanged. A null
        ''' clientSetting throws NullReferenceException once the fifth row's initializer reads
        ''' SlaveStateOffColor.
        ''' </summary>
        Public Overrides Function GetDesignerDataSource(clientSetting As DTO.ClientSetting) As Object
            Dim items As New List(Of ProductivenessDetailTierDataRow)

            items.Add(New ProductivenessDetailTierDataRow() With {
                            .Color = Configuration.Colors.ColorGreen,
                            .Blink = False,
                            .DisplayPosition = 1,
                            .ActiveTime = 10D,
                            .ActiveTimeText = Translate._C("00:10"),
                            .Name = Translate._T("Betriebsbereit"),
                            .TierPos = 1,
                            .Type = ProductivenessDetailTierDataRow.RowType.TierInfo
            })
            ' This yellow row keeps TierPos 1 like the green row before it, so the sample has two
            ' TierInfo rows on the same tier with different colours.
            items.Add(New ProductivenessDetailTierDataRow() With {
                            .Color = Configuration.Colors.ColorYellow,
                            .Blink = False,
                            .DisplayPosition = 2,
                            .ActiveTime = 10D,
                            .ActiveTimeText = Translate._C("00:10"),
                            .Name = Translate._T("Warnung 1"),
                            .TierPos = 1,
                            .Type = ProductivenessDetailTierDataRow.RowType.TierInfo
            })
            ' Same yellow as the previous row, but Blink is True and TierPos is 2. The preview
            ' therefore shows a blinking entry on a second tier next to a steady one, and the red
            ' row that follows sits on tier 3.
            items.Add(New ProductivenessDetailTierDataRow() With {
                            .Color = Configuration.Colors.ColorYellow,
                            .Blink = True,
                            .DisplayPosition = 3,
                            .ActiveTime = 10D,
                            .ActiveTimeText = Translate._C("00:10"),
                            .Name = Translate._T("Warnung 2"),
                            .TierPos = 2,
                            .Type = ProductivenessDetailTierDataRow.RowType.TierInfo
            })
            items.Add(New ProductivenessDetailTierDataRow() With {
                            .Color = Configuration.Colors.ColorRed,
                            .Blink = False,
                            .DisplayPosition = 4,
                            .ActiveTime = 10D,
                            .ActiveTimeText = Translate._C("00:10"),
                            .Name = Translate._T("Störung"),
                            .TierPos = 3,
                            .Type = ProductivenessDetailTierDataRow.RowType.TierInfo
            })
            ' The SlaveInfo rows use TierPos 0, below the TierInfo tiers 1 to 3. Their Name is
            ' taken straight from the settings text and is not run through Translate, unlike the
            ' tier rows.
            items.Add(New ProductivenessDetailTierDataRow() With {
                            .Color = clientSetting.SlaveStateOffColor,
                            .Blink = False,
                            .DisplayPosition = 5,
                            .ActiveTime = 10D,
                            .ActiveTimeText = Translate._C("00:10"),
                            .Name = clientSetting.SlaveStateOffText,
                            .TierPos = 0,
                            .Type = ProductivenessDetailTierDataRow.RowType.SlaveInfo
            })
            items.Add(New ProductivenessDetailTierDataRow() With {
                            .Color = clientSetting.SlaveStateConnectionErrorColor,
                            .Blink = False,
                            .DisplayPosition = 6,
                            .ActiveTime = 10D,
                            .ActiveTimeText = Translate._C("00:10"),
                            .Name = clientSetting.SlaveStateConnectionErrorText,
                            .TierPos = 0,
                            .Type = ProductivenessDetailTierDataRow.RowType.SlaveInfo
            })

            Return items
        End Function
    End Class
End Namespace
