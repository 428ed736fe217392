Imports GARNELIA.WIN.DB.DTO
Imports GARNELIA.WIN.DTO

''' <summary>
''' A dialog of labelled fields, one under the other, with OK and Abbrechen. OK closes it only when
''' ValidateInput agrees.
''' </summary>
Public Class EditDialogBase
    Inherits Form

    ''' <summary>
    ''' btnOk has no DialogResult of its own, so a click does not close the form; btnOk_Click sets
    ''' DialogResult.OK only after ValidateInput returns True, and until then the dialog stays open.
    ''' </summary>
    Protected WithEvents btnOk As New Button With {.Text = Translate._T("OK"), .Name = "btnOk"}
    ''' <summary>
    ''' The Cancel result closes the modal dialog without running ValidateInput, and because it is
    ''' also the CancelButton, pressing Escape does the same.
    ''' </summary>
    Protected btnCancel As New Button With {.Text = Translate._T("Abbrechen"), .Name = "btnCancel", .DialogResult = DialogResult.Cancel}
    ''' <summary>
    ''' Y coordinate of the next field row; it starts at 12 and AddField advances it, so fields
    ''' stack in the order AddField is called.
    ''' </summary>
    Private mTop As Integer = 12

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        ' Enter triggers btnOk's Click, so it passes through the same validation as a mouse click.
        AcceptButton = btnOk
        CancelButton = btnCancel
        Controls.AddRange({btnOk, btnCancel})
    End Sub

    ''' <summary>
    ''' Field initializers in derived classes call this, and in VB they run after the base
    ''' constructor, so the buttons already exist. Each call relayouts the buttons and the client
    ''' size, so the last field decides them. Example: a first field of height 22 at mTop 12 moves
    ''' mTop to 42, the buttons to y 50 and the client height to 86. The label sits 3 pixels lower
    ''' to line up with the control's text.
    ''' </summary>
    Protected Function AddField(Of T As Control)(caption As String, ctl As T, Optional height As Integer = 22) As T
        Controls.Add(New Label With {.Text = caption, .Location = New Point(12, mTop + 3), .Size = New Size(140, 20)})
        ctl.Location = New Point(156, mTop)
        ctl.Size = New Size(240, height)
        Controls.Add(ctl)
        mTop += height + 8
        btnOk.Location = New Point(236, mTop + 8)
        btnCancel.Location = New Point(321, mTop + 8)
        ClientSize = New Size(408, mTop + 44)
        Return ctl
    End Function

    ''' <summary>
    ''' Overrides show their own message and return False to keep the dialog open with the input
    ''' intact.
    ''' </summary>
    Protected Overridable Function ValidateInput() As Boolean
        Return True
    End Function

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        If Not ValidateInput() Then Return
        DialogResult = DialogResult.OK
    End Sub
End Class

''' <summary>
''' Creates or edits a marker template (name, text, colour).
''' </summary>
Public Class frmEditMarkerTemplate
    Inherits EditDialogBase

    Private ReadOnly txtName As TextBox = AddField(Translate._T("Name"), New TextBox With {.Name = "txtName"})
    Private ReadOnly txtText As TextBox = AddField(Translate._T("Text"), New TextBox With {.Name = "txtText"})
    ''' <summary>
    ''' Red is the colour a new template gets; ShowDialog overwrites it only for a marker that has
    ''' an Id.
    ''' </summary>
    Private ReadOnly btnColor As Button = AddField(Translate._T("Farbe"), New Button With {.Name = "btnColor", .BackColor = Color.Red})

    Public Sub New()
        Text = Translate._T("Markierungsvorlage")
        ' The button's BackColor is the only place the chosen colour is held; a cancelled
        ' ColorDialog leaves it unchanged.
        AddHandler btnColor.Click, Sub()
                                       Using dlg As New ColorDialog With {.Color = btnColor.BackColor}
                                           If dlg.ShowDialog(Me) = DialogResult.OK Then btnColor.BackColor = dlg.Color
                                       End Using
                                   End Sub
    End Sub

    ''' <summary>
    ''' With no marker given, a fresh MarkerTemplateProperties is filled and saved as a new
    ''' template. Cancel returns False and neither changes nor saves the marker; OK writes the
    ''' fields back into the caller's object before saving it.
    ''' </summary>
    Public Overloads Function ShowDialog(marker As MarkerTemplateProperties, owner As IWin32Window) As Boolean
        If marker Is Nothing Then marker = New MarkerTemplateProperties
        txtName.Text = marker.Name
        txtText.Text = marker.Text
        If marker.Id.HasValue Then btnColor.BackColor = marker.Color
        If MyBase.ShowDialog(owner) <> DialogResult.OK Then Return False
        marker.Name = txtName.Text
        marker.Text = txtText.Text
        marker.Color = btnColor.BackColor
        gApp.BO.MarkerTemplate.Save(marker)
        Return True
    End Function

    Protected Overrides Function ValidateInput() As Boolean
        ' A name of only spaces is rejected, but a valid name is saved as typed, untrimmed.
        If txtName.Text.Trim() <> "" Then Return True
        GlobalFunctions.MsgBox(Translate._T("Bitte geben Sie einen Namen ein."), MsgBoxStyle.Exclamation, gsAppTitle)
        Return False
    End Function
End Class

''' <summary>
''' Marks a time range of a slave's runtime with a marker template and a text (table slaveStateMarker).
''' </summary>
Public Class frmSlaveStateMarker
    Inherits EditDialogBase

    ''' <summary>
    ''' DropDownList allows only the loaded templates, and nothing is selected at first.
    ''' </summary>
    Protected ReadOnly cboTemplate As ComboBox = AddField(Translate._T("Vorlage"), New ComboBox With {.Name = "cboTemplate", .DropDownStyle = ComboBoxStyle.DropDownList})
    Protected ReadOnly txtText As TextBox = AddField(Translate._T("Text"), New TextBox With {.Name = "txtText", .Multiline = True}, 60)
    Protected ReadOnly dtStart As DateTimePicker = AddField(Translate._T("Beginn"), New DateTimePicker With {.Name = "dtStart", .Format = DateTimePickerFormat.Custom, .CustomFormat = "dd.MM.yyyy HH:mm:ss"})
    Protected ReadOnly dtEnd As DateTimePicker = AddField(Translate._T("Ende"), New DateTimePicker With {.Name = "dtEnd", .Format = DateTimePickerFormat.Custom, .CustomFormat = "dd.MM.yyyy HH:mm:ss"})

    Public Sub New()
        Text = Translate._T("Markierung")
        ' Templates are loaded once per dialog, sorted by DisplayOrder; the items are the template
        ' objects themselves, shown by Name.
        cboTemplate.Items.AddRange(gApp.BO.MarkerTemplate.GetAll().OrderBy(Function(t) t.DisplayOrder).ToArray())
        cboTemplate.DisplayMember = "Name"
        ' The template's text is copied only into an empty box, so text passed to CreateMarker or
        ' loaded by EditMarker is kept when a template is chosen.
        AddHandler cboTemplate.SelectedIndexChanged, Sub() If txtText.Text = "" Then txtText.Text = DirectCast(cboTemplate.SelectedItem, MarkerTemplateProperties).Text
    End Sub

    ''' <summary>
    ''' An id of 0 inserts a row and returns the id the database assigned; any other id updates that
    ''' row and returns it unchanged. slaveId is used only by the insert.
    ''' </summary>
    Protected Function SaveMarker(id As Integer, slaveId As Integer) As Integer
        Dim template = TryCast(cboTemplate.SelectedItem, MarkerTemplateProperties)
        ' The colour is stored as hex RGB with alpha masked off: opaque red, FFFF0000, becomes
        ' "FF0000". Hex drops leading zeros, so 0x0000FF is stored as "FF". Without a template
        ' "FF0000" is written.
        Dim color = If(template Is Nothing, "FF0000", Hex(template.Color.ToArgb() And &HFFFFFF))
        ' With no template selected, the column receives NULL.
        Dim templateId As Object = If(template Is Nothing, CObj(DBNull.Value), template.Id.Value)
        If id = 0 Then
            gDB.Execute(Translate._C("INSERT INTO [slaveStateMarker] ([slaveId],[datStart],[datEnd],[markerTemplateId],[text],[color]) VALUES (?,?,?,?,?,?)"),
                        slaveId, Data.ToolBox.SqlFormatDateTime(dtStart.Value), Data.ToolBox.SqlFormatDateTime(dtEnd.Value), templateId, txtText.Text, color)
            ' Read right after the INSERT on the same gDB, so it returns that insert's id.
            Return gDB.GetLastInsertId()
        End If
        gDB.Execute(Translate._C("UPDATE [slaveStateMarker] SET [datStart]=?,[datEnd]=?,[markerTemplateId]=?,[text]=?,[color]=? WHERE [id]=?"),
                    Data.ToolBox.SqlFormatDateTime(dtStart.Value), Data.ToolBox.SqlFormatDateTime(dtEnd.Value), templateId, txtText.Text, color, id)
        Return id
    End Function

    ''' <summary>Returns the new marker's id, -1 when cancelled.</summary>
    Public Function CreateMarker(slaveId As Integer, text As String, startDate As Date, endDate As Date, owner As IWin32Window) As Integer
        ' Fields are prefilled before the dialog opens; cancelling returns -1 and writes nothing.
        txtText.Text = text
        dtStart.Value = startDate
        dtEnd.Value = endDate
        If MyBase.ShowDialog(owner) <> DialogResult.OK Then Return -1
        Return SaveMarker(0, slaveId)
    End Function

    Public Function EditMarker(id As Integer, owner As IWin32Window) As Boolean
        ' A missing row returns False without showing the dialog.
        Dim dr = gDB.GetDataRow(Translate._C("SELECT * FROM [slaveStateMarker] WHERE [id]=?"), id)
        If dr Is Nothing Then Return False
        ' A NULL text becomes empty, so selecting the stored template below fills in that
        ' template's text through the SelectedIndexChanged handler.
        txtText.Text = If(IsDBNull(dr("text")), "", CStr(dr("text")))
        dtStart.Value = CDate(dr("datStart"))
        dtEnd.Value = CDate(dr("datEnd"))
        ' If the stored template is no longer in the list, nothing is selected, and saving then
        ' writes a NULL template and the colour "FF0000".
        For Each t As MarkerTemplateProperties In cboTemplate.Items
            If Not IsDBNull(dr("markerTemplateId")) AndAlso t.Id = CInt(dr("markerTemplateId")) Then cboTemplate.SelectedItem = t
        Next
        If MyBase.ShowDialog(owner) <> DialogResult.OK Then Return False
        ' The UPDATE does not touch slaveId, so 0 is passed.
        SaveMarker(id, 0)
        Return True
    End Function

    Protected Overrides Function ValidateInput() As Boolean
        ' The comparison is strict: equal start and end times are rejected.
        If dtStart.Value < dtEnd.Value Then Return True
        GlobalFunctions.MsgBox(Translate._T("Der Beginn muss vor dem Ende liegen."), MsgBoxStyle.Exclamation, gsAppTitle)
        Return False
    End Function
