Namespace Helper
    ''' <summary>Pages of the manual that a dialog opens directly (ManualHelper.OpenManual(index, owner)).</summary>
    Public NotInheritable Class ManualContentIndex
        Public Const XmlInterfaceConfiguration As String = "XmlInterfaceConfiguration"
    End Class
End Namespace
