' Holds the content of one queued popup: when it was queued, the slave name, four channels each
' with a name, on/off state, blink flag and integer color, and an error flag.
Namespace DB.DTO
Public Class NotifyPopupData
    Implements ICloneable

    Public Property Queued As DateTime
    Public Property SlaveName As String

    Public Property Channel1Name As String
    Public Property Channel2Name As String
    Public Property Channel3Name As String
    Public Property Channel4Name As String
    Public Property Channel1State As Boolean
    Public Property Channel2State As Boolean
    Public Property Channel3State As Boolean
    Public Property Channel4State As Boolean
    Public Property Channel1StateBlink As Boolean
    Public Property Channel2StateBlink As Boolean
    Public Property Channel3StateBlink As Boolean
    Public Property Channel4StateBlink As Boolean
    Public Property Channel1Color As Integer
    Public Property Channel2Color As Integer
    Public Property Channel3Color As Integer
    Public Property Channel4Color As Integer
    Public Property StateErr As Boolean


    ''' <summary>
    ''' MemberwiseClone makes a shallow copy, which is enough here because every property is a value
    ''' type or an immutable String, so the copy and the original share nothing that can change.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Return Me.MemberwiseClone()
    End Function

End Class
End Namespace
