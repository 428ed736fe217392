' Lets the user pick a target path and writes the task info cache to it. The field's side button
' opens a save dialog that fills in the text box. OK checks that the path is not blank, deletes
' any file already at that path, and calls SaveCache. On success the form closes. A blank path or
' a failed delete or save shows a translated error and resets DialogResult, so the user can try
' again.
Imports DevExpress.XtraEditors.Controls

Public Class ExportTaskListForm

#Region " Konstruktoren / Destruktor "

    Public Sub New()
        InitializeComponent()
        Me.Icon = My.Resources.WINtoApplication_Active
    End Sub

#End Region

#Region " Methoden "

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Dim path As String = txtFilename.Text

        If String.IsNullOrWhiteSpace(path) Then
            GlobalFunctions.MsgBox(Translate._T("Es wurde keine Datei ausgewählt."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Hand, Me)
            ' The button sets no DialogResult (under Mono one set by the button closes the modal
            ' form before this handler runs), so the dialog stays open and a file can still be chosen.
            DialogResult = DialogResult.None
            Return
        End If

        Try
            ' A typed path never passes through the save dialog's overwrite prompt, so an existing
            ' file is removed here without asking. SaveCache then starts from a new file.
            If System.IO.File.Exists(path) Then
                System.IO.File.Delete(path)
            End If

            Cache.TaskInfoItemCache.SaveCache(path)
            Me.Close()
        Catch ex As Exception
            GlobalFunctions.MsgBox(Translate._T("Die Datei konnte nicht gespeichert werden.") & Environment.NewLine & ex.Message, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Hand, Me)
            ' This resets the result just as the blank-path branch does, so an I/O or access error
            ' leaves the form open and another path can be tried.
            DialogResult = DialogResult.None
        End Try
    End Sub

    Private Sub txtFilename_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles txtFilename.ButtonClick
        Dim saveFileDialog1 As SaveFileDialog = Nothing
        Try
            saveFileDialog1 = New SaveFileDialog()
            saveFileDialog1.AddExtension = True
            saveFileDialog1.CheckPathExists = True
            saveFileDialog1.DefaultExt = Translate._C("xml")
            saveFileDialog1.OverwritePrompt = True
            saveFileDialog1.Filter = Translate._T("xml-Datei") & Translate._C(" | *.xml")

            If saveFileDialog1.ShowDialog(Me) = DialogResult.OK Then
                txtFilename.Text = saveFileDialog1.FileName
            End If
        Finally
            ' The Finally block disposes the dialog whether the user confirms, cancels or
            ' ShowDialog throws. The Nothing check covers the case where the constructor itself
            ' failed.
            If saveFileDialog1 IsNot Nothing Then
                saveFileDialog1.Dispose()
                saveFileDialog1 = Nothing
            End If
        End Try
    End Sub

#End Region

End Class
