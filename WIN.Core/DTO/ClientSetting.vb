Namespace DTO

    ''' <summary>The settings of the client programs that the WIN service keeps.</summary>
    Public Class ClientSetting
        ''' <summary>The name shown for a tier that is off.</summary>
        Public Property SlaveStateOffText As String
        ''' <summary>The name shown for a slave that cannot be reached.</summary>
        Public Property SlaveStateConnectionErrorText As String
    End Class

End Namespace
