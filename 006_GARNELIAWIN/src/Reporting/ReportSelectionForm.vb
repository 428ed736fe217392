' A two-page dialog where the user picks one report provider with radio buttons and, for providers
' that implement IFieldSelectionUI, then chooses fields on a second page. The constructor builds
' one row of radio, description label and picture per provider and sizes page one to fit them. It
' then checks the default row and has each field-selecting provider load its stored field
' selection. OK and Cancel change meaning with CurrentPage, and SetDialogState relabels them after
' every page change or selection change. After the dialog closes, the caller reads the chosen
' provider from SelectedProvider.
Namespace Reporting
Public Class ReportSelectionForm

#Region " private fields and constants "

   ''' <summary>
   ''' Holds one provider's row controls and sizes; TextWidth and PictureWidth start as the row's
   ''' own measurements and are then overwritten by LoadProviders with the widest values, so all
   ''' rows line up.
   ''' </summary>
   Private Class ReportSelectionItem
      Public Property Provider As ReportProvider
      Public Property Radio As DevExpress.XtraEditors.CheckEdit
      Public Property Label As DevExpress.XtraEditors.LabelControl
      Public Property Picture As System.Windows.Forms.PictureBox
      Public Property TextWidth As Integer
      Public Property PictureWidth As Integer
      Public Property Height As Integer
      Public Property Width As Integer
   End Class

   ''' <summary>
   ''' Set while code changes check states, so that chk2SelectAll_CheckedChanged and
   ''' lst2Fields_ItemCheck return early instead of feeding changes back into each other.
   ''' </summary>
   Private IgnoreCheckChanged As Boolean = False

   Private Property ListItems As List(Of ReportSelectionItem)

   ''' <summary>
   ''' Starts as the constructor's defaultProvider and is replaced only when OK is pressed on page
   ''' one.
   ''' </summary>
   Public Property SelectedProvider As ReportProvider

   ''' <summary>
   ''' Left and top margin of the rows inside grpData; LoadProviders also uses X as the right margin
   ''' and Y as the bottom margin.
   ''' </summary>
   Private StartTopLeft As Point = New Point(16, 22)
   Private Const OptLblSpacing As Integer = 3
   Private Const LabelIndent As Integer = 20
   Private Const ItemSpacing As Integer = 10
   Private Const TextImageSpacing As Integer = 8
   Private Const MinWindowWidth As Integer = 300

   Private CurrentPage As PageEnum = PageEnum.Page1ReportSelection

   Private Enum PageEnum
      Page1ReportSelection = 0
      Page2FieldSelection = 1
   End Enum

#End Region

#Region " constructor "

   Public Sub New(providers As ReportProvider(), defaultProvider As ReportProvider)
      MyBase.New()

      ' This call is required by the Windows Form Designer.
      InitializeComponent()

      TranslateControls()

      ' Both pages share the origin; LoadPage decides which one is visible.
      page1ReportSelection.Location = New Point(0, 0)
      page2FieldSelection.Location = New Point(0, 0)

      SelectedProvider = defaultProvider
      ' LoadProviders must run before the default lookup, since it fills ListItems; with an empty
      ' providers array its Max calls throw InvalidOperationException.
      LoadProviders(providers)

      ' If defaultProvider is Nothing or not in the list, the first row is used; the same provider
      ' instance passed twice makes SingleOrDefault throw.
      Dim defaultItem = (From qItem In ListItems Where qItem.Provider Is defaultProvider).SingleOrDefault

      If defaultItem Is Nothing Then
         defaultItem = ListItems(0)
      End If

      ' Checking the radio raises CheckedChanged, which runs SetDialogState while CurrentPage is
      ' still page one.
      defaultItem.Radio.Checked = True

      ' Stored selections are loaded once here, before page two can read them through
      ' GetSelectedFields.
      For Each fieldUI In From qItem In providers Where TypeOf qItem Is IFieldSelectionUI Select CType(qItem, IFieldSelectionUI)
         fieldUI.LoadFieldSelection()
      Next

      LoadPage(PageEnum.Page1ReportSelection)

   End Sub

#End Region

#Region " private methods "

   Private Sub LoadPage(page As PageEnum)
      If page = PageEnum.Page1ReportSelection Then
         ' The client area is the page plus the bottom panel holding the OK and Cancel buttons.
         Me.ClientSize = New System.Drawing.Size(Me.page1ReportSelection.Size.Width, Me.page1ReportSelection.Size.Height + Me.panBottom.Height)
      ElseIf page = PageEnum.Page2FieldSelection Then
         ' Page two is rebuilt each time it is shown, so it reflects the provider's current
         ' selected fields.
         LoadPage2Content()
         Me.ClientSize = New System.Drawing.Size(Me.page2FieldSelection.Size.Width, Me.page2FieldSelection.Size.Height + Me.panBottom.Height)
      End If

      page1ReportSelection.Visible = (page = PageEnum.Page1ReportSelection)
      page2FieldSelection.Visible = (page = PageEnum.Page2FieldSelection)

      CurrentPage = page

      SetDialogState()
   End Sub

   Private Sub LoadPage2Content()
      Dim checkedItems As New List(Of DevExpress.XtraEditors.Controls.CheckedListBoxItem)()
      ' Only reached for a provider that implements IFieldSelectionUI, because cmdOK_Click checks
      ' this before loading page two.
      Dim fieldUI = TryCast(GetSelectedProvider(), IFieldSelectionUI)
      Dim fields As List(Of FieldMap) = fieldUI.GetAvailableFields()

      ' fields
      For Each field As FieldMap In fields
         Dim f = field

         Dim checkListItem = New DevExpress.XtraEditors.Controls.CheckedListBoxItem(f)

         ' check selected fields
         If fieldUI.GetSelectedFields().Where(Function(qItem) qItem.PropertyName = f.PropertyName).Count() > 0 Then
            checkListItem.CheckState = CheckState.Checked
         End If

         checkedItems.Add(checkListItem)
      Next

      ' set checklistbox datasource
      lst2Fields.DataSource = checkedItems

      ' check items
      For Each value In (From qItem In checkedItems Where qItem.CheckState = CheckState.Checked)

         ' The index in checkedItems equals the row index in lst2Fields because that list is the
         ' data source.
         Dim i = checkedItems.IndexOf(value)

         lst2Fields.SetItemChecked(i, True)
      Next
   End Sub

   Private Sub SetDialogState()
      If CurrentPage = PageEnum.Page1ReportSelection Then
         SetCancelButton()

         If IsFieldSelectionProvider(GetSelectedProvider()) Then
            SetNextButton()
         Else
            SetCloseButton()
         End If
      ElseIf CurrentPage = PageEnum.Page2FieldSelection Then
         ' Setting chk2SelectAll here would otherwise raise its CheckedChanged and push the state
         ' back into every list item.
         IgnoreCheckChanged = True
         Try
            ' With 3 fields of which 2 are checked, neither test holds, so the box becomes
            ' Indeterminate, which needs AllowGrayed; with no fields AllFieldsChecked returns True
            ' and the box shows Checked.
            If AllFieldsChecked() Then
               chk2SelectAll.Properties.AllowGrayed = False
               chk2SelectAll.CheckState = CheckState.Checked

            ElseIf AllFieldsUnchecked() Then
               chk2SelectAll.Properties.AllowGrayed = False
               chk2SelectAll.CheckState = CheckState.Unchecked

            Else
               chk2SelectAll.Properties.AllowGrayed = True
               chk2SelectAll.CheckState = CheckState.Indeterminate
            End If
         Finally
            IgnoreCheckChanged = False
         End Try


         ' On page two Cancel becomes a back button, and OK finishes the dialog.
         SetCloseButton()
         SetPreviousButton()
      End If
   End Sub

   ''' <summary>
   ''' Returns True for an empty list.
   ''' </summary>
   Private Function AllFieldsChecked() As Boolean
      For i = 0 To lst2Fields.ItemCount - 1
         If lst2Fields.GetItemCheckState(i) <> CheckState.Checked Then
            Return False
         End If
      Next

      Return True
   End Function

   Private Function AllFieldsUnchecked() As Boolean
      For i = 0 To lst2Fields.ItemCount - 1
         If lst2Fields.GetItemCheckState(i) <> CheckState.Unchecked Then
            Return False
         End If
      Next

      Return True
   End Function

   Private Sub SetNextButton()
      ' Captions go through _T for translation; Text and TextBottom form a two-line caption.
      panOK.Text = _T("Weiter")
      panOK.TextBottom = _T("Ok")
      cmdOK.Image = UIImageCache.Instance.next22xp
   End Sub

   Private Sub SetCloseButton()
      panOK.Text = _T("Ok")
      panOK.TextBottom = _T("Generieren")
      cmdOK.Image = UIImageCache.Instance.Ok32x32
   End Sub

   Private Sub SetPreviousButton()
      panCancel.Text = _T("Zurück")
      panCancel.TextBottom = _T("Abbrechen")
      cmdCancel.Image = UIImageCache.Instance.previous22xp
   End Sub

   Private Sub SetCancelButton()
      panCancel.Text = _T("Abbrechen")
      panCancel.TextBottom = _T("Schließen")
      cmdCancel.Image = UIImageCache.Instance.cancel22xp
   End Sub

   Private Sub TranslateControls()
      TranslateProperty(Me.Text)
      TranslateProperty(lblStep1.Text)
      TranslateProperty(grpData.Text)
      TranslateProperty(grpColumnSelection.Text)
      TranslateProperty(lblColumnSelection.Text)
      TranslateProperty(chk2SelectAll.Text)
   End Sub

   Private Sub LoadProviders(providers As ReportProvider())
      ' itemsTop accumulates each row height plus ItemSpacing while the rows are placed.
      Dim itemsTop As Integer = StartTopLeft.Y
      Me.ListItems = PrepareReportSelectionItems(providers)

      ' determine greatest required widths
      Dim maxTextWidth As Integer = Me.ListItems.Select(Function(qItem) qItem.TextWidth).Max()
      Dim maxPictureWidth As Integer = Me.ListItems.Select(Function(qItem) qItem.PictureWidth).Max()

      ' ensure minimum with is reached
      If maxTextWidth + maxPictureWidth < MinWindowWidth Then
         maxTextWidth = MinWindowWidth - maxPictureWidth
      End If

      ' justify the controls inside
      For Each item In Me.ListItems
         item.TextWidth = maxTextWidth
         item.PictureWidth = maxPictureWidth
         item.Width = item.TextWidth + item.PictureWidth
      Next

      ' place the controls to the window
      For Each item In Me.ListItems
         PlaceItemControls(item, itemsTop)

         itemsTop += item.Height + ItemSpacing
      Next

      ' The group is as wide as the widest row with the left margin repeated on the right; the
      ' page then adds grpData.Left on both sides.
      grpData.Width = StartTopLeft.X + Me.ListItems.Max(Function(qItem) qItem.Width) + StartTopLeft.X

      Me.page1ReportSelection.Width = 2 * grpData.Left + grpData.Width

      ' itemsTop carries one trailing ItemSpacing, which is removed; for two rows 40 high,
      ' itemsTop is 22+50+50=122 and the height is 122+22-10=134.
      grpData.Height = itemsTop + StartTopLeft.Y - ItemSpacing
      Me.page1ReportSelection.Height = grpData.Top + grpData.Height + grpData.Left
   End Sub

   Private Sub PlaceItemControls(item As ReportSelectionItem, top As Integer)
      item.Radio.Top = top
      ' The description sits below the radio with an OptLblSpacing gap.
      item.Label.Top = item.Radio.Top + item.Radio.Height + OptLblSpacing

      ' vertically center the picture
      item.Picture.Top = top + (item.Height - item.Picture.Height) / 2

      ' place it after the text/option
      item.Picture.Left = item.TextWidth + TextImageSpacing + StartTopLeft.X

      ' add to window
      grpData.Controls.Add(item.Radio)
      grpData.Controls.Add(item.Label)
      grpData.Controls.Add(item.Picture)
   End Sub

   Private Function PrepareReportSelectionItems(providers As ReportProvider()) As List(Of ReportSelectionItem)
      Dim items As New List(Of ReportSelectionItem)

      For Each provider As ReportProvider In providers
         items.Add(PrepareReportSelectionItem(provider))
      Next

      Return items
   End Function

   Private Function PrepareReportSelectionItem(provider As ReportProvider) As ReportSelectionItem
      Dim selItem = New ReportSelectionItem()

      ' Every provider must implement IReportSelectionUI; otherwise DirectCast throws
      ' InvalidCastException.
      Dim reportSelectionUI = DirectCast(provider, IReportSelectionUI)

      Dim optHead As New DevExpress.XtraEditors.CheckEdit()
      optHead.Left = StartTopLeft.X
      optHead.Text = reportSelectionUI.Title
      ' The shared RadioGroupIndex makes the radios of all rows mutually exclusive.
      optHead.Properties.RadioGroupIndex = 1
      optHead.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Radio
      ' Each selection change relabels OK as Next or Ok, depending on whether the new provider
      ' supports field selection.
      AddHandler optHead.CheckedChanged, AddressOf ReportRadio_CheckedChanged

      Dim optDetail As New DevExpress.XtraEditors.LabelControl()
      optDetail.Left = StartTopLeft.X + LabelIndent
      optDetail.Text = reportSelectionUI.Description
      optDetail.Font = New System.Drawing.Font(optDetail.Font.FontFamily, 7)

      Dim picReport As New System.Windows.Forms.PictureBox
      picReport.SizeMode = PictureBoxSizeMode.AutoSize
      picReport.Image = reportSelectionUI.Image

      ' Sizes are measured from text and font before the controls are placed in grpData.
      Dim radioSize = optHead.CalcBestSize()
      Dim lblSize = optDetail.CalcBestSize()

      ' how much is required in width and height?
      optHead.Size = radioSize
      optDetail.Size = lblSize

      ' create and return the item
      selItem.Provider = provider
      selItem.Radio = optHead
      selItem.Label = optDetail
      selItem.Picture = picReport
      ' Example: radio 120 wide, label 150 wide plus indent 20, gives a text width of 170.
      selItem.TextWidth = {optHead.Width, LabelIndent + optDetail.Width}.Max()
      selItem.PictureWidth = TextImageSpacing + picReport.Width
      selItem.Width = selItem.TextWidth + selItem.PictureWidth

      Dim calculatedHeight As Integer = radioSize.Height + lblSize.Height + OptLblSpacing
      ' The row is as tall as the stacked radio and label or the picture, whichever is larger.
      selItem.Height = {calculatedHeight, picReport.Height}.Max()

      Return selItem
   End Function

   Private Function IsFieldSelectionProvider(provider As ReportProvider) As Boolean
      Return TypeOf provider Is IFieldSelectionUI
   End Function

   Private Function GetSelectedProvider() As ReportProvider
      ' Single needs exactly one checked radio; the shared radio group allows at most one, and the
      ' constructor checks one.
      Return (From qItem In ListItems
              Where qItem.Radio.Checked).Select(Function(qItem) qItem.Provider).Single()
   End Function

   Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
      If CurrentPage = PageEnum.Page1ReportSelection Then
         ' set provider to report selected
         Me.SelectedProvider = GetSelectedProvider()

         If IsFieldSelectionProvider(Me.SelectedProvider) Then
            LoadPage(PageEnum.Page2FieldSelection)

            lst2Fields.Focus()
         Else
            Me.DialogResult = DialogResult.OK
            Me.Close()
         End If
      ElseIf CurrentPage = PageEnum.Page2FieldSelection Then
         ' Page two's choices are stored before the dialog closes with OK.
         UpdateFieldSelection()

         Me.DialogResult = DialogResult.OK
         Me.Close()
      Else
         ' Only the two defined pages are handled.
         Throw New ArgumentException()
      End If
      
   End Sub

   ''' <summary>
   ''' Reads the FieldMap values of checked rows, hands them to SelectedProvider and persists them;
   ''' SelectedProvider was set when page one's OK was pressed.
   ''' </summary>
   Private Sub UpdateFieldSelection()
      Dim fieldSelectionUI As IFieldSelectionUI = TryCast(Me.SelectedProvider, IFieldSelectionUI)

      Dim selectedFields As New List(Of FieldMap)()

      For i = 0 To lst2Fields.ItemCount - 1
         If lst2Fields.GetItemChecked(i) Then
            selectedFields.Add(DirectCast(lst2Fields.GetItem(i).Value, FieldMap))
         End If
      Next

      ' update provider fields
      fieldSelectionUI.SetSelectedFields(selectedFields)

      ' save to config
      fieldSelectionUI.SaveFieldSelection()
   End Sub

   Private Sub ReportRadio_CheckedChanged(sender As Object, e As EventArgs)
      SetDialogState()
   End Sub

   Private Sub ReportSelectionForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
      ' Escape closes with Cancel from either page, without storing the field selection.
      If e.KeyCode = Keys.Escape Then
         Me.DialogResult = DialogResult.Cancel
         Me.Close()
      End If
   End Sub

   Private Sub ReportSelectionForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
      Try
         ' Any failure to save the window position is rethrown and reaches the caller of Close.
         GARNELIA.WIN.Configuration.SaveWindowPos(Me)
      Catch ex As Exception
         Throw
      End Try
   End Sub

   Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
      If CurrentPage = PageEnum.Page1ReportSelection Then
         Me.DialogResult = DialogResult.Cancel
         Me.Close()
      ElseIf CurrentPage = PageEnum.Page2FieldSelection Then
         ' Going back still stores the field choices, so they reappear when page two is rebuilt.
         UpdateFieldSelection()

         LoadPage(PageEnum.Page1ReportSelection)
      Else
         Throw New ArgumentException()
      End If

   End Sub

   Private Sub chk2SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chk2SelectAll.CheckedChanged
      ' Ignores changes made by SetDialogState while it syncs the box to the list.
      If IgnoreCheckChanged Then Return

      Dim checkAll As Boolean
      If chk2SelectAll.CheckState = CheckState.Checked Then
         checkAll = True
      ElseIf chk2SelectAll.CheckState = CheckState.Unchecked Then
         checkAll = False

      Else
         ' Indeterminate leaves the list unchanged.
         Return
      End If

      IgnoreCheckChanged = True
      Try
         For i = 0 To lst2Fields.ItemCount - 1
            lst2Fields.SetItemCheckState(i, If(checkAll, CheckState.Checked, CheckState.Unchecked))
         Next

      Finally
         IgnoreCheckChanged = False
      End Try

      ' Resyncs the box, which also turns AllowGrayed off once all or none of the fields are
      ' checked.
      SetDialogState()
   End Sub

   Private Sub lst2Fields_ItemCheck(sender As Object, e As DevExpress.XtraEditors.Controls.ItemCheckEventArgs) Handles lst2Fields.ItemCheck
      ' Skips checks made by the select-all loop, which calls SetDialogState itself once
      ' afterward.
      If IgnoreCheckChanged Then Return

      SetDialogState()
   End Sub

   Private Sub ReportSelectionForm_Load(sender As Object, e As EventArgs) Handles Me.Load
      Try
         ' Restores the stored window position before the form is shown; failures are rethrown.
         GARNELIA.WIN.Configuration.LoadWindowPos(Me)
      Catch ex As Exception
         Throw
      End Try

   End Sub

#End Region

End Class
End Namespace
