Namespace Helper

    ''' <summary>
    ''' Checks that every element of one kind in a device file carries the attributes the import reads.
    ''' </summary>
    Public MustInherit Class XmlElementValidator
        Implements IXmlValidator

        Private ReadOnly mElementName As String
        Private ReadOnly mAttributes As String()

        ''' <summary>
        ''' Each subclass fixes one element name and the attributes that element requires.
        ''' </summary>
        Protected Sub New(elementName As String, ParamArray attributes As String())
            mElementName = elementName
            mAttributes = attributes
        End Sub

        ''' <summary>
        ''' Only descendants of rootNode are checked, not rootNode itself. A file without that
        ''' element passes. The first missing attribute stops the check with a ValidationException
        ''' naming the element and the attribute.
        ''' </summary>
        Public Sub Validate(rootNode As XElement) Implements IXmlValidator.Validate
            For Each element In rootNode.Descendants(mElementName)
                For Each name In mAttributes
                    If element.Attribute(name) Is Nothing Then
                        Throw New ValidationException(Translate._T("Dem Element '%1' fehlt das Attribut '%2'.", mElementName, name))
                    End If
                Next
            Next
        End Sub
    End Class

    ''' <summary>
    ''' Requires the four attributes that the newer master check also requires, but not channelno or
    ''' fwrevision.
    ''' </summary>
    Public Class MasterXmlValidatorLegacy
        Inherits XmlElementValidator
        Public Sub New()
            MyBase.New("master", "id", "macid", "type", "name")
        End Sub
    End Class

    ''' <summary>
    ''' Adds channelno and fwrevision to the legacy master attributes, so a file that passes this
    ''' check also passes the legacy one.
    ''' </summary>
    Public Class MasterXmlValidator
        Inherits XmlElementValidator
        Public Sub New()
            MyBase.New("master", "id", "macid", "type", "name", "channelno", "fwrevision")
        End Sub
    End Class

    Public Class SlaveXmlValidator
        Inherits XmlElementValidator
        Public Sub New()
            MyBase.New("slave", "id", "macid", "masterid", "type", "name")
        End Sub
    End Class

    Public Class SlaveStateXmlValidator
        Inherits XmlElementValidator
        Public Sub New()
            MyBase.New("slaveState", "id", "name")
        End Sub
    End Class

    Public Class SlaveStateRefXmlValidator
        Inherits XmlElementValidator
        Public Sub New()
            MyBase.New("slaveStateRef", "slaveid", "pos", "stateid")
        End Sub
    End Class

    Public Class RulesXmlValidator
        Inherits XmlElementValidator
        Public Sub New()
            MyBase.New("rule", "name")
        End Sub
    End Class

End Namespace
