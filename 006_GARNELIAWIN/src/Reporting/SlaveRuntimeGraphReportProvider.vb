' Supplies the runtime graph report with its data rows and with its entry in the report selection
' UI. GetDataSource casts its argument and hands it to GetCurrentData. GetCurrentData first
' measures the report's picture control through GetStateImageSize. It then asks the argument's
' graph generator for images of that size and wraps each one in a SlaveRuntimeGraphDataRow. Every
' row shares the same selection, date range and shift text from the argument, while
' GetDesignerDataSource returns a single placeholder row so the layout can be edited without real
' data.
Imports DevExpress.XtraReports.UI

Namespace Reporting

    Public Class SlaveRuntimeGraphReportProvider
        Inherits ReportProvider(Of SlaveRuntimeGraphReport)
        Implements ISlaveRuntimeReport
        Implements IReportSelectionUI

        Public Overrides ReadOnly Property IsSupported As Boolean = True

        Public Overrides ReadOnly Property ReportDisplayName As String
            Get
                Dim translationMarker As String = _T("Laufzeit - Grafik")
                Return _NT("Laufzeit - Grafik")
            End Get
        End Property

#Region "Design time data"
        ''' <summary>
        ''' The demo row has no image and no shift text, and its time range is the hour before the
        ''' call.
        ''' </summary>
        Public Overrides Function GetDesignerDataSource(clientSetting As GARNELIA.WIN.DTO.ClientSetting) As Object
            Dim demoList As New List(Of SlaveRuntimeGraphDataRow)
            Dim dataRow As New SlaveRuntimeGraphDataRow

            dataRow.Selection = (_T("Hauptansicht"))
            dataRow.ViewStartDate = Now.AddHours(-1)
            dataRow.ViewEndDate = Now
            dataRow.Image = Nothing
            demoList.Add(dataRow)
            Return demoList
        End Function
#End Region


#Region "IReportProvider"

        Public Overrides Function GetDataSource(app As DB.Application,
                                                ByVal dataSourceArgument As Object,
                                                progressInfo As IProgress) As Object
            ' DirectCast throws an InvalidCastException for any other argument type, so callers
            ' must pass a SlaveRuntimeDataSourceArgument.
            Dim options As SlaveRuntimeDataSourceArgument = DirectCast(dataSourceArgument, SlaveRuntimeDataSourceArgument)
            Return GetCurrentData(app, options, progressInfo)
        End Function

        Public Function GetCurrentData(app As DB.Application,
                                       options As SlaveRuntimeDataSourceArgument,
                                       progressInfo As IProgress) As Object Implements ISlaveRuntimeReport.GetCurrentData

            Dim list As New List(Of SlaveRuntimeGraphDataRow)
            Progress.Report(progressInfo, 0, 0, Nothing, _T("Grafiken vorbereiten..."))
            Dim stateImageSize As Size? = GetStateImageSize()
            ' If the report layout has no picture control, no images are generated and the report
            ' receives an empty list.
            If stateImageSize Is Nothing Then
                Return list
            End If
            Progress.Report(progressInfo, 0, 0, Nothing, _T("Grafiken werden generiert..."))
            Dim images() As Image = options.GraphGenerator.GetImages(stateImageSize.Value, progressInfo)
            ' Each image becomes one row, so a generator returning three images yields three rows
            ' with identical header fields and different images, and an empty array yields an
            ' empty list.
            For Each viewImage In images
                Dim dataRow As New SlaveRuntimeGraphDataRow
                dataRow.Selection = options.Selection
                dataRow.ViewStartDate = options.StartDate
                dataRow.ViewEndDate = options.EndDate
                dataRow.ShiftDisplayText = options.ShiftSelectionDisplayText
                dataRow.Image = viewImage
                list.Add(dataRow)
            Next
            Return list
        End Function

        Private Function GetStateImageSize() As System.Nullable(Of Size)
            ' A throwaway report instance is built only to read the picture control's size from
            ' its layout, and Using disposes it afterwards.
            Using dummyReport As New SlaveRuntimeGraphReport
            Dim pictureBox = DirectCast(dummyReport.FindControl(_C("SlaveStateImage"), True), XRPictureBox)
            If pictureBox Is Nothing Then
                Return Nothing
            End If
            ' Width and height both go through Util.SizeToPixel with the same factor of 300, so
            ' the generated images keep the control's proportions.
            Return New Size(Util.SizeToPixel(dummyReport, pictureBox.WidthF, 300), Util.SizeToPixel(dummyReport, pictureBox.HeightF, 300))
            End Using
        End Function

#End Region

        Public ReadOnly Property DisplayOrder As Integer Implements IReportSelectionUI.DisplayOrder
            Get
                Return 50
            End Get
        End Property

        Public ReadOnly Property Title As String Implements IReportSelectionUI.Title
            Get
                Return _T("Grafische Darstellung der Daten")
            End Get
        End Property

        Public ReadOnly Property Description As String Implements IReportSelectionUI.Description
            Get
                Return _T("Optimiert für das Drucken")
            End Get
        End Property

        Public ReadOnly Property Image As System.Drawing.Image Implements IReportSelectionUI.Image
            Get
                Return UIImageCache.Instance.ReportSlaveRuntimeGraph32x32
            End Get
        End Property
    End Class

End Namespace
