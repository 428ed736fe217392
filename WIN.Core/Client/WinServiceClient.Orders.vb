Imports GARNELIA.WIN.DTO

Namespace Client

    Partial Public Class WinServiceClient

        ''' <summary>All series orders (templates).</summary>
        Public Function GetAllOrderTemplates() As List(Of OrderTemplateProperties)
            Return Invoke(Of List(Of OrderTemplateProperties))("GetAllOrderTemplates")
        End Function

        ''' <summary>
        ''' Only the template id is sent to the server, and the Object that Invoke returns is thrown
        ''' away, so callers learn of a failure only through an exception.
        ''' </summary>
        Public Sub DeleteOrderTemplate(templateId As Integer)
            Invoke(Of Object)("DeleteOrderTemplate", templateId)
        End Sub

    End Class

End Namespace
