Imports GARNELIA.WIN.DTO
Imports System.IO
Imports System.Xml
Imports System.Xml.Linq

Namespace Serialization
  ''' <summary>
  ''' Holds shared helpers only; the private constructor below keeps it from being created.
  ''' </summary>
  Public NotInheritable Class TaskListSerializer

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Überprüft das uebergebene Dokument, ob es dem Schema entspricht
    ''' </summary>
    ''' <returns>True: Das Dokument entspricht dem Schema<br/>False: Fehler im Dokument</returns>
    Public Shared Function ValidateXDocument(document As XDocument) As Boolean
      Dim success As Boolean = True
      Dim reader As XmlTextReader = Nothing
      Dim sr As IO.StringReader = Nothing
      Dim schemaSet As New Schema.XmlSchemaSet

      If document Is Nothing Then
        Throw New ArgumentNullException("document")
      End If

      Try
        sr = New StringReader(My.Resources.Resources.TaskListSchema)
        reader = New XmlTextReader(sr)
        schemaSet.Add("", reader)
        ' Only Error-severity events clear success, so schema warnings still count as valid.
        document.Validate(schemaSet, Sub(o, e) If e.Severity = Xml.Schema.XmlSeverityType.Error Then success = False)
      Catch ex As Xml.Schema.XmlSchemaValidationException
        success = False
      Finally
        If sr IsNot Nothing Then
          sr.Dispose()
          sr = Nothing
        End If
        If reader IsNot Nothing Then
          reader = Nothing
        End If
      End Try
      Return success
    End Function

    Public Shared Function ConvertXDocumentToTaskList(doc As XContainer) As List(Of Task)
      Const TasksCollection As String = "Tasks"
      Const TaskElement As String = "Task"

      Dim result As New List(Of Task)
      Dim xTaskList As XElement = Nothing
      Dim xTasks As IEnumerable(Of XElement)

      If doc Is Nothing Then
        Throw New ArgumentNullException("doc")
      End If
      xTaskList = doc.Element(Translate._C(TasksCollection))
      ' A document without the Tasks root gives an empty list, not an error.
      If xTaskList Is Nothing Then
        Return result
      End If

      xTasks = xTaskList.Elements(Translate._C(TaskElement))
      For Each xTask In xTasks
        Dim task As Task
        task = TaskBO.ConvertXElementToTask(xTask)
        result.Add(task)
      Next

      Return result
    End Function

    ''' <summary>
    ''' Liest die Konfigurationsdatei ein und konvertiert diese in ein List(Of Task)
    ''' </summary>
    Public Shared Function ReadTaskListConfiguration() As List(Of Task)
      Return ReadTaskListConfiguration(Path.Combine(Configuration.LocalAppDataDir, Translate._C("tasks.xml")))
    End Function

    ''' <summary>
    ''' Liest die Konfigurationsdatei ein und konvertiert diese in ein List(Of Task)
    ''' </summary>
    Public Shared Function ReadTaskListConfiguration(fileName As String) As List(Of Task)
      Dim result As New List(Of Task)
      Dim document As XDocument

      ' A missing file counts as no configured tasks and gives an empty list.
      If Not IO.File.Exists(fileName) Then
        Return result
      End If

      document = XDocument.Load(fileName)
      ' An invalid file throws instead of returning the tasks that could be read.
      If Not ValidateXDocument(document) Then
        Throw New InvalidDataException(Translate._T("Die Datei besitzt ein ungültiges Format bzw. beinhaltet ungültige Daten"))
      End If

      result = ConvertXDocumentToTaskList(document)

      Return result
    End Function

    ''' <summary>
    ''' Konvertiert eine TaskList in eine XDocument
    ''' </summary>
    ''' <param name="taskList">Task-Liste, die konvertiert werden soll</param>
    Public Shared Function ConvertTaskListToXDocument(taskList As List(Of Task)) As XDocument
      Const TasksCollection As String = "Tasks"

      Dim document As XDocument
      Dim rootelement As XElement

      ' A null list gives Nothing rather than an empty document.
      If taskList Is Nothing Then
        Return Nothing
      End If

      document = New XDocument
      rootelement = New XElement(Translate._C(TasksCollection))

      For Each item In taskList
        Dim element As XElement = TaskBO.ConvertTaskToXElement(item)
        rootelement.Add(element)
      Next
      document.Add(rootelement)

      Return document
    End Function

    ''' <summary>
    ''' Serialisiert die Tasks aus der TaskList
    ''' </summary>
    Public Shared Sub SaveTaskListConfiguration(taskList As List(Of Task))
      SaveTaskListConfiguration(Path.Combine(Configuration.LocalAppDataDir, Translate._C("tasks.xml")), taskList)
    End Sub

    Public Shared Sub SaveTaskListConfiguration(fileName As String, taskList As List(Of Task))
      Dim document As XDocument

      Log.Debug(Translate._P("TaskListSerializer->SaveTaskListConfiguration: Tasks und TaskSlaves speichern unter %1", fileName))

      document = ConvertTaskListToXDocument(taskList)

      ' An empty list is saved without schema validation.
      If taskList.Any() AndAlso Not ValidateXDocument(document) Then
        Throw New InvalidDataException(Translate._T("Die Datei besitzt ein ungültiges Format bzw. beinhaltet ungültige Daten"))
      End If

      ' The old file is deleted only once the new content is built and validated, so a list
      ' that fails (or none) leaves it in place.
      If File.Exists(fileName) Then
        File.Delete(fileName)
      End If

      document.Save(fileName)

    End Sub
  End Class
End Namespace
