' Supplies the control center states report: it describes the report for the selection UI, loads
' one row per slave device of a view from the database, and builds fixed sample rows for the
' report designer. GetDataSource unwraps the view id and passes it to GetCurrentData.
' GetCurrentData runs a single query, converts each result row through FromDataRow and sorts the
' list by slave name. FromDataRow turns the query's per-position state names, colors and numeric
' state codes into a ControlCenterStatesDataRow and adds display texts from the client setting.
' GetDesignerDataSource fills the same row type by hand, so the designer shows one sample slave
' for each kind of state.
Imports DevExpress.XtraPrinting
Imports GARNELIA.WIN.DB
Imports GARNELIA.WIN.DTO

Namespace Reporting
Public Class ControlCenterStatesReportProvider
    Inherits ReportProvider(Of ControlCenterStatesReport)
    Implements IControlCenterReport, IReportSelectionUI, Export.ICustomXlsxExport

    ''' <summary>
    ''' Gives the XLSX export the element type of the lists returned by GetCurrentData and
    ''' GetDesignerDataSource, so the export can take its columns from ControlCenterStatesDataRow.
    ''' </summary>
    Public Function GetRowType() As System.Type Implements Export.ICustomXlsxExport.GetRowType
        Return GetType(ControlCenterStatesDataRow)
    End Function

    Overrides ReadOnly Property ReportDisplayName() As String
        Get
            Dim translatedName As String = _T("Leitstand - Aktuelle Zustände")
            Return _NT("Leitstand - Aktuelle Zustände")
        End Get
    End Property

    Public ReadOnly Property DisplayOrder() As Integer Implements IReportSelectionUI.DisplayOrder
        Get
            ' Fixed ordering value handed to the report selection UI through IReportSelectionUI.
            Return 10
        End Get
    End Property

    Public ReadOnly Property Title() As String Implements IReportSelectionUI.Title
        Get
            Return _T("Tabellarische Darstellung der aktuellen Zustände")
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements IReportSelectionUI.Description
        Get
            Return _T("Übersicht der aktuellen Zustände")
        End Get
    End Property

    Public ReadOnly Property Image() As Image Implements IReportSelectionUI.Image
        Get
            Return UIImageCache.Instance.ReportControlCenterStates32x32
        End Get
    End Property

    Public Overrides Function GetDataSource(app As Application, dataSourceArgument As Object, progressInfo As IProgress) As Object
        ' CType throws InvalidCastException if the argument is not a
        ' ControlCenterDataSourceArgument; a Nothing argument passes the cast and then fails when
        ' ViewId is read.
        Dim typedDataSourceArgument = CType(dataSourceArgument, ControlCenterDataSourceArgument)
        Return GetCurrentData(app, typedDataSourceArgument.ViewId, progressInfo)
    End Function

    ''' <summary>
    ''' Returns the current data of all slaves assigned to a view.
    ''' </summary>
    Public Function GetCurrentData(app As Application, view As Integer, progressInfo As IProgress) As Object

        Dim listOfSlaveData As New List(Of ControlCenterStatesDataRow)

        ' The view's display name is needed twice: as the first query parameter, so every result
        ' row carries it, and for the placeholder row when the view has no slaves.
        Dim viewInfo As DTO.ViewInfo = app.Service.GetViewById(view)

        ' The query's two placeholders are bound in order, view name first and view id second. It
        ' returns one row per slave of the view and joins the steady (blink=0) and blinking
        ' (blink=1) state references for positions 1 to 4. Each position is encoded as 3 when the
        ' slave has no current data or its error flag is set, 1 when the channel value matches the
        ' steady state id, 2 when it matches the blinking state id, and 0 otherwise.
        Progress.Report(progressInfo, 0, 0, Nothing, _T("Daten abfragen"))

        ' Get data from data source
        Dim dt As DataTable = app.DB.GetDataTable(_C("SELECT ? AS [viewName], [slaveDevice].[name] AS [slaveName], [stc1].[name] AS [stateName1], [src1].[color] AS [stateColor1], [stc2].[name] AS [stateName2], [src2].[color] AS [stateColor2], [stc3].[name] AS [stateName3], [src3].[color] AS [stateColor3], [stc4].[name] AS [stateName4], [src4].[color] AS [stateColor4], [stb1].[name] AS [stateNameBlink1], [srb1].[color] AS [stateColorBlink1], [stb2].[name] AS [stateNameBlink2], [srb2].[color] AS [stateColorBlink2], [stb3].[name] AS [stateNameBlink3], [srb3].[color] AS [stateColorBlink3], [stb4].[name] AS [stateNameBlink4], [srb4].[color] AS [stateColorBlink4], ISNULL([sd].[error], 1) AS [stateError], CASE WHEN ISNULL([sd].[error], 1)=1 THEN 3 WHEN [sd].[channel1]=[stc1].[id] THEN 1 WHEN [sd].[channel1]=[stb1].[id] THEN 2 ELSE 0 END AS state1, CASE WHEN ISNULL([sd].[error], 1)=1 THEN 3 WHEN [sd].[channel2]=[stc2].[id] THEN 1 WHEN [sd].[channel2]=[stb2].[id] THEN 2 ELSE 0 END AS state2, CASE WHEN ISNULL([sd].[error], 1)=1 THEN 3 WHEN [sd].[channel3]=[stc3].[id] THEN 1 WHEN [sd].[channel3]=[stb3].[id] THEN 2 ELSE 0 END AS state3, CASE WHEN ISNULL([sd].[error], 1)=1 THEN 3 WHEN [sd].[channel4]=[stc4].[id] THEN 1 WHEN [sd].[channel4]=[stb4].[id] THEN 2 ELSE 0 END AS state4 FROM [viewSlaves] INNER JOIN [slaveDevice] ON [viewSlaves].[slaveId]=[slaveDevice].[id] LEFT JOIN [currentSlaveState] ON [slaveDevice].[id]=[currentSlaveState].[slaveId] LEFT JOIN [view] ON [viewSlaves].[viewId]=[view].[id] LEFT JOIN [slaveData] AS [sd] ON [currentSlaveState].[slaveDataId]=[sd].[id] LEFT JOIN [slaveStateRef] AS [src1] ON [slaveDevice].[id]=[src1].[slaveId] AND [src1].[pos]=1 AND [src1].[blink]=0 LEFT JOIN [slaveStateRef] AS [src2] ON [slaveDevice].[id]=[src2].[slaveId] AND [src2].[pos]=2 AND [src2].[blink]=0 LEFT JOIN [slaveStateRef] AS [src3] ON [slaveDevice].[id]=[src3].[slaveId] AND [src3].[pos]=3 AND [src3].[blink]=0 LEFT JOIN [slaveStateRef] AS [src4] ON [slaveDevice].[id]=[src4].[slaveId] AND [src4].[pos]=4 AND [src4].[blink]=0 LEFT JOIN [slaveState] AS [stc1] ON [src1].[stateId]=[stc1].[id] LEFT JOIN [slaveState] AS [stc2] ON [src2].[stateId]=[stc2].[id] LEFT JOIN [slaveState] AS [stc3] ON [src3].[stateId]=[stc3].[id] LEFT JOIN [slaveState] AS [stc4] ON [src4].[stateId]=[stc4].[id] LEFT JOIN [slaveStateRef] AS [srb1] ON [slaveDevice].[id]=[srb1].[slaveId] AND [srb1].[pos]=1 AND [srb1].[blink]=1 LEFT JOIN [slaveStateRef] AS [srb2] ON [slaveDevice].[id]=[srb2].[slaveId] AND [srb2].[pos]=2 AND [srb2].[blink]=1 LEFT JOIN [slaveStateRef] AS [srb3] ON [slaveDevice].[id]=[srb3].[slaveId] AND [srb3].[pos]=3 AND [srb3].[blink]=1 LEFT JOIN [slaveStateRef] AS [srb4] ON [slaveDevice].[id]=[srb4].[slaveId] AND [srb4].[pos]=4 AND [srb4].[blink]=1 LEFT JOIN [slaveState] AS [stb1] ON [srb1].[stateId]=[stb1].[id] LEFT JOIN [slaveState] AS [stb2] ON [srb2].[stateId]=[stb2].[id] LEFT JOIN [slaveState] AS [stb3] ON [srb3].[stateId]=[stb3].[id] LEFT JOIN [slaveState] AS [stb4] ON [srb4].[stateId]=[stb4].[id] WHERE [viewSlaves].[viewId]=?"), viewInfo.NameWithoutHotkey, view)
        ' Counts processed rows only for the progress text, which shows the count 1-based, so the
        ' first row reports 1.
        Dim iCount As Integer = 0

        For Each row As DataRow In dt.Rows
            Progress.Report(progressInfo, 0, 0, Nothing, _T("Verarbeite Datensatz %1", CStr(iCount + 1)))

            listOfSlaveData.Add(FromDataRow(app, row))

            iCount += 1
        Next

        ' If no data row is included add a default row to provide an empty state
        If listOfSlaveData.Count = 0 Then
            ' A view without slaves still yields one row that carries the view name and is flagged
            ' IsDataRow = False, so the report always receives at least one row.
            Dim dataRow As New ControlCenterStatesDataRow
            dataRow.ViewName = viewInfo.NameWithoutHotkey
            dataRow.IsDataRow = False

            listOfSlaveData.Add(dataRow)
        End If

        ' Sorting happens here in memory because the query has no ORDER BY; a lone placeholder row
        ' is returned unchanged.
        Return listOfSlaveData.OrderBy(Function(qItem) qItem.SlaveName).ToList()
    End Function

    ''' <summary>
    ''' Builds four hard-coded sample rows without any database access: all positions on, all
    ''' blinking, an error row with No24V and no names or colors, and all off. Display texts still
    ''' come from GetStateDisplayName with the given client setting, so their wording follows the
    ''' same rules as the live report.
    ''' </summary>
    Public Overrides Function GetDesignerDataSource(clientSetting As ClientSetting) As Object
        Dim slaveDataList As New List(Of ControlCenterStatesDataRow)

        Dim dataRow1 As New ControlCenterStatesDataRow
        Dim dataRow2 As New ControlCenterStatesDataRow
        Dim dataRow3 As New ControlCenterStatesDataRow
        Dim dataRow4 As New ControlCenterStatesDataRow

        dataRow1.ViewName = _T("Hauptansicht")
        dataRow1.SlaveName = _T("%slave% 1 An")
        dataRow1.StateError = False
        dataRow1.State1 = SlaveTierState.On
        dataRow1.State2 = SlaveTierState.On
        dataRow1.State3 = SlaveTierState.On
        dataRow1.State4 = SlaveTierState.On
        dataRow1.Tier1StateDisplayText = GetStateDisplayName(dataRow1.State1, clientSetting)
        dataRow1.Tier2StateDisplayText = GetStateDisplayName(dataRow1.State2, clientSetting)
        dataRow1.Tier3StateDisplayText = GetStateDisplayName(dataRow1.State3, clientSetting)
        dataRow1.Tier4StateDisplayText = GetStateDisplayName(dataRow1.State4, clientSetting)
        ' The on row fills only the steady name and color fields, and the blinking row below fills
        ' only the Blink fields.
        dataRow1.StateColor1 = ColorFromString(Configuration.Colors.ColorGreenString)
        dataRow1.StateName1 = _T("Stufe 1 Grün")
        dataRow1.StateColor2 = ColorFromString(Configuration.Colors.ColorYellowString)
        dataRow1.StateName2 = _T("Stufe 2 Gelb")
        dataRow1.StateColor3 = ColorFromString(Configuration.Colors.ColorRedString)
        dataRow1.StateName3 = _T("Stufe 3 Rot")
        dataRow1.StateColor4 = ColorFromString(Configuration.Colors.ColorBlueString)
        dataRow1.StateName4 = _T("Stufe 4 Blau")
        dataRow2.ViewName = _T("Hauptansicht")
        dataRow2.SlaveName = _T("%slave% 2 Blinken")
        dataRow2.StateError = False
        dataRow2.State1 = SlaveTierState.Blink
        dataRow2.State2 = SlaveTierState.Blink
        dataRow2.State3 = SlaveTierState.Blink
        dataRow2.State4 = SlaveTierState.Blink
        dataRow2.Tier1StateDisplayText = GetStateDisplayName(dataRow2.State1, clientSetting)
        dataRow2.Tier2StateDisplayText = GetStateDisplayName(dataRow2.State2, clientSetting)
        dataRow2.Tier3StateDisplayText = GetStateDisplayName(dataRow2.State3, clientSetting)
        dataRow2.Tier4StateDisplayText = GetStateDisplayName(dataRow2.State4, clientSetting)
        dataRow2.StateColor1Blink = ColorFromString(Configuration.Colors.ColorGreenString)
        dataRow2.StateName1Blink = _T("Stufe 1 Grün")
        dataRow2.StateColor2Blink = ColorFromString(Configuration.Colors.ColorYellowString)
        dataRow2.StateName2Blink = _T("Stufe 2 Gelb")
        dataRow2.StateColor3Blink = ColorFromString(Configuration.Colors.ColorRedString)
        dataRow2.StateName3Blink = _T("Stufe 3 Rot")
        dataRow2.StateColor4Blink = ColorFromString(Configuration.Colors.ColorBlueString)
        dataRow2.StateName4Blink = _T("Stufe 4 Blau")
        dataRow3.ViewName = _T("Hauptansicht")
        dataRow3.SlaveName = _T("%slave% 3 Fehler")
        dataRow3.StateError = True
        dataRow3.State1 = SlaveTierState.No24V
        dataRow3.State2 = SlaveTierState.No24V
        dataRow3.State3 = SlaveTierState.No24V
        dataRow3.State4 = SlaveTierState.No24V
        dataRow3.Tier1StateDisplayText = GetStateDisplayName(dataRow3.State1, clientSetting)
        dataRow3.Tier2StateDisplayText = GetStateDisplayName(dataRow3.State2, clientSetting)
        dataRow3.Tier3StateDisplayText = GetStateDisplayName(dataRow3.State3, clientSetting)
        dataRow3.Tier4StateDisplayText = GetStateDisplayName(dataRow3.State4, clientSetting)
        dataRow4.ViewName = _T("Hauptansicht")
        dataRow4.SlaveName = _T("%slave% 4 Aus")
        dataRow4.StateError = False
        dataRow4.State1 = SlaveTierState.Off
        dataRow4.State2 = SlaveTierState.Off
        dataRow4.State3 = SlaveTierState.Off
        dataRow4.State4 = SlaveTierState.Off
        ' The off row takes its colors from the integer RGB values through Color.FromArgb, instead
        ' of parsing the color strings as the other rows do.
        dataRow4.StateColor1 = Color.FromArgb(Configuration.Colors.ColorGreenRGBValue)
        dataRow4.StateName1 = _T("Stufe 1 Grün")
        dataRow4.StateColor2 = Color.FromArgb(Configuration.Colors.ColorYellowRGBValue)
        dataRow4.StateName2 = _T("Stufe 2 Gelb")
        dataRow4.StateColor3 = Color.FromArgb(Configuration.Colors.ColorRedRGBValue)
        dataRow4.StateName3 = _T("Stufe 3 Rot")
        dataRow4.StateColor4 = Color.FromArgb(Configuration.Colors.ColorBlueRGBValue)
        dataRow4.StateName4 = _T("Stufe 4 Blau")
        dataRow4.Tier1StateDisplayText = GetStateDisplayName(dataRow4.State1, clientSetting)
        dataRow4.Tier2StateDisplayText = GetStateDisplayName(dataRow4.State2, clientSetting)
        dataRow4.Tier3StateDisplayText = GetStateDisplayName(dataRow4.State3, clientSetting)
        dataRow4.Tier4StateDisplayText = GetStateDisplayName(dataRow4.State4, clientSetting)
        slaveDataList.Add(dataRow1)
        slaveDataList.Add(dataRow2)
        slaveDataList.Add(dataRow3)
        slaveDataList.Add(dataRow4)

        Return slaveDataList
    End Function

    ''' <summary>
    ''' Requests the client setting from the service with the argument True; FromDataRow calls this
    ''' once for each result row.
    ''' </summary>
    Private Function GetClientSetting(app As Application) As ClientSetting
        Return app.Service.GetClientSetting(True)
    End Function

    ''' <summary>
    ''' Maps one query row to a ControlCenterStatesDataRow, so every column name here must match an
    ''' alias in the query of GetCurrentData. Names and colors of positions without an assigned
    ''' state come back as database NULL from the left joins and pass through NTS before translation
    ''' or color parsing.
    ''' </summary>
    Private Function FromDataRow(app As Application, dr As DataRow) As ControlCenterStatesDataRow
        Dim row As New ControlCenterStatesDataRow

        Dim clientSetting = GetClientSetting(app)

        row.ViewName = CStr(dr(_C("viewName")))
        row.SlaveName = CStr(dr(_C("slaveName")))
        row.StateName1 = TranslateString(NTS(dr(_C("stateName1"))))
        row.StateName2 = TranslateString(NTS(dr(_C("stateName2"))))
        row.StateName3 = TranslateString(NTS(dr(_C("stateName3"))))
        row.StateName4 = TranslateString(NTS(dr(_C("stateName4"))))
        row.StateColor1 = ColorFromString(NTS(dr(_C("stateColor1"))))
        row.StateColor2 = ColorFromString(NTS(dr(_C("stateColor2"))))
        row.StateColor3 = ColorFromString(NTS(dr(_C("stateColor3"))))
        row.StateColor4 = ColorFromString(NTS(dr(_C("stateColor4"))))

        row.StateName1Blink = TranslateString(NTS(dr(_C("stateNameBlink1"))))
        row.StateName2Blink = TranslateString(NTS(dr(_C("stateNameBlink2"))))
        row.StateName3Blink = TranslateString(NTS(dr(_C("stateNameBlink3"))))
        row.StateName4Blink = TranslateString(NTS(dr(_C("stateNameBlink4"))))
        row.StateColor1Blink = ColorFromString(NTS(dr(_C("stateColorBlink1"))))
        row.StateColor2Blink = ColorFromString(NTS(dr(_C("stateColorBlink2"))))
        row.StateColor3Blink = ColorFromString(NTS(dr(_C("stateColorBlink3"))))
        row.StateColor4Blink = ColorFromString(NTS(dr(_C("stateColorBlink4"))))

        ' stateError comes from ISNULL(error, 1), so a slave with no current state row reads as
        ' True here, and all four state codes below are then 3.
        row.StateError = CBool(dr(_C("stateError")))
        ' The codes 0 to 3 produced by the query's CASE expressions are cast directly to
        ' SlaveTierState, so the enum's values have to line up with those codes.
        row.State1 = CType(CInt(dr(_C("state1"))), SlaveTierState)
        row.State2 = CType(CInt(dr(_C("state2"))), SlaveTierState)
        row.State3 = CType(CInt(dr(_C("state3"))), SlaveTierState)
        row.State4 = CType(CInt(dr(_C("state4"))), SlaveTierState)
        ' Display texts depend on the client setting as well as on the state, which is why that
        ' setting is fetched for every row.
        row.Tier1StateDisplayText = GetStateDisplayName(row.State1, clientSetting)
        row.Tier2StateDisplayText = GetStateDisplayName(row.State2, clientSetting)
        row.Tier3StateDisplayText = GetStateDisplayName(row.State3, clientSetting)
        row.Tier4StateDisplayText = GetStateDisplayName(row.State4, clientSetting)

        Return row
    End Function

End Class
End Namespace
