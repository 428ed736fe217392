' Counts state changes in a time-ordered stream of status rows, each with an error flag, start and
' end times and four channel values. The caller builds one instance per time frame with the four
' blink ids, feeds every row in order to ProcessNextRow, and then calls LastRowProcessed once. The
' only state shared between calls is the previous row in mdrLastRow. Each counter goes up when a
' state begins, not for every row that stays in it. A channel value equal to its blink id means
' blinking, any other non-zero value means solid, and zero means off.
Imports System.Data

''' <summary>
''' Class does stats over all channels. Last rowStats will be update above global time frame until end of file.
''' </summary>
''' <remarks></remarks>
Public Class CounterStat

    ''' <summary>
    ''' Channel values that mean blinking, one per channel. If one of these is 0, a reading of 0 on
    ''' that channel counts as blinking, yet still takes part in the all-channels-off test.
    ''' </summary>
    Private mnBlinkId1 As Integer = 0
    Private mnBlinkId2 As Integer = 0
    Private mnBlinkId3 As Integer = 0
    Private mnBlinkId4 As Integer = 0
    ''' <summary>
    ''' Counts error episodes and also time the rows leave uncovered: a late first row, a gap of
    ''' more than one second between rows, and an early last row each add one.
    ''' </summary>
    Private mnCounterError As Integer = 0
    Private mnCounterOff As Integer = 0
    Private mnCounterSolid1 As Integer = 0
    Private mnCounterSolid2 As Integer = 0
    Private mnCounterSolid3 As Integer = 0
    Private mnCounterSolid4 As Integer = 0
    Private mnCounterBlink1 As Integer = 0
    Private mnCounterBlink2 As Integer = 0
    Private mnCounterBlink3 As Integer = 0
    Private mnCounterBlink4 As Integer = 0
    ''' <summary>
    ''' Frame bounds, used only to detect a first row that starts after mdStart and a last row that
    ''' ends before mdEnd.
    ''' </summary>
    Private mdStart As Date
    Private mdEnd As Date
    ''' <summary>
    ''' Previous row seen by ProcessNextRow. It is Nothing until the first row arrives, which is how
    ''' the first row is recognised.
    ''' </summary>
    Private mdrLastRow As DataRow

    Public Sub New(dStart As Date, dEnd As Date, nBlinkId1 As Integer, nBlinkId2 As Integer, nBlinkId3 As Integer, nBlinkId4 As Integer)

        mnBlinkId1 = nBlinkId1
        mnBlinkId2 = nBlinkId2
        mnBlinkId3 = nBlinkId3
        mnBlinkId4 = nBlinkId4
        mdStart = dStart
        mdEnd = dEnd

    End Sub

    Public ReadOnly Property CounterBlink1() As Integer
        Get
            Return mnCounterBlink1
        End Get
    End Property

    Public ReadOnly Property CounterBlink2() As Integer
        Get
            Return mnCounterBlink2
        End Get
    End Property

    Public ReadOnly Property CounterBlink3() As Integer
        Get
            Return mnCounterBlink3
        End Get
    End Property

    Public ReadOnly Property CounterBlink4() As Integer
        Get
            Return mnCounterBlink4
        End Get
    End Property

    Public ReadOnly Property CounterSolid1() As Integer
        Get
            Return mnCounterSolid1
        End Get
    End Property

    Public ReadOnly Property CounterSolid2() As Integer
        Get
            Return mnCounterSolid2
        End Get
    End Property

    Public ReadOnly Property CounterSolid3() As Integer
        Get
            Return mnCounterSolid3
        End Get
    End Property

    Public ReadOnly Property CounterSolid4() As Integer
        Get
            Return mnCounterSolid4
        End Get
    End Property

    Public ReadOnly Property CounterOff() As Integer
        Get
            Return mnCounterOff
        End Get
    End Property

    Public ReadOnly Property CounterError() As Integer
        Get
            Return mnCounterError
        End Get
    End Property

    ''' <summary>
    ''' Sets the starting counts from the first row alone, since there is no earlier row to compare
    ''' with. An error row adds one error and nothing else. Otherwise each non-zero channel starts
    ''' one blink or solid episode, and all four at zero starts one off episode.
    ''' </summary>
    Private Sub ProcessFirstRow(dr As DataRow)

        If dr(Translate._C("error")) <> 0 Then
            mnCounterError += 1
        Else
            ' A first row that starts after the frame start leaves the lead-in uncovered, which
            ' counts as an error.
            If dr(Translate._C("datStart")) > mdStart Then
                mnCounterError += 1
            End If

            If dr(Translate._C("channel1")) = mnBlinkId1 Then
                mnCounterBlink1 += 1
            ElseIf dr(Translate._C("channel1")) <> 0 Then
                mnCounterSolid1 += 1
            End If
            If dr(Translate._C("channel2")) = mnBlinkId2 Then
                mnCounterBlink2 += 1
            ElseIf dr(Translate._C("channel2")) <> 0 Then
                mnCounterSolid2 += 1
            End If
            If dr(Translate._C("channel3")) = mnBlinkId3 Then
                mnCounterBlink3 += 1
            ElseIf dr(Translate._C("channel3")) <> 0 Then
                mnCounterSolid3 += 1
            End If
            If dr(Translate._C("channel4")) = mnBlinkId4 Then
                mnCounterBlink4 += 1
            ElseIf dr(Translate._C("channel4")) <> 0 Then
                mnCounterSolid4 += 1
            End If

            If dr(Translate._C("channel1")) = 0 And dr(Translate._C("channel2")) = 0 And dr(Translate._C("channel3")) = 0 And dr(Translate._C("channel4")) = 0 Then
                mnCounterOff += 1
            End If

        End If

    End Sub

    Public Sub ProcessNextRow(dr As DataRow)

        Dim bGap As Boolean = False
        Dim bOff As Boolean
        Dim bLastOff As Boolean

        If dr Is Nothing Then
            Throw New ArgumentNullException("dr")
        End If

        Try

            If mdrLastRow Is Nothing Then
                ProcessFirstRow(dr)
                Exit Sub
            End If

            ' Entering error adds one and skips channel counting, and staying in error adds
            ' nothing. Leaving error falls through with no gap check, so the channels are compared
            ' with the last error row's values. Gap example: a previous datEnd of 10:00:00 and a
            ' datStart of 10:00:02 give 10:00:01 < 10:00:02, which is a gap, but a datStart of
            ' 10:00:01 is not.
            If mdrLastRow(Translate._C("error")) = 0 And dr(Translate._C("error")) <> 0 Then
                ' count error channel
                mnCounterError += 1
                Exit Sub
            ElseIf mdrLastRow(Translate._C("error")) <> 0 And dr(Translate._C("error")) <> 0 Then
                ' still in error state
                Exit Sub
            ElseIf mdrLastRow(Translate._C("error")) = 0 And (CDate(mdrLastRow(Translate._C("datEnd"))).AddSeconds(1) < dr(Translate._C("datStart"))) Then
                ' count end of error channel
                mnCounterError += 1
                ' and found gap
                bGap = True
            End If

            ' A blink counts only on the change into the blink id. A solid counts whenever the
            ' non-zero value differs from the previous one: with blink id 2, the sequence 3 then 5
            ' counts two solid episodes, while 3 then 3 counts one. After a gap, every non-zero
            ' channel starts a new episode.
            If (mdrLastRow(Translate._C("channel1")) <> mnBlinkId1 Or bGap) And dr(Translate._C("channel1")) = mnBlinkId1 Then
                mnCounterBlink1 += 1
            ElseIf (mdrLastRow(Translate._C("channel1")) <> dr(Translate._C("channel1")) Or bGap) And dr(Translate._C("channel1")) <> 0 Then
                mnCounterSolid1 += 1
            End If
            If (mdrLastRow(Translate._C("channel2")) <> mnBlinkId2 Or bGap) And dr(Translate._C("channel2")) = mnBlinkId2 Then
                mnCounterBlink2 += 1
            ElseIf (mdrLastRow(Translate._C("channel2")) <> dr(Translate._C("channel2")) Or bGap) And dr(Translate._C("channel2")) <> 0 Then
                mnCounterSolid2 += 1
            End If
            If (mdrLastRow(Translate._C("channel3")) <> mnBlinkId3 Or bGap) And dr(Translate._C("channel3")) = mnBlinkId3 Then
                mnCounterBlink3 += 1
            ElseIf (mdrLastRow(Translate._C("channel3")) <> dr(Translate._C("channel3")) Or bGap) And dr(Translate._C("channel3")) <> 0 Then
                mnCounterSolid3 += 1
            End If
            If (mdrLastRow(Translate._C("channel4")) <> mnBlinkId4 Or bGap) And dr(Translate._C("channel4")) = mnBlinkId4 Then
                mnCounterBlink4 += 1
            ElseIf (mdrLastRow(Translate._C("channel4")) <> dr(Translate._C("channel4")) Or bGap) And dr(Translate._C("channel4")) <> 0 Then
                mnCounterSolid4 += 1
            End If

            ' An off episode is counted on entering all-zero. A previous all-zero row suppresses
            ' the count only if it was not an error row and no gap lies between the two rows.
            bOff = (dr(Translate._C("channel1")) = 0 And dr(Translate._C("channel2")) = 0 And dr(Translate._C("channel3")) = 0 And dr(Translate._C("channel4")) = 0)
            bLastOff = (Not bGap And (mdrLastRow(Translate._C("error")) = 0 And mdrLastRow(Translate._C("channel1")) = 0 And mdrLastRow(Translate._C("channel2")) = 0 And mdrLastRow(Translate._C("channel3")) = 0 And mdrLastRow(Translate._C("channel4")) = 0))

            ' Not binds more loosely than =, so this is true only when bOff is True and bLastOff
            ' is False.
            If Not bOff = bLastOff And bOff Then
                mnCounterOff += 1
            End If
        Finally
            ' Runs on every exit path, including the first row and the early Exit Sub branches, so
            ' the next call always compares with this row.
            mdrLastRow = dr
        End Try

    End Sub

    ''' <summary>
    ''' Closes the stream. No rows at all counts one error, and a last non-error row that ends
    ''' before mdEnd counts the uncovered tail as one. A last row still in error adds nothing, since
    ''' that episode was counted when it began.
    ''' </summary>
    Public Sub LastRowProcessed()

        If mdrLastRow Is Nothing Then
            mnCounterError += 1
        ElseIf mdrLastRow(Translate._C("datEnd")) < mdEnd And mdrLastRow(Translate._C("error")) = 0 Then
            mnCounterError += 1
        End If

    End Sub

End Class
