''' <summary>
''' Shows a modal dialog for one view's background image and zoom scale. ShowDialog loads the view
''' from gService by ID, sets the option buttons and fields from it, and returns True only when the
''' dialog ends with OK. The option buttons' CheckedChanged handlers route to CheckOptionsState,
''' which enables or locks the file and size inputs. mSaveConfig reloads the view by the stored ID,
''' checks the image file, writes both settings and saves. OK saves and then closes, while Accept
''' saves and leaves the dialog open. The window position is restored on Load and stored on
''' FormClosed.
''' </summary>
Public Class frmConfigBackground
    Private mnViewId As Integer
    ''' <summary>
    ''' Translated label text kept as a template, because ShowDialog overwrites the label with a
    ''' view-specific title.
    ''' </summary>
    Private msBackgroundTitle As String

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        TranslateControls()

        ' ShowDialog clamps the stored scale to this range before assigning it to the field's
        ' Value.
        txtSizeCustom.Maximum = Data.FieldDefinitions.MaxBackgroundImageZoom
        txtSizeCustom.Minimum = Data.FieldDefinitions.MinBackgroundImageZoom
    End Sub

    Private Sub TranslateControls()
        Translate.TranslateProperty(Me.Text)
        Translate.TranslateProperty(Me.grpSettings.Text)

        Translate.TranslateProperty(Me.lblBackgroundTitle.Text)
        Translate.TranslateProperty(Me.optNoBackground.Text)
        Translate.TranslateProperty(Me.optCustomBackground.Text)

        Translate.TranslateProperty(Me.lblSizeLabel.Text)
        Translate.TranslateProperty(Me.optSize100.Text)
        Translate.TranslateProperty(Me.optSizeCustom.Text)
        Translate.TranslateProperty(Me.lblSizeCustomUnit.Text)

        Translate.TranslateProperty(Me.cmpnClose.Text)
        Translate.TranslateProperty(Me.cmpnClose.TextBottom)

        Translate.TranslateProperty(Me.cmpnOk.Text)
        Translate.TranslateProperty(Me.cmpnOk.TextBottom)

        Translate.TranslateProperty(Me.cmpnAccept.Text)
        Translate.TranslateProperty(Me.cmpnAccept.TextBottom)

        ' Captured after translation so that every ShowDialog call formats from this template and
        ' never from an earlier title.
        msBackgroundTitle = Me.lblBackgroundTitle.Text
    End Sub

    ''' <summary>
    ''' Throws InvalidOperationException when gService has no view for the ID; the ID is kept in
    ''' mnViewId for mSaveConfig.
    ''' </summary>
    Public Overloads Function ShowDialog(nViewId As Integer, owner As IWin32Window) As Boolean
        Me.mnViewId = nViewId

        Dim viewInfo As DTO.ViewInfo = gService.GetViewById(nViewId)
        If viewInfo Is Nothing Then Throw New InvalidOperationException(Translate._C("Keine View für view ID %1 gefunden!", nViewId))

        ' Only a scale of exactly 100 selects the 100% option; every other stored value selects
        ' the custom size.
        If viewInfo.BackgroundImageScale = 100 Then
            optSize100.Checked = True
        Else
            optSizeCustom.Checked = True
        End If

        ' The custom field is filled even when 100% is selected, so a stored value below Minimum
        ' is shown as Minimum and one above Maximum as Maximum.
        Dim nScale As Integer = viewInfo.BackgroundImageScale
        If nScale < txtSizeCustom.Minimum Then
            nScale = txtSizeCustom.Minimum
        ElseIf nScale > txtSizeCustom.Maximum Then
            nScale = txtSizeCustom.Maximum
        End If
        txtSizeCustom.Value = nScale

        ' A path that is null, empty or whitespace counts as having no background.
        If Not String.IsNullOrWhiteSpace(viewInfo.BackgroundImage) Then
            optCustomBackground.Checked = True
            txtBackgroundFile.Text = viewInfo.BackgroundImage
        Else
            optNoBackground.Checked = True
            txtBackgroundFile.Text = ""
        End If

        Dim sName As String = viewInfo.NameWithoutHotkey
        ' View ID 0 gets a fixed translated name instead of its own name.
        If nViewId = 0 Then sName = Translate._T("Hauptansicht")
        Me.lblBackgroundTitle.Text = Translate._P(msBackgroundTitle, sName)

        If MyBase.ShowDialog(owner) = DialogResult.OK Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The path box turns read-only and the browse button is disabled unless the custom background
    ''' is chosen; the size field is enabled only for the custom size.
    ''' </summary>
    Private Sub CheckOptionsState()
        Dim bCustomBg As Boolean = optCustomBackground.Checked
        Dim bFixedSize As Boolean = optSizeCustom.Checked

        txtBackgroundFile.ReadOnly = Not bCustomBg
        btnSearchBackgroundFile.Enabled = bCustomBg

        txtSizeCustom.Enabled = bFixedSize
        txtSizeCustom.ReadOnly = Not bFixedSize
    End Sub

    Private Sub optCustomBackground_CheckedChanged(sender As Object, e As EventArgs) Handles optCustomBackground.CheckedChanged
        CheckOptionsState()
    End Sub

    Private Sub optSizeCustom_CheckedChanged(sender As Object, e As EventArgs) Handles optSizeCustom.CheckedChanged
        CheckOptionsState()
    End Sub

    Private Sub optSize100_CheckedChanged(sender As Object, e As EventArgs) Handles optSize100.CheckedChanged
        CheckOptionsState()
    End Sub

    Private Sub optNoBackground_CheckedChanged(sender As Object, e As EventArgs) Handles optNoBackground.CheckedChanged
        CheckOptionsState()
    End Sub

    Private Sub grpOk_Click(sender As Object, e As EventArgs) Handles grpOk.Click
        ' The dialog stays open when saving fails, so the user can correct the path.
        If Not mSaveConfig() Then Exit Sub
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns False, with nothing saved, only when the custom background is chosen and its file
    ''' does not exist. A cleared background stores an empty string, and the 100% option stores 100.
    ''' </summary>
    Private Function mSaveConfig() As Boolean
        Dim viewInfo As DTO.ViewInfo = gService.GetViewById(mnViewId)

        If optCustomBackground.Checked Then
            If Not IO.File.Exists(txtBackgroundFile.Text) Then
                GlobalFunctions.MsgBox(Translate._T("Das eingegebene Hintergrundbild wurde nicht gefunden."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Me)
                Return False
            End If

            viewInfo.BackgroundImage = txtBackgroundFile.Text
        Else
            viewInfo.BackgroundImage = ""
        End If

        If optSizeCustom.Checked Then
            viewInfo.BackgroundImageScale = txtSizeCustom.Value
        Else
            viewInfo.BackgroundImageScale = 100
        End If

        gService.SaveView(viewInfo, SaveDTOMode.UpdateOnly, False)
        Return True
    End Function

    Private Sub btnSearchBackgroundFile_Click(sender As Object, e As EventArgs) Handles btnSearchBackgroundFile.Click
        Dim ofd As New OpenFileDialog
        ofd.Title = Translate._T("Hintergrundbild wählen ...")
        ofd.RestoreDirectory = True
        ofd.SupportMultiDottedExtensions = True
        ofd.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
        ofd.Filter = Softwork.Drawing.Util.GetCommonDialogImagesFilter
        Dim ofdResult As DialogResult = ofd.ShowDialog
        If ofdResult = DialogResult.OK Then
            ' Selecting this option also fires its CheckedChanged handler, which unlocks the path
            ' box and the browse button.
            optCustomBackground.Checked = True
            txtBackgroundFile.Text = ofd.FileName
        End If
    End Sub

    Private Sub frmConfigBackground_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            Configuration.SaveWindowPos(Me)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btnAccept.Click
        ' Applies the settings without closing; if the file is missing, only the message box
        ' appears.
        mSaveConfig()
    End Sub

    Private Sub frmConfigBackground_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Configuration.LoadWindowPos(Me)
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
