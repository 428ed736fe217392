' Turns a routing DTO into a flat list of tree entries and lays them out on a grid for drawing.
' AssignInfo rebuilds the list so that each master is followed depth-first by the slaves reached
' through hop ids, and the not-connected slaves come after all the masters. Recalc then sets each
' entry's Depth from its parent chain and gives every error-free master a horizontal band sized by
' its subtree. From these it derives X1, Y1, MaxWidth and MaxHeight. The RoutingChanged event
' fires only after this layout is done, and Option Strict Off allows the implicit
' Double-to-Integer conversion in CalculateSlavePos.
Option Strict Off

Imports GARNELIA.WIN.DTO

Partial Public Class RoutingInfo
    ''' <summary>
    ''' Horizontal cell width per leaf and vertical spacing per depth level, in the same units as
    ''' X1, Y1, MaxWidth and MaxHeight.
    ''' </summary>
    Public Const GRID_WIDTH As Integer = 100
    Public Const GRID_HEIGHT As Integer = 140

    Private mRoutingTree As List(Of RoutingTreeEntry)
    Private mMaxWidth As Integer
    Private mMaxHeight As Integer

    Public Sub New()
        mRoutingTree = New List(Of RoutingTreeEntry)
    End Sub

    Public Event RoutingChanged()

    Public Sub AssignInfo(info As DTO.RoutingInfo)
        If info Is Nothing Then Throw New ArgumentNullException("info")

        mRoutingTree.Clear()

        For Each master As RoutingMasterInfo In info.Masters
            ' Repeaters connected over GmetFunk are left out of the tree, together with all their
            ' slaves.
            If master.DeviceType = DeviceTypeEnum.REPEATER And master.ConnectionType = ConnectionType.GmetFunk Then
                Continue For
            End If

            ' A slave whose HopMacId names no slave of the same master is moved to hang directly
            ' under the master, and its name is wrapped in translated parentheses; this changes
            ' the DTO objects themselves.
            For Each slave In (From qItem In master.ConnectedSlaves Where qItem.HopMacId <> "")
                If (From qItem In master.ConnectedSlaves Where qItem.MacId = slave.HopMacId).Count = 0 Then
                    slave.HopMacId = ""
                    slave.Name = Translate._C("(") & slave.Name & Translate._C(")")
                End If
            Next

            Dim entry = Me.GetRoutingTreeEntry(master, False)
            mRoutingTree.Add(entry)

            ' Starting with the empty hop id collects the master's direct slaves, and the
            ' recursion adds each slave's own children right after it.
            Me.AddSlavesFromHop(mRoutingTree, entry, master.ConnectedSlaves, "")
        Next

        For Each entry In info.NotConnectedSlaves
            Dim entry2 = Me.GetRoutingTreeEntry(entry, Nothing, True)
            mRoutingTree.Add(entry2)
        Next

        ' Layout is recomputed before the event so that handlers read current coordinates.
        Me.Recalc()

        RaiseEvent RoutingChanged()
    End Sub

    Private Sub AddSlavesFromHop(routingTree As List(Of RoutingTreeEntry), parent As RoutingTreeEntry, slaves As IList(Of RoutingSlaveInfo), hopMacId As String)
        ' Each match is appended before its descendants, which gives pre-order; a slave is reached
        ' only if its hop chain leads back to an empty HopMacId.
        For Each slave In (From qItem In slaves Where qItem.HopMacId = hopMacId)
            Dim entry = Me.GetRoutingTreeEntry(slave, parent, False)
            routingTree.Add(entry)

            'find for children
            Me.AddSlavesFromHop(routingTree, entry, slaves, slave.MacId)
        Next
    End Sub

    Private Function GetRoutingTreeEntry(item As RoutingMasterInfo, receiveError As Boolean) As RoutingTreeEntry
        Dim retVal As New RoutingTreeEntry()

        retVal.Master = True
        retVal.DeviceId = item.Id
        retVal.DeviceName = item.Name
        retVal.RSSI = 0
        retVal.ReceiveError = receiveError
        retVal.ParentNode = Nothing

        retVal.ConnectionType = item.ConnectionType

        Return retVal
    End Function

    Public ReadOnly Property NotConnectedSlavesCount As Integer
        Get
            Return (From qItem In mRoutingTree Where qItem.ReceiveError).Count
        End Get
    End Property

    ''' <summary>
    ''' Returns the zero-based nIndex-th entry with ReceiveError, in list order. For example, with
    ''' errors at list positions 2 and 5, nIndex 1 yields the entry at position 5; a negative or
    ''' too-large nIndex gives Nothing.
    ''' </summary>
    Public Function GetNotConnectedEntry(nIndex As Integer) As RoutingTreeEntry
        Dim pos As Integer = 0
        For Each entry In mRoutingTree
            If entry.ReceiveError Then
                If pos = nIndex Then
                    Return entry
                End If
                pos += 1
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Hands out the internal list itself, so changes made through it take effect at the next
    ''' Recalc.
    ''' </summary>
    Public ReadOnly Property RoutingTree As List(Of RoutingTreeEntry)
        Get
            Return Me.mRoutingTree
        End Get
    End Property

    ''' <summary>
    ''' Walks up the ParentNode chain, so True means parent is any ancestor, not only the direct
    ''' one.
    ''' </summary>
    Private Function SlaveContainsParent(slave As RoutingTreeEntry, parent As RoutingTreeEntry) As Boolean
        If slave.ParentNode Is Nothing Then Return False
        If slave.ParentNode Is parent Then Return True

        Return SlaveContainsParent(slave.ParentNode, parent)
    End Function

    Private Function GetSlaveEntry(slaveId As Integer) As RoutingTreeEntry
        ' SingleOrDefault gives Nothing when there is no match and throws if two entries share the
        ' id and role.
        Return (From qItem In mRoutingTree Where qItem.DeviceId = slaveId And qItem.Master = False).SingleOrDefault
    End Function

    Private Function GetMasterEntry(masterId As Integer) As RoutingTreeEntry
        Return (From qItem In mRoutingTree Where qItem.DeviceId = masterId And qItem.Master = True).SingleOrDefault
    End Function

    Public Sub Recalc()
        Dim MaxWidth As Integer = 0

        For Each entry In (From qItem In mRoutingTree Where qItem.Master)
            Me.SetTreeItemDepth(entry)
        Next

        mMaxHeight = 0

        ' Error-free masters are placed left to right by name, each starting where the previous
        ' band ended.
        For Each entry In (From qitem In mRoutingTree Where qitem.Master = True And qitem.ReceiveError = False Order By qitem.DeviceName)
            Dim iRequiredWidth As Integer = 0
            Me.CalculateSlavePos(entry, MaxWidth, iRequiredWidth)
            MaxWidth += iRequiredWidth
        Next

        ' Keeps at least one cell of width even when no master is placed.
        If MaxWidth < GRID_WIDTH Then
            MaxWidth = GRID_WIDTH
        End If

        For Each entry In mRoutingTree
            ' Example: Depth 1 gives Y1 = 210 and makes MaxHeight at least 280; each further level
            ' adds 140.
            entry.Y1 = GRID_HEIGHT * entry.Depth + 70

            If mMaxHeight < entry.Y1 + 70 Then
                mMaxHeight = entry.Y1 + 70
            End If
        Next

        mMaxWidth = MaxWidth
    End Sub

    Private Sub SetTreeItemDepth(item As RoutingTreeEntry)
        ' Masters and parentless entries are level 1; children are visited after their parent, so
        ' ParentNode.Depth is already current.
        If item.Master OrElse item.ParentNode Is Nothing Then
            item.Depth = 1
        Else
            item.Depth = item.ParentNode.Depth + 1
        End If

        For Each entry In (From qItem In mRoutingTree Where qItem.ParentNode IsNot Nothing AndAlso qItem.ParentNode Is item).ToArray
            Me.SetTreeItemDepth(entry)
        Next
    End Sub

    ''' <summary>
    ''' A subtree's width is the sum of its error-free children's widths, at least GRID_WIDTH, and
    ''' the children get consecutive slices starting at leftOffset. Example: a master at offset 0
    ''' with two leaf slaves gets width 200 and X1 100, and the leaves get X1 50 and 150.
    ''' </summary>
    Private Sub CalculateSlavePos(treeEntry As RoutingTreeEntry, leftOffset As Integer, ByRef requiredWidth As Integer)
        requiredWidth = 0

        For Each slave In (From qItem In mRoutingTree Where qItem.ParentNode Is treeEntry AndAlso qItem.ReceiveError = False Order By qItem.DeviceName)
            Dim nextWidth As Integer = 0
            Me.CalculateSlavePos(slave, leftOffset + requiredWidth, nextWidth)
            requiredWidth += nextWidth
        Next

        If requiredWidth < GRID_WIDTH Then
            requiredWidth = GRID_WIDTH
        End If

        ' The division yields a Double, which is implicitly rounded back to Integer.
        treeEntry.X1 = leftOffset + requiredWidth / 2
    End Sub

    Public ReadOnly Property MaxWidth As Integer
        Get
            Return Me.mMaxWidth
        End Get
    End Property

    Public ReadOnly Property MaxHeight As Integer
        Get
            Return Me.mMaxHeight
        End Get
    End Property

    Public Class RoutingTreeEntry
        Public Property Master As Boolean
        Public Property Depth As Integer
        Public Property ParentNode As RoutingTreeEntry
        Public Property ReceiveError As Boolean
        Public Property DeviceId As Integer
        Public Property DeviceName As String
        Public Property RSSI As Byte

        Public Property ConnectionType As ConnectionType

        ''' <summary>
        ''' Set only by Recalc, so these stay stale until it runs.
        ''' </summary>
        Public Property X1 As Integer
        Public Property Y1 As Integer
    End Class
End Class
