' Stand-in for the WIN service's calls that WINtoApplication makes.
Imports GARNELIA.WIN.DTO

Partial Public Class WinService

    ''' <summary>The names and colours of the off and connection-error states ([slaveState].[internalState] 1 and 2).</summary>
    Public Function GetClientSetting() As ClientSetting
        Return New ClientSetting With {
            .SlaveStateOffText = mHost.DB.GetSqlResult("SELECT [name] FROM [slaveState] WHERE [internalState]=?", "", 1),
            .SlaveStateConnectionErrorText = mHost.DB.GetSqlResult("SELECT [name] FROM [slaveState] WHERE [internalState]=?", "", 2),
            .SlaveStateOffColor = GARNELIA.WIN.Util.ColorFromString(mHost.DB.GetSqlResult("SELECT [defColor] FROM [slaveState] WHERE [internalState]=?", "FFFFFF", 1)),
            .SlaveStateConnectionErrorColor = GARNELIA.WIN.Util.ColorFromString(mHost.DB.GetSqlResult("SELECT [defColor] FROM [slaveState] WHERE [internalState]=?", "FFFFFF", 2))}
    End Function

End Class
