Namespace DTO

    ''' <summary>A view ([view]): the slaves it shows and where; the character after an ampersand in the name is its hotkey (Ctrl+key).</summary>
    Public Class ViewInfo
        Public Property Id As Integer
        Public Property Name As String = ""
        Public Property Number As Integer
        Public Property BackgroundImage As String = ""
        Public Property BackgroundImageScale As Integer = 100
        Public Property ViewSlaves As New List(Of ViewSlaveInfo)

        Public ReadOnly Property Hotkey As String
            Get
                Dim pos As Integer = Name.IndexOf("&"c)
                Return If(pos >= 0 AndAlso pos < Name.Length - 1, Name.Substring(pos + 1, 1), "")
            End Get
        End Property

        Public ReadOnly Property NameWithoutHotkey As String
            Get
                Return Name.Replace("&", "")
            End Get
        End Property
    End Class

    ''' <summary>A slave of a view ([viewSlaves]); x and y -1: not placed yet.</summary>
    Public Class ViewSlaveInfo
        Public Property SlaveId As Short
        Public Property X As Integer = -1
        Public Property Y As Integer = -1
        Public Property DisplayMode As SlaveDisplayMode
        Public Property ProductiveStyle As ProductiveDisplayStyle?
        Public Property ProductiveSize As ProductivePanelSize

        Public Function Clone() As ViewSlaveInfo
            Return DirectCast(MemberwiseClone(), ViewSlaveInfo)
        End Function
    End Class

    Partial Public Class ControlCenterViewInfo
        Public Property ViewInfo As ViewInfo
    End Class

    ''' <summary>The shift that is active now on a slave of a control center view.</summary>
    Public Class ControlCenterSlaveShiftInfo
        Public Property SlaveId As Short
        Public Property HasShifts As Boolean
        Public Property ActiveShiftId As Integer?
        Public Property ActiveShiftName As String
    End Class

End Namespace
