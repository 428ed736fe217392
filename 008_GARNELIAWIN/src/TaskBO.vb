' Converts a Task, including its process action and its slaves, to an XML element and back; slave
' elements are handled by TaskSlaveBO. Element names pass through Translate._C on both sides, so
' the reader finds exactly what the writer produced. The reader looks children up by name, so the
' order in which the writer adds them does not matter. The private constructor leaves only the
' shared conversion functions.
Imports System.Xml
Imports System.Xml.Linq
Imports GARNELIA.WIN.TaskAction
Imports GARNELIA.WIN.DTO

Public NotInheritable Class TaskBO
    Private Sub New()
    End Sub

    Public Shared Function ConvertTaskToXElement(taskItem As Task) As XElement
        If taskItem Is Nothing Then
            Throw New ArgumentNullException("taskItem")
        End If

        Log.Debug(Translate._P("TaskBO->ConvertTaskToXElement: Erzeuge xml-Element für Task %1", taskItem.Name))
        Dim _taskElement = New XElement(Translate._C("Task"))

        Dim _idElement = New XElement(Translate._C("Id"), taskItem.Id)
        Dim _waitForExitElement = New XElement(Translate._C("WaitForExit"), taskItem.WaitForExit)
        Dim _nameElement = New XElement(Translate._C("Name"), taskItem.Name)
        Dim _descriptionElement = New XElement(Translate._C("Description"), taskItem.Description)
        Dim _isActiveElement = New XElement(Translate._C("IsActive"), taskItem.IsActive)
        Dim _slavesElement = New XElement(Translate._C("Slaves"))

        For Each item In taskItem.Slaves
            ' The parent task is passed in with each slave, so the slave converter can use
            ' task-level data.
            Dim _slaveElement = TaskSlaveBO.ConvertTaskSlaveToXElement(item, taskItem)
            _slavesElement.Add(_slaveElement)
        Next
        ' The children are written in the order Name, Description, IsActive, Id, WaitForExit, then
        ' the optional action element, and Slaves last.
        _taskElement.Add(_nameElement)
        _taskElement.Add(_descriptionElement)
        _taskElement.Add(_isActiveElement)
        _taskElement.Add(_idElement)
        _taskElement.Add(_waitForExitElement)

        Dim _processInfo = DirectCast(taskItem.Action, ExecuteProcessTaskActionInfo)
        If _processInfo IsNot Nothing Then
            Dim _actionParameters = New XElement(Translate._C("ExecuteProcessTaskActionInfo"))
            Dim _filenameElement = New XElement(Translate._C("Filename"), _processInfo.FileName)
            ' Both values are written even when they are empty, because the reader treats each of
            ' the two child elements as optional.
            Dim agrumentsElement = New XElement(Translate._C("Arguments"), _processInfo.Arguments)

            _actionParameters.Add(_filenameElement)
            _actionParameters.Add(agrumentsElement)

            _taskElement.Add(_actionParameters)
        End If

        _taskElement.Add(_slavesElement)

        Return _taskElement
    End Function

    ''' <summary>
    ''' Id, Name, Description and IsActive must be present, because their Value is read without a
    ''' check. WaitForExit, Slaves and the action element are optional.
    ''' </summary>
    Public Shared Function ConvertXElementToTask(element As XContainer) As Task
        If element Is Nothing Then
            Throw New ArgumentNullException(Translate._C("element"))
        End If

        Dim _resultItem = New Task()
        Dim _idElement = element.Element(Translate._C("Id"))
        Dim _nameElement = element.Element(Translate._C("Name"))
        Dim _descriptionElement = element.Element(Translate._C("Description"))
        Dim _isActiveElement = element.Element(Translate._C("IsActive"))
        Dim _waitForExitElement = element.Element(Translate._C("WaitForExit"))

        _resultItem.Name = _nameElement.Value
        _resultItem.Description = _descriptionElement.Value
        ' CBool parses the "true" or "false" text that XElement writes for a Boolean value.
        _resultItem.IsActive = CBool(_isActiveElement.Value)

        If _waitForExitElement IsNot Nothing Then
            _resultItem.WaitForExit = CBool(_waitForExitElement.Value)
        Else
            ' A missing WaitForExit element means the task does not wait for its process to exit.
            _resultItem.WaitForExit = False
        End If

        _resultItem.Id = _idElement.Value

        Dim _slavesElement = element.Element(Translate._C("Slaves"))
        If _slavesElement IsNot Nothing Then
            Dim _slaveElements As IEnumerable(Of XElement) = _slavesElement.Elements(Translate._C("TaskSlave"))
            If _slaveElements IsNot Nothing Then
                For Each item In _slaveElements
                    Dim _taskSlaveItem As TaskSlave = TaskSlaveBO.ConvertXElementToTaskSlave(item)
                    ' A slave whose MacId has already been read replaces the earlier entry. For
                    ' example, if slaves A, B and a second A are read, the result is B followed by
                    ' the second A.
                    If _resultItem.Slaves.Any(Function(d) d.MacId = _taskSlaveItem.MacId) Then
                        _resultItem.Slaves.RemoveAll(Function(d) d.MacId = _taskSlaveItem.MacId)
                    End If
                    _resultItem.Slaves.Add(_taskSlaveItem)
                Next
            End If
        End If

        Dim _executeProcessinfoElement = element.Element(Translate._C("ExecuteProcessTaskActionInfo"))
        If _executeProcessinfoElement IsNot Nothing Then

            Dim _filenameElement = _executeProcessinfoElement.Element(Translate._C("Filename"))
            Dim _argumentsElement = _executeProcessinfoElement.Element(Translate._C("Arguments"))

            Dim _executeProcessTaskActionInfo = New ExecuteProcessTaskActionInfo()
            If _argumentsElement IsNot Nothing Then
                _executeProcessTaskActionInfo.Arguments = _argumentsElement.Value
            End If

            If _filenameElement IsNot Nothing Then
                _executeProcessTaskActionInfo.FileName = _filenameElement.Value
            End If

            ' When the action element is absent, Action is never set, so it keeps whatever value a
            ' new Task starts with.
            _resultItem.Action = _executeProcessTaskActionInfo
        End If

        Return _resultItem
    End Function
End Class
