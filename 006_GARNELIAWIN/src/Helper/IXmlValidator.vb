' Common contract letting each import validator check a root element.
Namespace Helper
    Public Interface IXmlValidator
        Sub Validate(rootNode As XElement)
    End Interface
End Namespace
