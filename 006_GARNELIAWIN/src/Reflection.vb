Imports System.Reflection

''' <summary>Finds and creates the classes of an assembly.</summary>
Public NotInheritable Class Reflection

    Public Shared Function GetTypesWithBaseClass(asm As Assembly, baseClass As Type) As List(Of Type)
        ' IsSubclassOf is False for baseClass itself, so the base never appears in the result,
        ' while derived types at any depth do; abstract types are dropped. GetTypes throws if any
        ' type of the assembly cannot be loaded.
        Return asm.GetTypes().Where(Function(t) t.IsSubclassOf(baseClass) AndAlso Not t.IsAbstract).ToList()
    End Function

    Public Shared Function GetTypesWithInterface(asm As Assembly, interfaceType As Type) As List(Of Type)
        ' Unlike the base-class search, abstract classes and interfaces are kept, including
        ' interfaces that inherit interfaceType, since GetInterfaces lists inherited interfaces
        ' too.
        Return asm.GetTypes().Where(Function(t) t.GetInterfaces().Contains(interfaceType)).ToList()
    End Function

    Public Shared Function GetTypesWithAttribute(asm As Assembly, attribute As Type, inherit As Boolean) As List(Of Type)
        Return asm.GetTypes().Where(Function(t) t.IsDefined(attribute, inherit)).ToList()
    End Function

    ''' <summary>The base classes of the type, the nearest first.</summary>
    Public Shared Function GetBaseClasses(type As Type) As List(Of Type)
        Dim result As New List(Of Type)
        ' Starts at the parent, so the type itself is not listed: Object gives an empty list, and
        ' a class deriving straight from Object gives just Object.
        type = type.BaseType
        While type IsNot Nothing
            result.Add(type)
            type = type.BaseType
        End While
        Return result
    End Function

    Public Shared Function GetPropertiesWithAttribute(Of T As Attribute)(type As Type) As List(Of PropertyInfo)
        Return type.GetProperties().Where(Function(p) p.IsDefined(GetType(T), True)).ToList()
    End Function

    Public Shared Function CreateInstance(type As Type) As Object
        Return Activator.CreateInstance(type)
    End Function

    Public Shared Function CreateInstance(Of T)(types As IEnumerable(Of Type)) As List(Of T)
        ' Each type needs a public parameterless constructor and must be assignable to T; the
        ' first type that fails throws, and no list is returned.
        Return types.Select(Function(type) DirectCast(Activator.CreateInstance(type), T)).ToList()
    End Function

End Class
