Imports System.Threading

Namespace Modules.SlaveRuntime

    ''' <summary>
    ''' The status texts the runtime screen shows over its chart. The order counts: the form shows every type
    ''' after LoadingVisibleSlaves up to CalculationError as a message.
    ''' </summary>
    Public Enum SlaveRuntimeDisplayStatusType
        None
        LoadingVisibleSlaves
        PleaseSelectSlaveToDisplay
        PleaseClickRefreshButton
        Cancelled
        CalculationError
    End Enum

    Public Class SlaveRuntimeDisplayStatusOptions
        Public Property DisplayStatusType As SlaveRuntimeDisplayStatusType
        Public Property Text As String
        Public Property Position As Integer

        ''' <summary>
        ''' Text and Position default to Nothing and 0, so a caller that passes only the type gets a
        ''' status with no text of its own at position zero.
        ''' </summary>
        Public Shared Function CreateNew(type As SlaveRuntimeDisplayStatusType, Optional text As String = Nothing, Optional position As Integer = 0) As SlaveRuntimeDisplayStatusOptions
            Return New SlaveRuntimeDisplayStatusOptions With {.DisplayStatusType = type, .Text = text, .Position = position}
        End Function
    End Class

    ''' <summary>
    ''' All flags are plain Booleans that start as False, so a new instance turns every one of these
    ''' extras off until a caller sets it.
    ''' </summary>
    Public Class FloatBarDisplayOptions
        Public Property ShowOrderAutoEndTime As Boolean
        Public Property ShowOrderTargetAmount As Boolean
        Public Property ShowOrderTargetProgressLine As Boolean
        Public Property ShowShiftTargetProgressLine As Boolean
        Public Property ShowOrderRow As Boolean
        Public Property ShowNonWorkingTimeMarks As Boolean
        Public Property ShowShiftNames As Boolean
    End Class

    ''' <summary>
    ''' Comment options hold only this read-only view, so any type with a start and an end can be
    ''' passed; TimeRangeOptions is the settable implementation.
    ''' </summary>
    Public Interface ITimeRange
        ReadOnly Property StartDate As Date
        ReadOnly Property EndDate As Date
    End Interface

    Public Class TimeRangeOptions
        Implements ITimeRange
        Public Property StartDate As Date Implements ITimeRange.StartDate
        Public Property EndDate As Date Implements ITimeRange.EndDate
    End Class

    Public Class ShowOrderOptions
        Public Property OrderId As Integer
    End Class

    Public Class CreateCommentOptions
        Public Property SlaveId As Integer
        Public Property TimeRange As ITimeRange
    End Class

    ''' <summary>
    ''' As a subclass it can go wherever CreateCommentOptions is expected, adding the state's name
    ''' to the slave and time range.
    ''' </summary>
    Public Class CreateCommentForStateOptions
        Inherits CreateCommentOptions
        Public Property StateName As String
    End Class

    ''' <summary>
    ''' Editing and deleting need only the comment's id; the slave and time range come from the
    ''' stored comment.
    ''' </summary>
    Public Class EditCommentOptions
        Public Property CommentId As Integer
    End Class

    Public Class DeleteCommentOptions
        Public Property CommentId As Integer
    End Class

End Namespace