End Class

''' <summary>
''' The same marker dialog with large fields for touch screens.
''' </summary>
Public Class frmSlaveStateMarkerTouchUI
    Inherits frmSlaveStateMarker

    Public Sub New()
        ' Child controls without their own font inherit this larger size from the form.
        Font = New Font(Font.FontFamily, 14)
    End Sub

    ''' <summary>
    ''' CreateMarker's -1 for a cancelled dialog becomes False.
    ''' </summary>
    Public Overloads Function ShowDialog(slaveId As Integer, text As String, startDate As Date, endDate As Date, owner As IWin32Window) As Boolean
        Return CreateMarker(slaveId, text, startDate, endDate, owner) <> -1
    End Function
End Class

''' <summary>
''' Sets the configuration password: the current one first (where one is set), then the new one twice.
''' </summary>
Public Class frmChangePassword
    Inherits EditDialogBase

    Private ReadOnly txtCurrent As TextBox = AddField(Translate._T("Aktuelles Passwort"), New TextBox With {.Name = "txtCurrent", .UseSystemPasswordChar = True})
    Private ReadOnly txtNew As TextBox = AddField(Translate._T("Neues Passwort"), New TextBox With {.Name = "txtNew", .UseSystemPasswordChar = True})
    Private ReadOnly txtRepeat As TextBox = AddField(Translate._T("Wiederholung"), New TextBox With {.Name = "txtRepeat", .UseSystemPasswordChar = True})
    ''' <summary>
    ''' Holds the stored checksum that the typed current password is compared with; empty means no
    ''' password is set.
    ''' </summary>
    Private mCurrentChecksum As String

    Public Sub New()
        Text = Translate._T("Passwort ändern")
    End Sub

    ''' <summary>
    ''' currentPassword must be in checksum form, because ValidateInput compares it with
    ''' GetPasswordChecksum output. newPassword receives the checksum of the new text, not the text
    ''' itself, and is left unchanged on cancel.
    ''' </summary>
    Public Overloads Function ShowDialog(currentPassword As String, ByRef newPassword As String, owner As IWin32Window) As Boolean
        mCurrentChecksum = currentPassword
        ' With no password set, the field is disabled and ValidateInput skips its check.
        txtCurrent.Enabled = currentPassword <> ""
        If MyBase.ShowDialog(owner) <> DialogResult.OK Then Return False
        newPassword = PasswordUtil.GetPasswordChecksum(txtNew.Text)
        Return True
    End Function

    Protected Overrides Function ValidateInput() As Boolean
        Dim msg As String = Nothing
        ' The checks run in order (current password, empty new one, mismatch), and only the first
        ' failure is reported.
        If mCurrentChecksum <> "" AndAlso PasswordUtil.GetPasswordChecksum(txtCurrent.Text) <> mCurrentChecksum Then
            msg = Translate._T("Das aktuelle Passwort ist falsch.")
        ElseIf txtNew.Text = "" Then
            msg = Translate._T("Bitte geben Sie ein neues Passwort ein.")
        ElseIf txtNew.Text <> txtRepeat.Text Then
            msg = Translate._T("Die Passwörter stimmen nicht überein.")
        End If
        If msg Is Nothing Then Return True
        GlobalFunctions.MsgBox(msg, MsgBoxStyle.Exclamation, gsAppTitle)
        Return False
    End Function
