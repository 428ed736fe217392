' Declares an empty class in the Reporting namespace, holding no members or behavior.
Namespace Reporting
Public Class OrderJobDefaultReport

End Class
End Namespace
