' Holds small data types used across the client. StateDrawInfo carries what is needed to draw one
' slave state, an exception reports invalid selections, and event args carry a clicked ViewInfo.
' AutostartItem and TimeRange are simple value holders, and CalculationsOptions collects the date
' range, slave selection, shift and resolve mode for a calculation.
Imports GARNELIA.WIN.DTO

''' <summary>
''' data object for holding the information needed to draw a slave state
''' </summary>
Public Class StateDrawInfo


    Public Property SlaveId As Integer

    Public Property Pos As Integer

    Public Property StateId As Integer
    Public Property Blink As Boolean

    Public Property Name As String
    Public Property Color As Color
    Public Property Hatched As Boolean
End Class

''' <summary>
''' Exception zur Meldung ungültiger Eingaben
''' </summary>
<Serializable>
Public Class InvalidSelectionException
    Inherits UserMessageException

    ''' <summary>
    ''' Passing True to Obsolete makes any call to this constructor a compile error, so callers must
    ''' supply a message.
    ''' </summary>
    <Obsolete("Use parameterized constructor", True)>
    Public Sub New()
    End Sub

    Public Sub New(message As String)
        MyBase.New(message)
    End Sub

    Public Sub New(message As String, inner As Exception)
        MyBase.New(message, inner)
    End Sub

    ''' <summary>
    ''' Serialization constructor, required for the Serializable attribute, that forwards
    ''' deserialized state to the base exception.
    ''' </summary>
    Protected Sub New(info As System.Runtime.Serialization.SerializationInfo,
        context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub

End Class

Public Class ViewButtonClickEventArgs
    Inherits EventArgs

    Public Property View As ViewInfo

End Class

#Region "Autostart"

Public Class AutostartItem

    Public Property Id As StartupOptions.AutostartModules
    Public Property Name As String

    Public Sub New()
    End Sub

    Public Sub New(id As StartupOptions.AutostartModules, name As String)
        Me.Id = id
        Me.Name = name
    End Sub

    ''' <summary>
    ''' Returns Name so that lists bound to these items show the module name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.Name
    End Function
End Class

#End Region

Public Class TimeRange

    ''' <summary>
    ''' Both values are stored exactly as given, and the read-only properties keep the range fixed
    ''' after construction.
    ''' </summary>
    Public Sub New(beginRange As Date, endEndRange As Date)
        _BeginRange = beginRange
        _EndRange = endEndRange
    End Sub

    Public ReadOnly Property BeginRange As Date

    Public ReadOnly Property EndRange As Date

End Class

#Region "Calculation"


Public Class CalculationsOptions

    Public Property StartDate As Date
    Public Property EndDate As Date

    Public Property SelectedSlaves As List(Of DB.DTO.SlaveSelection)

    Public Sub New()
        ' The list starts empty, so CalculateSingleFloatBarValues is False until a slave is added.
        SelectedSlaves = New List(Of DB.DTO.SlaveSelection)()
    End Sub

    Public ReadOnly Property CalculateSingleFloatBarValues As Boolean
        Get
            ' True only for exactly one selected slave, so a count of 0, 2 or more gives False.
            Return SelectedSlaves.Count = 1
        End Get
    End Property

    Public Property Title As String

    Public Property ShiftId As Integer?

    Public Property SlaveShiftResolveMode As ShiftResolveMode
End Class

#End Region