End Class

''' <summary>
''' Names a new view, renames one, or copies one with its slaves under a new name.
''' </summary>
Public Class EditViewForm
    Inherits EditDialogBase

    Private ReadOnly txtName As TextBox = AddField(Translate._T("Name"), New TextBox With {.Name = "txtName"})
    Private ReadOnly mViewId As Integer
    Private ReadOnly mCopy As Boolean
    Private ReadOnly mMode As SaveDTOMode
    Private ReadOnly mService As Client.WinServiceClient

    Public Property ResultView As ViewInfo

    Public Sub New(viewId As Integer, copy As Boolean, name As String, mode As SaveDTOMode, service As Client.WinServiceClient)
        ' A copy takes precedence for the title; otherwise a viewId of 0 means a new view.
        Text = If(copy, Translate._T("Ansicht kopieren"), If(viewId = 0, Translate._T("Neue Ansicht"), Translate._T("Ansicht bearbeiten")))
        mViewId = viewId
        mCopy = copy
        mMode = mode
        mService = service
        txtName.Text = If(copy, Translate._T("Kopie von %1", name), name)
    End Sub

    Protected Overrides Function ValidateInput() As Boolean
        If txtName.Text.Trim() = "" Then
            GlobalFunctions.MsgBox(Translate._T("Bitte geben Sie einen Namen ein."), MsgBoxStyle.Exclamation, gsAppTitle)
            Return False
        End If
        ' The save happens inside validation, so the view is written before the dialog closes with
        ' OK. An exception from the service leaves DialogResult unset and the dialog open. A copy
        ' loads the source view and clears its Id, so it is saved like a new view under the new
        ' name.
        Dim view = If(mViewId = 0, New ViewInfo, mService.GetViewById(mViewId))
        If mCopy Then view.Id = 0
        view.Name = txtName.Text.Trim()
        ResultView = mService.SaveView(view, mMode, True)
        Return True
    End Function
End Class

''' <summary>
''' Chooses the shifts assigned to a slave from the available ones.
''' </summary>
Public Class EditShiftAssignmentsForm
    Inherits EditDialogBase

    Public Class EditShiftAssignmentOptions
        Public Property AvailableShifts As List(Of SlaveConfigShiftInfo)
        Public Property SelectedShifts As List(Of SlaveConfigShiftInfo)
    End Class

    Public Class EditShiftAssignmentResult
        Public Property Success As Boolean
        Public Property SelectedShifts As List(Of SlaveConfigShiftInfo)
    End Class

    ''' <summary>
    ''' CheckOnClick makes a single click toggle a shift.
    ''' </summary>
    Private ReadOnly lstShifts As CheckedListBox = AddField(Translate._T("Schichten"), New CheckedListBox With {.Name = "lstShifts", .CheckOnClick = True}, 160)

    Public Sub New()
        Text = Translate._T("Schichtzuordnung")
    End Sub

    Public Overloads Function ShowDialog(options As EditShiftAssignmentOptions, owner As IWin32Window) As EditShiftAssignmentResult
        lstShifts.DisplayMember = "ShiftName"
        For Each shift In options.AvailableShifts
            ' Shifts are matched by ShiftId, not by object identity, so equal shifts from
            ' different lists still come up checked.
            lstShifts.Items.Add(shift, options.SelectedShifts.Any(Function(s) s.ShiftId = shift.ShiftId))
        Next
        Dim result As New EditShiftAssignmentResult With {.Success = MyBase.ShowDialog(owner) = DialogResult.OK}
        ' The checked shifts are collected even after Cancel, so callers must check Success before
        ' using them.
        result.SelectedShifts = lstShifts.CheckedItems.Cast(Of SlaveConfigShiftInfo).ToList()
        Return result
    End Function
End Class

''' <summary>
''' The e-mail notification of a slave: which states of each tier send a mail (table configNotifySlaveState).
''' </summary>
Public Class frmNotifySlaveMailSettings
    Inherits EditDialogBase

    Private ReadOnly mService As Client.WinServiceClient
    Private ReadOnly mTiers As New List(Of CheckedListBox)
    ''' <summary>
    ''' The order matches the item texts added to each tier list, so item index i stands for
    ''' mStates(i).
    ''' </summary>
    Private ReadOnly mStates As NotifySlaveState() = {NotifySlaveState.On, NotifySlaveState.Blink, NotifySlaveState.Off, NotifySlaveState.ConnectionError}

    Public Sub New(service As Client.WinServiceClient)
        mService = service
        Text = Translate._T("E-Mail-Benachrichtigung")
        For n = 1 To 4
            Dim tier = AddField(Translate._T("Stufe %1", CStr(n)), New CheckedListBox With {.Name = "lstTier" & n, .CheckOnClick = True}, 70)
            tier.Items.AddRange({Translate._T("An"), Translate._T("Blinken"), Translate._T("Aus"), Translate._T("Verbindungsfehler")})
            mTiers.Add(tier)
        Next
    End Sub

    Public Sub ShowConfigForSlave(slaveId As Integer, owner As IWin32Window)
        ' slaveId is narrowed to Short; a value outside that range throws OverflowException.
        Dim config = mService.GetSlaveConfigById(CShort(slaveId)).NotifyMailConfig
        Dim values = {config.NotifyStatesTier1, config.NotifyStatesTier2, config.NotifyStatesTier3, config.NotifyStatesTier4}
        For n = 0 To 3
            For i = 0 To 3
                ' A tier with no configuration shows every state unchecked.
                mTiers(n).SetItemChecked(i, values(n) IsNot Nothing AndAlso (values(n).NotifyValue And mStates(i)) <> 0)
            Next
        Next
        If MyBase.ShowDialog(owner) <> DialogResult.OK Then Return
        ' Per tier, the values of the checked states are added: checking On and Off gives CInt(On)
        ' + CInt(Off). Each state is added at most once.
        Dim flags = mTiers.Select(Function(t) t.CheckedIndices.Cast(Of Integer).Sum(Function(i) CInt(mStates(i)))).ToArray()
        ' Deleting before inserting replaces the slave's row, and mail notification is always
        ' stored as on.
        gDB.Execute(Translate._C("DELETE FROM [configNotifySlaveState] WHERE [slaveId]=?"), slaveId)
        gDB.Execute(Translate._C("INSERT INTO [configNotifySlaveState] ([slaveId],[notifyStatesTier1],[notifyStatesTier2],[notifyStatesTier3],[notifyStatesTier4],[notifyMail]) VALUES (?,?,?,?,?,1)"),
                    slaveId, flags(0), flags(1), flags(2), flags(3))
        ' The service's cached slave configuration is reloaded after the write so that it uses the
        ' new flags.
        mService.CacheReloadSlaveConfig(slaveId)
    End Sub
End Class
