Namespace Reporting

''' <summary>
''' Argument für Control Center Data Source
''' </summary>
''' <remarks>
''' Bisher wurde die ViewId als Query-Parameter übergeben.
'''
''' Die Übergabe ist jetzt über Klassen geführt, dadurch ist das Interface
''' der Data Source klar definiert.
''' </remarks>
Public Class ControlCenterDataSourceArgument

    Public Property ViewId As Integer

    ''' <summary>
    ''' This leaves ViewId at 0 until it is set.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' The view is passed as a typed argument instead of a query parameter.
    ''' </summary>
    Public Sub New(viewId As Integer)
        Me.ViewId = viewId
    End Sub

End Class
End Namespace
