' Stand-in for DevExpress.Xpo: persistent classes name their table (or view) and columns with
' Persistent; the server-mode collection source reads the rows through the SQL Server stand-in
' (XpoDefault.ConnectionString) into objects of its ObjectType.
Imports System.ComponentModel
Imports System.Data.Common
Imports System.Globalization
Imports System.Reflection
Imports System.Text.RegularExpressions

Namespace DevExpress.Xpo

    <AttributeUsage(AttributeTargets.Class Or AttributeTargets.Property Or AttributeTargets.Field)>
    Public NotInheritable Class PersistentAttribute
        Inherits Attribute

        Public Sub New()
        End Sub

        Public Sub New(mapTo As String)
            Me.MapTo = mapTo
        End Sub

        Public ReadOnly Property MapTo As String
    End Class

    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Field)>
    Public NotInheritable Class KeyAttribute
        Inherits Attribute

        Public Sub New()
        End Sub

        Public Sub New(autoGenerate As Boolean)
            Me.AutoGenerate = autoGenerate
        End Sub

        Public ReadOnly Property AutoGenerate As Boolean
    End Class

    Public Class Session
        Inherits Component

        Public Property ConnectionString As String

        ''' <summary>Opens the database of the connection string (without its XpoProvider part).</summary>
        Friend Function Connect() As DbConnection
            Return SqlServer.Server.Connect(Regex.Replace(If(ConnectionString, XpoDefault.ConnectionString), "XpoProvider=[^;]*;?", "", RegexOptions.IgnoreCase))
        End Function

        ''' <summary>
        ''' Does nothing here because each query opens and closes its own connection; an XPO session
        ''' closes its data layer connection.
        ''' </summary>
        Public Sub Disconnect()
        End Sub
    End Class

    Public NotInheritable Class XpoDefault
        Private Shared mSession As Session

        Public Shared Property ConnectionString As String = ""

        Public Shared Property Session As Session
            Get
                If mSession Is Nothing Then mSession = New Session
                Return mSession
            End Get
            Set(value As Session)
                mSession = value
            End Set
        End Property
    End Class

    Public MustInherit Class XPLiteObject
    End Class

    ''' <summary>
    ''' The rows of ObjectType's table or view (its Persistent name, else the class name) that match
    ''' FixedFilterString; the criteria are taken as SQL with #date# literals as parameters.
    ''' </summary>
    Public Class XPServerCollectionSource
        Inherits Component
        Implements IListSource, ISupportInitialize

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub New(session As Session, objectType As Type)
            Me.Session = session
            Me.ObjectType = objectType
        End Sub

        Public Property Session As Session
        Public Property ObjectType As Type

        Public Property FixedFilterString As String = ""

        Public ReadOnly Property ContainsListCollection As Boolean Implements IListSource.ContainsListCollection
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Does nothing here, since GetList reads every row again on each call; the XPO source
        ''' reloads its data.
        ''' </summary>
        Public Sub Reload()
        End Sub

        ''' <summary>Reads the rows afresh on each call.</summary>
        Public Function GetList() As IList Implements IListSource.GetList
            If ObjectType Is Nothing Then Return New Object() {}
            ' All matching rows are read at once into a plain list here, while the XPO server-mode
            ' source fetches rows on demand.
            Dim list As IList = DirectCast(Activator.CreateInstance(GetType(List(Of )).MakeGenericType(ObjectType)), IList)
            If XpoDefault.ConnectionString = "" Then Return list
            Dim table As String = If(ObjectType.GetCustomAttribute(Of PersistentAttribute)()?.MapTo, ObjectType.Name)
            Dim args As New List(Of Object)
            ' FixedFilterString is spliced into the query as SQL here, with each #…# date made a
            ' parameter, whereas XPO parses it as criteria-language text.
            Dim where As String = Regex.Replace(If(FixedFilterString, ""), "#([^#]+)#",
                Function(m)
                    args.Add(Date.Parse(m.Groups(1).Value, CultureInfo.InvariantCulture))
                    Return "?"
                End Function)
            Using conn As DbConnection = If(Session, XpoDefault.Session).Connect()
                Using cmd As DbCommand = SqlServer.Server.CreateCommand(conn, "SELECT * FROM [" & table & "]" & If(where.Trim() = "", "", " WHERE " & where))
                    For Each a As Object In args
                        cmd.Parameters.Add(SqlServer.Server.CreateParameter(a))
                    Next
                    Using reader As DbDataReader = cmd.ExecuteReader()
                        Dim props As PropertyInfo() = ObjectType.GetProperties().Where(Function(p) p.CanWrite).ToArray()
                        While reader.Read()
                            Dim item As Object = Activator.CreateInstance(ObjectType)
                            For Each p As PropertyInfo In props
                                Dim column As String = If(p.GetCustomAttribute(Of PersistentAttribute)()?.MapTo, p.Name)
                                Dim ordinal As Integer = -1
                                For i As Integer = 0 To reader.FieldCount - 1
                                    If String.Equals(reader.GetName(i), column, StringComparison.OrdinalIgnoreCase) Then ordinal = i
                                Next
                                If ordinal < 0 OrElse reader.IsDBNull(ordinal) Then Continue For
                                Dim target As Type = If(Nullable.GetUnderlyingType(p.PropertyType), p.PropertyType)
                                p.SetValue(item, Convert.ChangeType(reader.GetValue(ordinal), target, CultureInfo.InvariantCulture))
                            Next
                            list.Add(item)
                        End While
                    End Using
                End Using
            End Using
            Return list
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
