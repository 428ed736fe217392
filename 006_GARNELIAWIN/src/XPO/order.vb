' Maps each row of the OrderView data source to an Order object through XPO, binding every
' property to the column named in its Persistent attribute.
Imports DevExpress.Xpo

Namespace XPO
  <Persistent("OrderView")>
  Public Class Order
    Inherits XPLiteObject
    Public Sub New()
    End Sub

    ''' <summary>
    ''' XPO uses Id as the key that identifies each loaded Order.
    ''' </summary>
    <Key>
    <Persistent("id")>
    Public Property Id As Integer

    <Persistent("number")>
    Public Property Number As String

    <Persistent("reference")>
    Public Property Reference As String

    <Persistent("description")>
    Public Property Description As String

    <Persistent("slaveId")>
    Public Property SlaveId As Integer

    <Persistent("slaveName")>
    Public Property SlaveName As String

    <Persistent("orderState")>
    Public Property OrderState As Integer

    <Persistent("realPercent")>
    Public Property RealPercent As Decimal

    ''' <summary>
    ''' The begin and end times are nullable, so a row with no recorded time loads as Nothing.
    ''' </summary>
    <Persistent("realBeginTime")>
    Public Property RealBeginTime As Nullable(Of DateTime)

    <Persistent("realEndTime")>
    Public Property RealEndTime As Nullable(Of DateTime)
  End Class
End Namespace
