Option Explicit On
Option Infer Off

Imports System.Data.Common
Imports GARNELIA.WIN.DB.DTO
Imports GARNELIA.WIN.DTO
Imports GARNELIA.WIN.Client

Public NotInheritable Class ViewHandler
  ''' <summary>
  ''' Both sentinels are -1 and are passed to NotifyViewChanged when the view or the slave is not
  ''' known.
  ''' </summary>
  Public Const FORM_CONTROL_NO_SLAVE_ID As Integer = -1 'the key of a viewSlave if the slaveId is unknown
  Public Const FORM_CONTROL_NO_VIEW_ID As Integer = -1 'the key of a viewSlave if the viewId is unknown

#Region " Messages "
  ''' <summary>
  ''' Shared fields are translated once, when the class is first used, so a later change of
  ''' language does not change these texts.
  ''' </summary>
  Private Shared msMessageSlave As String = Translate._T("Klicken Sie auf das Symbol '%slave% hinzufügen'" & vbNewLine & "um dieser Ansicht eine Signalsäule hinzuzufügen.")
  Private Shared msMessageBackground As String = Translate._T("Klicken Sie auf das Symbol 'Hintergrund wählen'" & vbNewLine & "um dieser Ansicht ein Hintergrundbild hinzuzufügen.")
  Private Shared msMessageNoSlave As String = Translate._T("Es wurde bisher noch keine Verbindung zu einem %slave% hergestellt." & vbNewLine & "In dieser Ansicht werden neue %slaves% automatisch angezeigt.")

