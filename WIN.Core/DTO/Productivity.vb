Namespace DTO

    ''' <summary>What CalculateSlaveProductivityBegin calculates: the slaves' states over the time span, by the shifts.</summary>
    Public Class SlaveProductivityCalculationOptions
        ''' <summary>
        ''' The span the calculation covers, from this start to CalculationEndTimestamp; both are
        ''' plain DateTime values, with no Kind required of them.
        ''' </summary>
        Public Property CalculationStartTimestamp As DateTime
        Public Property CalculationEndTimestamp As DateTime
        ''' <summary>
        ''' Starts as an empty list, so a caller can add the slave ids to it straight away.
        ''' </summary>
        Public Property SlaveIds As New List(Of Integer)
        ''' <summary>
        ''' Nullable. It goes together with SlaveShiftResolveMode, as ResolveSlaveShiftOptions pairs
        ''' a ShiftId with its ResolveMode.
        ''' </summary>
        Public Property ShiftId As Integer?
        Public Property SlaveShiftResolveMode As ShiftResolveMode
        Public Property IgnoreDoNotEvaluateStates As Boolean
    End Class

    ''' <summary>The time a state (of a tier, solid or blinking) was on, and its share.</summary>
    Public Class SlaveStateProductivity
        Public Property SlaveId As Integer
        ''' <summary>
        ''' Nullable, unlike SlaveStateDefinition.DefaultSlavePos, so a row may have no position.
        ''' </summary>
        Public Property Pos As Integer?
        Public Property IsBlink As Boolean
        ''' <summary>
        ''' Together with IsBlink, this tells one tier state apart from the other rows.
        ''' </summary>
        Public Property StateId As Integer
        Public Property StateName As String
        Public Property StateColor As Color
        Public Property StateTotalTime As TimeSpan
        Public Property StateTotalPercentage As Decimal
        ''' <summary>
        ''' The rating that decides which of the result's productive, unproductive or undefined
        ''' totals this time counts towards.
        ''' </summary>
        Public Property ProductiveState As ProductiveState

        ''' <summary>
        ''' Only a read-only alias of IsBlink, with no value of its own, so setting IsBlink changes
        ''' both.
        ''' </summary>
        Public ReadOnly Property Blink As Boolean
            Get
                Return IsBlink
            End Get
        End Property
    End Class

    ''' <summary>The time of the states of one productivity rating.</summary>
    Public Class ProductiveStateProductivity
        ''' <summary>
        ''' Sums the times of all states that carry this rating.
        ''' </summary>
        Public Property ProductiveState As ProductiveState
        Public Property ProductiveStateTotalTime As TimeSpan
        Public Property ProductiveStateTotalPercentage As Decimal
    End Class

    ''' <summary>The productivity of one slave.</summary>
    Public Class SlaveProductivity
        Public Property SlaveId As Integer
        Public Property SlaveName As String
        Public Property DeviceType As DeviceTypeEnum
        Public Property IsCounter As Boolean
        Public Property TotalTime As TimeSpan
        Public Property TotalConnectedTime As TimeSpan
        ''' <summary>
        ''' Set when the slave has no rated states to calculate with.
        ''' </summary>
        Public Property NoProductivityStatesConfigured As Boolean
        Public Property OnlyProductivityStateDoNotEvaluateConfigured As Boolean
        Public Property ShiftFilterSupported As Boolean
        ''' <summary>
        ''' The off state and the connection error state are kept in fields of their own, not as
        ''' rows of SlaveStates. The schema's default rating for both is unproductive (2), as
        ''' FieldDefinitions.GetDefaultDefProductiveValue shows.
        ''' </summary>
        Public Property OffStateColor As Color
        Public Property OffStateName As String
        Public Property OffStateProductive As ProductiveState
        Public Property OffStateTotalTime As TimeSpan
        Public Property OffStateTotalPercentage As Decimal
        Public Property ConnectionErrorStateColor As Color
        Public Property ConnectionErrorStateName As String
        Public Property ConnectionErrorStateProductive As ProductiveState
        Public Property ConnectionErrorStateTotalTime As TimeSpan
        Public Property ConnectionErrorStateTotalPercentage As Decimal
        ''' <summary>
        ''' Both lists start empty and are filled per state and per rating.
        ''' </summary>
        Public Property SlaveStates As New List(Of SlaveStateProductivity)
        Public Property ProductiveStates As New List(Of ProductiveStateProductivity)
        ''' <summary>
        ''' Nullable, so there can be no value. The Order values and the Total values below have the
        ''' same three figures: a productivity percentage, a real time per signal and a target time
        ''' per signal.
        ''' </summary>
        Public Property OrderProductivityPercentage As Decimal?
        Public Property OrderRealTimePerSignal As Decimal?
        Public Property OrderTargetTimePerSignal As Decimal?
        Public Property TotalProductivityPercentage As Decimal?
        Public Property TotalRealTimePerSignal As Decimal?
        Public Property TotalTargetTimePerSignal As Decimal?
    End Class

    ''' <summary>The productivity of each slave and of all together.</summary>
    Public Class SlaveProductivityCalculationResult
        ''' <summary>
        ''' Both lists start empty; the first holds one entry per slave, the second holds the state
        ''' rows over all slaves.
        ''' </summary>
        Public Property SlaveProductivityList As New List(Of SlaveProductivity)
        Public Property StateProductivityList As New List(Of SlaveStateProductivity)
        Public Property AllSlavesHaveOnlyUndefiniedProductiveStates As Boolean
        Public Property AllSlavesHaveOnlyDoNotEvaluateProductiveStates As Boolean
        ''' <summary>
        ''' There are three totals, one for each rating group. Undefined matches the schema default,
        ''' FieldDefinitions.ProductiveStateDefaultValue (4).
        ''' </summary>
        Public Property ProductiveStateName As String
        Public Property ProductiveStateColor As Color
        Public Property ProductiveStateTotalTime As TimeSpan
        Public Property ProductiveStateTotalPercentage As Decimal
        Public Property UnproductiveStateName As String
        Public Property UnproductiveStateColor As Color
        Public Property UnproductiveStateTotalTime As TimeSpan
        Public Property UnproductiveStateTotalPercentage As Decimal
        Public Property UndefinedStateName As String
        Public Property UndefinedStateColor As Color
        Public Property UndefinedStateTotalTime As TimeSpan
        Public Property UndefinedStateTotalPercentage As Decimal
    End Class

    ''' <summary>A state that slaves of a device type can show ([slaveState]).</summary>
    Public Class SlaveStateDefinition
        Public Property Id As Integer
        Public Property Name As String
        Public Property DefaultColor As Color
        ''' <summary>
        ''' By the schema's default, this rating follows InternalState: internal states 1 and 2 give
        ''' 2, state 3 gives 3, and any other gives 4.
        ''' </summary>
        Public Property Productive As ProductiveState
        Public Property InternalState As SlaveStateInternalState
        Public Property DefaultSlavePos As Integer
    End Class

End Namespace
