' Saves counter notify state to an XML file in the local application data folder and reads it
' back. SaveCounterNotify flattens the task cache into one CounterNotifyLogEntry for each task and
' slave pair, and ReadCounterNotify deserializes that same list. Both methods build the file name
' the same way, so the two must stay in step.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports GARNELIA.WIN.DTO

Namespace Serialization
    Public NotInheritable Class CounterNotifyLogSerializer

        Private Sub New()
            ' Empty Constructor to prevent creating an instance from class
        End Sub

        Public Shared Sub SaveCounterNotify()
            Dim FileName = Path.Combine(Configuration.LocalAppDataDir, Translate._C("CounterNotifyLog.xml"))
            Dim TaskLog As List(Of CounterNotifyLogEntry) = New List(Of CounterNotifyLogEntry)
            Dim TaskInfoItemList As List(Of TaskInfoItem) = New List(Of TaskInfoItem)

            TaskInfoItemList = WIN.Cache.TaskInfoItemCache.GetAll()
            ' Two cached tasks with three slaves and one slave produce four entries; a slave whose
            ' SlaveStateInfo or Config is Nothing makes this loop throw.
            For Each TaskItemList As TaskInfoItem In TaskInfoItemList
                For Each SlaveItemList As TaskSlaveRuntimeInfo In TaskItemList.SlaveRuntimeInfo
                    Dim NewEntry As CounterNotifyLogEntry = New CounterNotifyLogEntry()
                    NewEntry.TaskId = TaskItemList.TaskConfig.Id
                    NewEntry.MacId = SlaveItemList.SlaveStateInfo.Config.MacId
                    NewEntry.LastCounterValue = SlaveItemList.CounterValue
                    NewEntry.LastCounterValueNotified = SlaveItemList.CounterValueNotified
                    NewEntry.LastOrderProgression = SlaveItemList.OrderProgression
                    NewEntry.LastOrderProgressionNotified = SlaveItemList.OrderProgressionNotified
                    TaskLog.Add(NewEntry)
                Next
            Next

            Dim Cereal = New XmlSerializer(GetType(List(Of CounterNotifyLogEntry)))
            Dim Settings = New XmlWriterSettings()
            Settings.Indent = True
            Settings.CloseOutput = True
            ' File.Create replaces any earlier file, and CloseOutput lets disposing the writer
            ' also close the FileStream.
            Using Writer = XmlWriter.Create(File.Create(FileName), Settings)
                Cereal.Serialize(Writer, TaskLog)
            End Using
        End Sub

        Public Shared Function ReadCounterNotify() As List(Of CounterNotifyLogEntry)
            Dim TaskLog As List(Of CounterNotifyLogEntry) = New List(Of CounterNotifyLogEntry)
            Dim FileName = Path.Combine(Configuration.LocalAppDataDir, Translate._C("CounterNotifyLog.xml"))
            Dim Cereal = New XmlSerializer(GetType(List(Of CounterNotifyLogEntry)))

            ' A missing file yields an empty list; malformed XML makes Deserialize throw to the
            ' caller.
            If File.Exists(FileName) Then
                Using Reader = XmlReader.Create(FileName)
                    Dim temp = Cereal.Deserialize(Reader)
                    If temp IsNot Nothing Then
                        TaskLog = DirectCast(temp, List(Of CounterNotifyLogEntry))
                    End If
                End Using
            End If

            Return TaskLog
        End Function
    End Class

End Namespace