#End Region
#Region " Padding "
  Private Sub New()
    ' prevent instantiating this class
  End Sub

  ''' <summary>
  ''' Gets the height of the control padding at the frmMain.<br/>
  ''' Important: VIEW PREFERENCES, DO NOT CHANGE AS YOU WISH!
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Shared Function GetControlMarginWidth() As Integer
    ' GetDefaultPosition uses this margin both between columns and between rows, so changing it
    ' moves every reset layout.
    Return UtilOld.DpiX(gfMain, 10)
  End Function
  ''' <summary>
  ''' Gets the with of the control panel at the frmMain.<br/>
  ''' Important: VIEW PREFERENCES, DO NOT CHANGE AS YOU WISH!
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Shared Function GetControlPanelWidth() As Integer
    ' This matches the 269 width of the default panel size in GetSlavePanelSize, so reset
    ' layouts leave one margin between panels.
    Return UtilOld.DpiX(gfMain, 269)
  End Function
  ''' <summary>
  ''' Gets the height of the control panel at the frmMain.<br/>
  ''' Important: VIEW PREFERENCES, DO NOT CHANGE AS YOU WISH!
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Shared Function GetControlPanelHeight() As Integer
    ' This matches the 125 base height of the default panel size in GetSlavePanelSize.
    Return UtilOld.DpiY(gfMain, 125)
  End Function
#End Region

#Region " Background "
  ''' <summary>
  ''' deletes the background from the specified view
  ''' </summary>
  ''' <remarks></remarks>
  Public Shared Sub DeleteBackground(ByVal service As WinServiceClient, ByVal viewId As Integer)
    Dim view As ViewInfo = DirectCast(service.GetViewById(viewId), ViewInfo)

    ' Clears the image name and returns the scale to 100 before saving as an update of the
    ' existing view.
    view.BackgroundImage = ""
    view.BackgroundImageScale = 100

    service.SaveView(view, SaveDTOMode.Update, False)
  End Sub
#End Region


  ''' <summary>
  ''' shows slave config form and notifies views if required
  ''' </summary>
  ''' <param name="nSlaveId"></param>
  ''' <param name="nViewId"></param>
  ''' <remarks></remarks>
  Public Shared Sub ShowSlaveConfig(ByVal nSlaveId As Integer, ByVal nViewId As Integer, ByVal owner As System.Windows.Forms.IWin32Window, Optional ByVal bProductivenessMod As Boolean = False)
    ' Without permission the dialog is not opened and nothing is reported.
    If Configuration.UserPermission.CanEditSlaveConfig = False Then Exit Sub

    Dim drSlave As DataRow = gDB.GetDataRow(Translate._C("SELECT [macid], [type], [fwrevision] FROM [slaveDevice] WHERE [id]=?"), nSlaveId)

    ' An unknown slave id is a silent no-op.
    If drSlave Is Nothing Then Exit Sub

    Dim sMacid As String = CStr(drSlave(Translate._C("macId")))
    Dim enType As DeviceTypeEnum = CType(CByte(drSlave(Translate._C("type"))), DeviceTypeEnum)
    Dim fwVersion As UShort = CType(drSlave(Translate._C("fwrevision")), UShort)
    Dim frmConfigSlave As New frmConfigSlave()
    Dim result As Boolean

    result = frmConfigSlave.ShowSlaveConfig(sMacid, enType, nViewId, Nothing, False, owner, fwVersion, bProductivenessMod)
    If result = True Then
      ' A configuration change is reported for the slave rather than for one view, since any
      ' view showing it may need a redraw.
      gfMain.NotifyViewChanged(FORM_CONTROL_NO_VIEW_ID, nSlaveId)
    End If
  End Sub
  ''' <summary>
  ''' removes a slave from a view and notifies views if required
  ''' </summary>
  ''' <param name="viewId">id of the view</param>
  ''' <param name="slaveId">id of the slave</param>
  ''' <remarks></remarks>
  Public Shared Sub RemoveSlave(ByVal viewId As Integer, ByVal slaveId As Integer, ByVal owner As System.Windows.Forms.IWin32Window)
    Dim sd As SlaveDeviceProperties = gApp.BO.SlaveDevice.GetSlaveDevice(slaveId)
    Dim view As ViewInfo = DirectCast(gService.GetViewById(viewId), ViewInfo)

    If GlobalFunctions.MsgBox(Translate._T("Möchten Sie wirklich den %slave% '%1' aus der Ansicht '%2' entfernen?", sd.Name, view.NameWithoutHotkey), MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2, MessageBoxIcon.Question, owner) = DialogResult.Yes Then
      ' Only the link between view and slave is deleted; the slave device row stays.
      gDB.Execute(Translate._C("DELETE FROM [viewSlaves] WHERE [viewId]=? AND [slaveId]=?"), viewId, slaveId)
      gfMain.NotifyViewChanged(viewId, slaveId)
    End If
  End Sub

#Region " ShowAddSlaveDialog "
  Public Shared Sub ShowAddSlaveDialog(ByVal nViewId As Integer, ByVal nMouseX As Integer, ByVal nMouseY As Integer, ByVal owner As System.Windows.Forms.IWin32Window)
    Dim frmSelectSlave As New frmSelectSlave()


    frmSelectSlave.LoadSlavesNotInView(nViewId)

    If frmSelectSlave.ShowDialog(owner) = DialogResult.OK Then
      Dim nNewSlaveId As Integer = frmSelectSlave.SlaveId

      Dim oViewSlaveDA As System.Data.Common.DbDataAdapter = gDB.GetDataAdapter(Translate._C("SELECT * FROM [viewSlaves] WHERE [viewId]=? AND [slaveId]=?"), nViewId, nNewSlaveId)
      Dim oViewSlaveDt As New DataTable
      Dim oViewSlaveDr As DataRow
      Dim sdp As SlaveDeviceProperties = gApp.BO.SlaveDevice.GetSlaveDevice(nNewSlaveId)
      Dim bIsMelody As Boolean = sdp.Type = DeviceTypeEnum.PerformanceSlave

      gDB.FillDataTable(oViewSlaveDA, oViewSlaveDt)

      ' If the pair already exists its row is reused, so only position and panel size change and
      ' display mode and style are kept.
      If oViewSlaveDt.Rows.Count > 0 Then
        oViewSlaveDr = oViewSlaveDt.Rows(0)
      Else
        oViewSlaveDr = oViewSlaveDt.NewRow
        oViewSlaveDt.Rows.Add(oViewSlaveDr)
        oViewSlaveDr(Translate._C("viewId")) = nViewId
        oViewSlaveDr(Translate._C("slaveId")) = nNewSlaveId

        ' Melody3 devices get the Melody display mode; every other type starts with no display
        ' mode.
        If bIsMelody = True Then
          oViewSlaveDr(Translate._C("displayMode")) = SlaveDisplayMode.CounterSmallSize
        Else
          oViewSlaveDr(Translate._C("displayMode")) = SlaveDisplayMode.StandardSmallSizeTwoLevels
        End If

        oViewSlaveDr(Translate._C("productiveStyle")) = gApp.BO.SlaveDevice.GetDefaultProductiveDisplayMode(sdp.Type)
      End If

      oViewSlaveDr(Translate._C("x")) = nMouseX
      oViewSlaveDr(Translate._C("y")) = nMouseY
      ' Set on new and reused rows alike, so adding an existing slave again resets its panel
      ' size.
      oViewSlaveDr(Translate._C("productiveSize")) = ProductivePanelSize.NormalSize

      gDB.UpdateDataTable(oViewSlaveDA, oViewSlaveDt)

      gfMain.NotifyViewChanged(nViewId, nNewSlaveId)
    End If
  End Sub
#End Region

#Region " Draw Info when no slaves "
  ''' <summary>
  ''' Draws a slave image and text if ther are no slaves added to view
  ''' </summary>
  ''' <param name="g">Graphics object from Pan</param>
  ''' <param name="oBaseFont">BaseFont of frmMain</param>
  ''' <remarks></remarks>
  Public Shared Sub DrawNoSlaveMessage(ByVal g As System.Drawing.Graphics, ByVal oBaseFont As Font, nViewId As Integer, ByVal nPanWidth As Integer, ByVal nPanHeight As Integer)
    Dim nLeft As Integer = 20
    Dim nTop As Integer
    Dim oImageSlaveAdd As Image = UIImageCache.Instance.SLAVE_ADD
    Dim oImageBackGround As Image = UIImageCache.Instance.BACKGROUND_ADD
    Dim oFont As New Font(oBaseFont.FontFamily, 12.0!)
    Const cnSpacer As Integer = 3
    Dim nSizeMsgSlave As Integer
    Dim nSizeMAxTextLength As Integer = CType(g.MeasureString(msMessageBackground, oFont).Width, Integer)
    Dim nHeight As Integer = oImageBackGround.Width + 10
    Dim sMessage As String = msMessageSlave
    Dim bContainsSlaves As Boolean = True

    ' If ViewId is 0 then the view is an unknown slave. This view positions all of the new slave automatically at the
    ' views. In new slaves also an entry into viewSlaves table is created. The reason why there isnt any slave in this 
    ' view is that the slaves are on different views.
    If Configuration.UserPermission.CanEditSlaveViewConfig = False AndAlso nViewId <> 0 Then bContainsSlaves = False

    If nViewId = 0 Then
      sMessage = msMessageNoSlave
    End If

    nSizeMsgSlave = CType(g.MeasureString(sMessage, oFont).Width, Integer)

    ' nHeight ends up as the wider of the two text widths and is used to centre the block
    ' horizontally; e.g. a 800 wide pan and 400 wide text give nLeft 200.
    If nSizeMsgSlave > nSizeMAxTextLength Then
      nHeight = nSizeMsgSlave
    Else
      nHeight = nSizeMAxTextLength
    End If

    nLeft = CType((nPanWidth - nHeight) / 2, Integer)
    ' Block height is the slave image plus a 25 gap when shown, plus the background image
    ' height; half the remaining space goes above it.
    nTop = CType(((nPanHeight - ((IIf(bContainsSlaves, oImageSlaveAdd.Height + 25, 0)) + oImageBackGround.Height)) / 2), Integer)


    If bContainsSlaves Then
      g.DrawImage(oImageSlaveAdd, nLeft, nTop, oImageSlaveAdd.Width, oImageSlaveAdd.Height)
      g.DrawString(sMessage, oFont, Brushes.DarkGray, nLeft + oImageSlaveAdd.Width + cnSpacer, nTop)
      ' Moves the background hint below the slave hint by the same 25 gap used when centring.
      nTop += oImageSlaveAdd.Height + 25
    End If

    If Configuration.UserPermission.CanConfigBackground = True Then
      g.DrawString(msMessageBackground, oFont, Brushes.DarkGray, nLeft + oImageBackGround.Width + cnSpacer, nTop)
      g.DrawImage(oImageBackGround, nLeft, nTop, oImageBackGround.Width, oImageBackGround.Height)
    End If
  End Sub
#End Region

#Region " ResetView "
  Public Shared Sub ResetView(ByVal viewId As Integer)
    Dim oViewSlaveDt As New DataTable
    Dim oViewSlaveDA As DbDataAdapter
    Dim otblSlaves As DataTable

    ' Starts at 1 because GetDefaultPosition takes a 1-based position.
    Dim nCount As Integer = 1

    ' View 0 is reset with every slave device; any other view only with the slaves already
    ' linked to it.
    If viewId = 0 Then
      ' Devices are read before the delete below, since the join for a non-zero view would find
      ' nothing afterwards.
      otblSlaves = gDB.GetDataTable(Translate._C("SELECT [slaveDevice].[id], [slaveDevice].[type] FROM [slaveDevice] ORDER BY [slaveDevice].[name] ASC"))
    Else
      otblSlaves = gDB.GetDataTable(Translate._C("SELECT [slaveDevice].[id], [slaveDevice].[type] FROM [viewSlaves] INNER JOIN [slaveDevice] ON [viewSlaves].[slaveId]=[slaveDevice].[id] WHERE [viewSlaves].[viewId]=? ORDER BY [name] ASC"), viewId)
    End If

    ' All links of the view are removed, so every slave is written back as a new row with
    ' default values.
    gDB.Execute(Translate._C("DELETE FROM [viewSlaves] WHERE [viewId]=?"), viewId)

    ' The adapter loads the whole viewSlaves table; only the rows added below are inserted on
    ' update.
    oViewSlaveDA = gDB.GetDataAdapter(Translate._C("SELECT * FROM [viewSlaves]"))

    gDB.FillDataTable(oViewSlaveDA, oViewSlaveDt)

    ' Slaves are placed in name order, three per row.
    For Each drSlave As DataRow In otblSlaves.Rows
      Dim drNew As DataRow
      Dim viewType As SlaveDisplayMode
      Dim pt As Point

      If drSlave(Translate._C("type")) = DeviceTypeEnum.PerformanceSlave Then
        viewType = SlaveDisplayMode.CounterSmallSize
      Else
        viewType = SlaveDisplayMode.StandardSmallSizeTwoLevels
      End If

      pt = GetDefaultPosition(nCount)

      drNew = oViewSlaveDt.NewRow
      drNew(Translate._C("viewId")) = viewId
      drNew(Translate._C("slaveId")) = drSlave(Translate._C("id"))
      drNew(Translate._C("x")) = pt.X
      drNew(Translate._C("y")) = pt.Y

      If drSlave(Translate._C("type")) = DeviceTypeEnum.PerformanceSlave Then
        ' Melody3 devices default to the range style, all others to piece.
        drNew(Translate._C("productiveStyle")) = ProductiveDisplayStyle.Range
      Else
        drNew(Translate._C("productiveStyle")) = ProductiveDisplayStyle.Piece
      End If

      drNew(Translate._C("displayMode")) = viewType
      drNew(Translate._C("productiveSize")) = ProductivePanelSize.NormalSize

      oViewSlaveDt.Rows.Add(drNew)
      nCount += 1
    Next

    gDB.UpdateDataTable(oViewSlaveDA, oViewSlaveDt)

    gfMain.NotifyViewChanged(viewId, ViewHandler.FORM_CONTROL_NO_SLAVE_ID)
  End Sub

  ''' <summary>
  ''' With the unscaled values 10, 269 and 125, position 2 gives (289, 10) and position 4 gives
  ''' (10, 145).
  ''' </summary>
  Private Shared Function GetDefaultPosition(ByVal positionNumber As Integer) As Point
    Dim pt As New Point

    ' Converts to a 0-based index so column is index Mod 3 and row is index \ 3.
    positionNumber -= 1

    pt.X = GetControlMarginWidth() + (positionNumber Mod 3) * (GetControlMarginWidth() + GetControlPanelWidth())
    pt.Y = GetControlMarginWidth() + ((positionNumber - positionNumber Mod 3) \ 3) * (GetControlMarginWidth() + GetControlPanelHeight())
    Return pt
  End Function
#End Region

#Region " Display Mode Slavepanel Size "
  ''' <summary>
  ''' Returns the Height and Width of a SlavePanel by DisplayMode (DPI Independant!)
  ''' </summary>
  ''' <param name="nDisplayMode">The DisplayMode</param>
  ''' <returns>The SlavePanelSize</returns>
  Public Shared Function GetSlavePanelSize(ByVal nDisplayMode As SlaveDisplayMode) As System.Drawing.Size
    Dim nAdditionalHeight As Integer = GetAdditionalTitleHeight(nDisplayMode)

    ' OEE3in1, OEE3in1mono and Classic have fixed sizes and ignore the additional title height.
    Select Case nDisplayMode
      Case SlaveDisplayMode.StandardBigSizeTwoLevels
        Return UtilOld.DpiXY(gfMain, New System.Drawing.Size(430, 254 + nAdditionalHeight))
      Case SlaveDisplayMode.StandardSmallSizeSingleLamp
        Return UtilOld.DpiXY(gfMain, New System.Drawing.Size(125, 125 + nAdditionalHeight))
      Case SlaveDisplayMode.ErrorSymbolSmallSize
        Return UtilOld.DpiXY(gfMain, New System.Drawing.Size(30, 30))
      Case SlaveDisplayMode.StandardSmallSizeSingleLamp_MouseOver
        Return UtilOld.DpiXY(gfMain, New System.Drawing.Size(150, 30))
      Case SlaveDisplayMode.StandardBigSizeSingleLamp
        Return UtilOld.DpiXY(gfMain, New System.Drawing.Size(249, 249 + nAdditionalHeight))
      Case SlaveDisplayMode.StandardSmallSizeFourLevels
        Return UtilOld.DpiXY(gfMain, New System.Drawing.Size(110, 233))
      Case SlaveDisplayMode.StandardWithAdditionalTitleSmallSizeTwoLevels
        Return UtilOld.DpiXY(gfMain, New System.Drawing.Size(125, 125 + nAdditionalHeight))
      ' The default 269 x 125 equals the control panel size used for reset layouts.
      Case Else
        'default size of all displaymodes (269 x 125)
        Return UtilOld.DpiXY(gfMain, New System.Drawing.Size(269, 125 + nAdditionalHeight))
    End Select
  End Function

  ''' <summary>
  ''' Classic and Document use 42, NoDisplayMode, Melody and ProductiveSimple use 21, all other
  ''' modes 0.
  ''' </summary>
  Public Shared Function GetLineHeight(ByVal nDisplayMode As SlaveDisplayMode) As Integer
    If nDisplayMode = SlaveDisplayMode.StandardSmallSizeFourLevels Then
      Return UtilOld.DpiY(gfMain, 42)
    ElseIf nDisplayMode = SlaveDisplayMode.StandardSmallSizeTwoLevels Or nDisplayMode = SlaveDisplayMode.CounterSmallSize Or nDisplayMode = SlaveDisplayMode.StandardWithAdditionalTitleSmallSizeTwoLevels Then
      Return UtilOld.DpiY(gfMain, 21)
    ElseIf nDisplayMode = SlaveDisplayMode.StandardBigSizeTwoLevels Then
      Return UtilOld.DpiY(gfMain, 42)
    Else
      'for all other display modes no line was drawn
      Return UtilOld.DpiY(gfMain, 0)
    End If
  End Function

  ''' <summary>
  ''' Classic returns 19 here, though its size in GetSlavePanelSize does not include it.
  ''' </summary>
  Public Shared Function GetAdditionalTitleHeight(ByVal nDisplayMode As SlaveDisplayMode) As Integer

    If nDisplayMode = SlaveDisplayMode.StandardBigSizeSingleLamp Then
      Return UtilOld.DpiY(gfMain, 35)
    ElseIf nDisplayMode = SlaveDisplayMode.StandardSmallSizeSingleLamp Then
      Return UtilOld.DpiY(gfMain, 19)
    ElseIf nDisplayMode = SlaveDisplayMode.StandardWithAdditionalTitleSmallSizeTwoLevels Then
      Return UtilOld.DpiY(gfMain, 19)
    ElseIf nDisplayMode = SlaveDisplayMode.StandardSmallSizeFourLevels Then
      Return UtilOld.DpiY(gfMain, 19)
    Else
      'for all other display modes no additional title height
      Return UtilOld.DpiY(gfMain, 0)
    End If

  End Function

#End Region


End Class
