' Holds one stored data row for a slave: start and end times, four Short channel values and an
' error flag. It is filled through its setters or from a DataRow, and Clone returns a copy.
Namespace DB.DTO
Public Class SlaveDataRow : Implements ICloneable

    Public Property Id As Integer
    Public Property SlaveId As Integer
    Public Property DatStart As Date
    Public Property DatEnd As Date
    Public Property Channel1 As Short
    Public Property Channel2 As Short
    Public Property Channel3 As Short
    Public Property Channel4 As Short
    Public Property [Error] As Boolean

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Each column is read by name and converted implicitly, so a missing column or a DBNull value
    ''' makes the constructor throw.
    ''' </summary>
    Public Sub New(dr As DataRow)
        Id = dr(Translate._C("id"))
        SlaveId = dr(Translate._C("slaveId"))
        DatStart = dr(Translate._C("datStart"))
        DatEnd = dr(Translate._C("datEnd"))
        Channel1 = dr(Translate._C("channel1"))
        Channel2 = dr(Translate._C("channel2"))
        Channel3 = dr(Translate._C("channel3"))
        Channel4 = dr(Translate._C("channel4"))
        [Error] = dr(Translate._C("error"))
    End Sub

    ''' <summary>
    ''' A shallow copy is enough because every field is a value type.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Return MemberwiseClone()
    End Function

End Class
End Namespace
