' Defines a cloneable contract pairing task information with slave state information.
Imports GARNELIA.WIN.DTO

Namespace TaskAction
    Public Interface ITaskActionInfo
        Inherits System.ICloneable

        Property TaskInfo() As TaskInfoItem
        Property SlaveStateInfo() As SlaveStateInfo

    End Interface
End Namespace
