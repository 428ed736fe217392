Namespace Data

    ''' <summary>Limits and default values of the database fields (see Schema.sql).</summary>
    Public NotInheritable Class FieldDefinitions

        Public Const OrderReferenceMaxLength As Integer = 100
        Public Const OrderDescriptionMaxLength As Integer = 255
        Public Const OrderTemplateRepeatUntilMaxValue As Decimal = 9999D
        Public Const OrderTemplateRepeatUnitlMaxLength As Integer = 4
        Public Const OrderAutoStopTimeDaysMaxCount As Decimal = 99D
        Public Const OrderAutoStopTimeDaysMaxLength As Integer = 2

        ''' <summary>Zoom of a view's background image in percent.</summary>
        Public Const MinBackgroundImageZoom As Decimal = 10D
        Public Const MaxBackgroundImageZoom As Decimal = 400D

        Public Const MaxRuleNameLength As Integer = 100
        Public Const XmlImportDaysToKeepArchiveMin As Decimal = 1D
        Public Const XmlImportDaysToKeepArchiveMax As Decimal = 365D
        Public Const XmlExportSystemIdLength As Integer = 10

        Public Const MasterDeviceTypeDefaultValue As Byte = 0
        Public Const MasterFwRevisionDefaultValue As UShort = 0
        Public Const SlaveDeviceTypeDefaultValue As Byte = 0
        Public Const SlaveFwRevisionDefaultValue As UShort = 0
        Public Const BlinkDefaultBoolValue As Boolean = False

        ''' <summary>[productiveState] 4: not defined.</summary>
        Public Const ProductiveStateDefaultValue As Integer = 4

        ''' <summary>The defProductive of the schema's state rows: connection error and off are unproductive (2), the counter is not rated (3).</summary>
        Public Shared Function GetDefaultDefProductiveValue(internalState As Integer) As Integer
            Select Case internalState
                Case 1, 2
                    Return 2
                Case 3
                    Return 3
                Case Else
                    Return ProductiveStateDefaultValue
            End Select
        End Function

    End Class

End Namespace
