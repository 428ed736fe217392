' Holds the settings shown on a configuration control that has four colour combo boxes, one per
' tier, plus a few flags and ids kept in backing fields. The tier helpers read the current combo
' selections each time they run, so their answers always follow what is selected on screen. A
' selection that is not a ColorComboEntry counts as having no colour. The counter tier and the
' order-signal tier are reported only when exactly one tier holds that colour. The device id is
' looked up lazily by MAC id, and the firmware revision can only be raised, never lowered.
Option Strict On
Option Explicit On
Option Infer On

Partial Public Class SlaveConfig
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' This property and the three after it only read and write their backing fields; setting them
    ''' does not validate the value or update any control.
    ''' </summary>
    Public Property MasterId As Integer
        Get
            Return Me.mMasterId
        End Get
        Set(ByVal value As Integer)
            Me.mMasterId = value
        End Set
    End Property
    Public Property SetupMode As Boolean
        Get
            Return mSetupMode
        End Get
        Set(ByVal value As Boolean)
            mSetupMode = value
        End Set
    End Property

    Public Property ProductivenessModule As Boolean
        Get
            Return mProductivenessModule
        End Get
        Set(ByVal value As Boolean)
            mProductivenessModule = value
        End Set
    End Property

    Public Property CounterSlave As Boolean
        Get
            Return mCounterSlave
        End Get
        Set(ByVal value As Boolean)
            mCounterSlave = value
        End Set
    End Property

    ''' <summary>
    ''' Being private, this is read only inside the class; the lookup uses mMacId, so mMacId must be
    ''' set before the first read.
    ''' </summary>
    Private ReadOnly Property SlaveId As Integer
        Get
            If Not Me.mSlaveId.HasValue Then
                ' The id is read from the database on first access and kept in mSlaveId until
                ' LoadConfig loads another device.
                Me.mSlaveId = gDB.GetSqlResult(Translate._C("SELECT [id] FROM [slaveDevice] WHERE [macid]=?"), 0, mMacId)
            End If
            Return Me.mSlaveId.Value
        End Get
    End Property

    ''' <summary>
    ''' Farbe für Kommandotaster ermitteln und Kanal zurückliefern, falls es einen eindeutig konfigurierten Kontrollfarben-Tier gibt.
    ''' </summary>
    Public Function GetCounterTier() As Integer

        ' Tiers whose combo has no ColorComboEntry selected keep the placeholder "", so they are
        ' judged by that value rather than raising an error.
        Dim tier1 As String = ""
        Dim tier2 As String = ""
        Dim tier3 As String = ""
        Dim tier4 As String = ""
        Dim counterCount As Integer = 0

        If TypeOf cboSlaveColor1.SelectedItem Is ColorComboEntry Then tier1 = DirectCast(cboSlaveColor1.SelectedItem, ColorComboEntry).RGB
        If TypeOf cboSlaveColor2.SelectedItem Is ColorComboEntry Then tier2 = DirectCast(cboSlaveColor2.SelectedItem, ColorComboEntry).RGB
        If TypeOf cboSlaveColor3.SelectedItem Is ColorComboEntry Then tier3 = DirectCast(cboSlaveColor3.SelectedItem, ColorComboEntry).RGB
        If TypeOf cboSlaveColor4.SelectedItem Is ColorComboEntry Then tier4 = DirectCast(cboSlaveColor4.SelectedItem, ColorComboEntry).RGB

        If tier1 = Configuration.Colors.ColorCounterString Then counterCount += 1
        If tier2 = Configuration.Colors.ColorCounterString Then counterCount += 1
        If tier3 = Configuration.Colors.ColorCounterString Then counterCount += 1
        If tier4 = Configuration.Colors.ColorCounterString Then counterCount += 1

        ' Ambiguous or absent counter colour yields 0: if tiers 2 and 4 both hold it, counterCount
        ' is 2 and 0 is returned; if only tier 3 holds it, the chain below returns 3.
        If Not counterCount = 1 Then Return 0
        If tier1 = Configuration.Colors.ColorCounterString Then
            Return 1
        ElseIf tier2 = Configuration.Colors.ColorCounterString Then
            Return 2
        ElseIf tier3 = Configuration.Colors.ColorCounterString Then
            Return 3
        ElseIf tier4 = Configuration.Colors.ColorCounterString Then
            Return 4
        Else
            Return 0
        End If

    End Function
    ''' <summary>
    ''' Gibt die Anzahl der Farben zurück, die für den Bestellsignal verwendet wurden
    ''' </summary>
    Public Function GetOrderSignalTierCount() As Integer
        ' Counts how many of the four tiers show the order-signal colour, giving a value from 0 to
        ' 4, e.g. tiers 1 and 2 give 2.
        Dim result As Integer = 0

        Dim tier1 As String = ""
        Dim tier2 As String = ""
        Dim tier3 As String = ""
        Dim tier4 As String = ""

        If TypeOf cboSlaveColor1.SelectedItem Is ColorComboEntry Then tier1 = DirectCast(cboSlaveColor1.SelectedItem, ColorComboEntry).RGB
        If TypeOf cboSlaveColor2.SelectedItem Is ColorComboEntry Then tier2 = DirectCast(cboSlaveColor2.SelectedItem, ColorComboEntry).RGB
        If TypeOf cboSlaveColor3.SelectedItem Is ColorComboEntry Then tier3 = DirectCast(cboSlaveColor3.SelectedItem, ColorComboEntry).RGB
        If TypeOf cboSlaveColor4.SelectedItem Is ColorComboEntry Then tier4 = DirectCast(cboSlaveColor4.SelectedItem, ColorComboEntry).RGB

        If tier1 = Configuration.Colors.ColorOrderSignalString Then result = result + 1
        If tier2 = Configuration.Colors.ColorOrderSignalString Then result = result + 1
        If tier3 = Configuration.Colors.ColorOrderSignalString Then result = result + 1
        If tier4 = Configuration.Colors.ColorOrderSignalString Then result = result + 1

        Return result
    End Function

    ''' <summary>
    ''' Checks a single tier by number; tier numbers outside 1–4 resolve to "" through GetTierColor.
    ''' </summary>
    Private Function IsOrderSignalTier(ByVal tier As Integer) As Boolean
        Dim color As String = GetTierColor(tier)

        Return color = Configuration.Colors.ColorOrderSignalString
    End Function

    Private Function IsCounterTier(ByVal tier As Integer) As Boolean
        Dim color As String = GetTierColor(tier)

        Return color = Configuration.Colors.ColorCounterString
    End Function

    ''' <summary>
    ''' Returns "" both for an unknown tier number and for a combo without a ColorComboEntry, so
    ''' callers never deal with Nothing.
    ''' </summary>
    Private Function GetTierColor(ByVal tier As Integer) As String
        Dim cbo As ComboBox = GetTierColorCombo(tier)
        If cbo Is Nothing Then Return ""

        If Not TypeOf cbo.SelectedItem Is ColorComboEntry Then Return ""

        Return DirectCast(cbo.SelectedItem, ColorComboEntry).RGB
    End Function
    ''' <summary>
    ''' Maps the 1-based tier number to its combo; any other number yields Nothing, which
    ''' GetTierColor turns into "".
    ''' </summary>
    Private Function GetTierColorCombo(ByVal tier As Integer) As ComboBox
        Select Case tier
            Case 1
                Return Me.cboSlaveColor1
            Case 2
                Return Me.cboSlaveColor2
            Case 3
                Return Me.cboSlaveColor3
            Case 4
                Return Me.cboSlaveColor4
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Gibt die Farbe der Tier für den Bestellung zurück
    ''' </summary>
    Public Function GetOrderSignalTier() As Integer
        ' Follows the same exactly-one rule as GetCounterTier but remembers the last matching tier
        ' instead of rescanning. For example, with tiers 1 and 3 matching, result is 2 and 0 is
        ' returned; with only tier 3 matching, lastTier is 3 and that is returned.
        Dim result As Integer = 0
        Dim lastTier As Integer = 0

        Dim tier1 As String = ""
        Dim tier2 As String = ""
        Dim tier3 As String = ""
        Dim tier4 As String = ""

        If TypeOf cboSlaveColor1.SelectedItem Is ColorComboEntry Then tier1 = DirectCast(cboSlaveColor1.SelectedItem, ColorComboEntry).RGB
        If TypeOf cboSlaveColor2.SelectedItem Is ColorComboEntry Then tier2 = DirectCast(cboSlaveColor2.SelectedItem, ColorComboEntry).RGB
        If TypeOf cboSlaveColor3.SelectedItem Is ColorComboEntry Then tier3 = DirectCast(cboSlaveColor3.SelectedItem, ColorComboEntry).RGB
        If TypeOf cboSlaveColor4.SelectedItem Is ColorComboEntry Then tier4 = DirectCast(cboSlaveColor4.SelectedItem, ColorComboEntry).RGB

        If tier1 = Configuration.Colors.ColorOrderSignalString Then
            result = result + 1
            lastTier = 1
        End If
        If tier2 = Configuration.Colors.ColorOrderSignalString Then
            result = result + 1
            lastTier = 2
        End If
        If tier3 = Configuration.Colors.ColorOrderSignalString Then
            result = result + 1
            lastTier = 3
        End If
        If tier4 = Configuration.Colors.ColorOrderSignalString Then
            result = result + 1
            lastTier = 4
        End If

        If Not result = 1 Then Return 0

        Return lastTier
    End Function


    ''' <summary>
    ''' Visibility is expressed as membership of tabDesign in the tab control's pages, so the getter
    ''' reports whether the page is currently attached.
    ''' </summary>
    Public Property ShowDesignTab As Boolean
        Get
            Return Me.tabSlaveConfig.TabPages.Contains(Me.tabDesign)
        End Get
        Set(ByVal value As Boolean)
            ' Acting only on a real change stops the page from being added twice or removed when
            ' it is absent. Add appends at the end, so a page that is shown again appears as the
            ' last tab.
            If Not value = Me.tabSlaveConfig.TabPages.Contains(Me.tabDesign) Then
                If value Then
                    Me.tabSlaveConfig.TabPages.Add(Me.tabDesign)
                Else
                    Me.tabSlaveConfig.TabPages.Remove(Me.tabDesign)
                End If
            End If
        End Set
    End Property

    Public Sub SetFirmwareRevision(ByVal revision As UInt16)
        ' Equal revisions pass, and only a lower one is rejected. For example, with 12 stored,
        ' passing 11 throws and leaves 12 in place, while passing 12 or 13 is accepted.
        If (revision < mFirmwareRevision) Then Throw New ArgumentOutOfRangeException("revision", revision, Translate._T("Die neue Firmwareversion darf nicht kleiner sein als die bestehende."))
        mFirmwareRevision = revision
    End Sub

End Class
