Imports DevExpress.XtraEditors.Controls
Imports GARNELIA.WIN.Client

''' <summary>
''' Reads a task list that ExportTaskListForm wrote (checked against the same schema as tasks.xml)
''' into the cache: an imported task replaces a task of the same name, or all tasks when asked.
''' </summary>
Public Class ImportTaskListForm

    ''' <summary>
    ''' Handed to the cache with each imported task; the form only borrows it and never closes it.
    ''' </summary>
    Private mServiceClient As WinServiceClient

    Public Sub New(serviceClient As WinServiceClient)
        InitializeComponent()
        mServiceClient = serviceClient
        Me.Icon = My.Resources.WINtoApplication_Active
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Dim tasks As List(Of DTO.Task)
        Try
            ' Checked here so that a missing file reaches the user as a translated message,
            ' through the same catch that handles read errors.
            If Not System.IO.File.Exists(txtFilename.Text) Then
                Throw New System.IO.FileNotFoundException(Translate._T("Die Datei %1 wurde nicht gefunden.", txtFilename.Text))
            End If
            ' When the file cannot be read or fails the schema check, the message is shown and the
            ' method returns, leaving the cache untouched and the dialog open.
            tasks = Serialization.TaskListSerializer.ReadTaskListConfiguration(txtFilename.Text)
        Catch ex As Exception
            GlobalFunctions.MsgBox(ex.Message, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Hand, Me)
            Return
        End Try

        ' The cache is cleared only after the whole file has been read, so an unreadable file
        ' never leaves it empty.
        If chkReplaceTasks.Checked Then
            Cache.TaskInfoItemCache.ClearCache()
        End If
        For Each task As DTO.Task In tasks
            Cache.TaskInfoItemCache.UpdateTaskByName(task, mServiceClient)
        Next
        ' Setting DialogResult closes the modal form; the error path above leaves it open so that
        ' another file can be chosen.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub txtFilename_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles txtFilename.ButtonClick
        Using openFileDialog1 As New OpenFileDialog()
            openFileDialog1.CheckFileExists = True
            openFileDialog1.Filter = Translate._T("xml-Datei") & Translate._C(" | *.xml")
            If openFileDialog1.ShowDialog(Me) = DialogResult.OK Then
                txtFilename.Text = openFileDialog1.FileName
            End If
        End Using
    End Sub

End Class
