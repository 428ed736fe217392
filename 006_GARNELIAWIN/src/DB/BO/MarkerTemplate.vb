' Reads, saves, deletes and reorders marker templates stored in the markerTemplate table. The
' table keeps a displayOrder column that the class treats as a sequence. New rows go to the end,
' MoveUp and MoveDown swap a row with its nearest neighbour, Delete closes the gap it leaves, and
' NormalizeDisplayOrder renumbers everything to 1..n. A template that slaveStateMarker still
' refers to cannot be deleted.
Imports System.Data.Common
Imports GARNELIA.WIN.DB.Connector
Imports GARNELIA.WIN.DB.DTO
Imports GARNELIA.WIN.DTO

Namespace DB.BO
Public Class MarkerTemplate
    Inherits BOBase

    Sub New(app As Application)
        MyBase.New(app)
    End Sub

    ''' <summary>
    ''' Reads rows in whatever order the database returns them, not sorted by displayOrder.
    ''' </summary>
    Public Function GetAll() As List(Of MarkerTemplateProperties)
        Dim result As New List(Of MarkerTemplateProperties)
        For Each dr As DataRow In DB.GetDataTable(Translate._C("SELECT * FROM [markerTemplate]")).Rows
            result.Add(GetFromDataRow(dr))
        Next
        Return result
    End Function
    ''' <summary>
    ''' Save adds one to this value to place a new template last.
    ''' </summary>
    Public Function GetMaxDisplayOrder() As Integer
        Return DB.GetSqlResult(Translate._C("SELECT MAX([displayOrder]) FROM [markerTemplate]"), 0)
    End Function

    ''' <summary>
    ''' Swaps the template with the next larger displayOrder. A result of 0 for either lookup ends
    ''' the method with no change.
    ''' </summary>
    Public Sub MoveDown(id As Integer)
        Dim curSortOrder As Integer = DB.GetSqlResult(Translate._C("SELECT [displayOrder] FROM [markerTemplate] WHERE [id]=?"), 0, id)
        If (curSortOrder = 0) Then Return

        Dim nextSortOrder As Integer = DB.GetSqlResult(Translate._C("SELECT MIN([displayOrder]) FROM [markerTemplate] WHERE [displayOrder]>?"), 0, curSortOrder)
        If (nextSortOrder = 0) Then Return

        ' The neighbour is updated first: it takes the current value while this template still
        ' holds its old one. The template is then set by id, because updating it by value after
        ' the swap would also match the neighbour. With cur=3 and next=5, the row at 5 becomes 3
        ' and this template becomes 5.
        DB.Execute(Translate._C("UPDATE [markerTemplate] SET [displayOrder]=? WHERE [displayOrder]=?"), curSortOrder, nextSortOrder)
        DB.Execute(Translate._C("UPDATE [markerTemplate] SET [displayOrder]=? WHERE [id]=?"), nextSortOrder, id)
    End Sub


    ''' <summary>
    ''' Mirrors MoveDown, using the largest displayOrder below the current one and the same two-step
    ''' swap order.
    ''' </summary>
    Public Sub MoveUp(id As Integer)
        Dim curSortOrder As Integer = DB.GetSqlResult(Translate._C("SELECT [displayOrder] FROM [markerTemplate] WHERE [id]=?"), 0, id)
        If (curSortOrder = 0) Then Return

        Dim prevSortOrder As Integer = DB.GetSqlResult(Translate._C("SELECT MAX([displayOrder]) FROM [markerTemplate] WHERE [displayOrder]<?"), 0, curSortOrder)
        If (prevSortOrder = 0) Then Return

        DB.Execute(Translate._C("UPDATE [markerTemplate] SET [displayOrder]=? WHERE [displayOrder]=?"), curSortOrder, prevSortOrder)
        DB.Execute(Translate._C("UPDATE [markerTemplate] SET [displayOrder]=? WHERE [id]=?"), prevSortOrder, id)
    End Sub

    ''' <summary>
    ''' Renumbers all rows to consecutive values starting at 1, keeping their order. For example, 2,
    ''' 5 and 9 become 1, 2 and 3.
    ''' </summary>
    Public Sub NormalizeDisplayOrder()
        DB.Execute(Translate._C("UPDATE [markerTemplate] SET [markerTemplate].[displayOrder]=(SELECT [n] FROM (SELECT ROW_NUMBER() OVER (ORDER BY [displayOrder]) AS [n], [id] FROM [markerTemplate]) AS [trn] WHERE [trn].[id]=[markerTemplate].[id])"))
    End Sub


    Public Function GetById(id As Integer) As MarkerTemplateProperties
        Dim dr As DataRow = DB.GetDataRow(Translate._C("SELECT * FROM [markerTemplate] WHERE [id]=?"), id)
        If (dr Is Nothing) Then Return Nothing
        Return GetFromDataRow(dr)
    End Function

    ''' <summary>
    ''' The stored color is a hex string, which Util.ColorFromString turns back into a Color.
    ''' </summary>
    Private Function GetFromDataRow(dr As DataRow) As MarkerTemplateProperties
        Dim result As New MarkerTemplateProperties
        result.Id = dr(Translate._C("id"))
        result.Name = dr(Translate._C("name"))
        result.Text = dr(Translate._C("text"))
        result.Color = Util.ColorFromString(dr(Translate._C("color")))
        result.DisplayOrder = dr(Translate._C("displayOrder"))
        Return result
    End Function

    ''' <summary>
    ''' An existing template keeps its displayOrder. When the query finds no row, a new row is added
    ''' and placed after the current maximum. The saved record is read back by id so that the caller
    ''' gets the stored values.
    ''' </summary>
    Public Function Save(dto As MarkerTemplateProperties) As MarkerTemplateProperties
        Dim dt As New DataTable
        Dim isNew As Boolean = Not dto.Id.HasValue
        Dim lId As Integer = If(isNew, Nothing, dto.Id.Value)
        Dim da As DbDataAdapter = DB.GetDataAdapter(Translate._C("SELECT * FROM [markerTemplate] WHERE [id]=?"), lId)
        DB.FillDataTable(da, dt)
        Dim dr As DataRow
        If (dt.Rows.Count = 0) Then
            dr = dt.NewRow
            dt.Rows.Add(dr)
            dto.DisplayOrder = GetMaxDisplayOrder() + 1
        Else
            dr = dt.Rows(0)
        End If
        dr(Translate._C("name")) = dto.Name
        dr(Translate._C("text")) = dto.Text
        ' Only the low 24 RGB bits are stored, so alpha is dropped. Hex does not pad, so red is
        ' stored as "FF0000" and pure blue as "FF".
        dr(Translate._C("color")) = Hex(dto.Color.ToArgb() And &HFFFFFF)
        dr(Translate._C("displayOrder")) = dto.DisplayOrder
        DB.UpdateDataTable(da, dt)
        ' For a new row, the id comes from the database after the update.
        If (isNew) Then
            lId = DB.GetLastInsertId()
        End If
        Return GetById(lId)
    End Function

    ''' <summary>
    ''' A template counts as in use while any slaveStateMarker row refers to it.
    ''' </summary>
    Public Function CanDelete(id As Integer) As Boolean
        Return Not Me.DB.GetSqlResult(Translate._C("SELECT COUNT(*) FROM [slaveStateMarker] WHERE [markerTemplateId]=?"), 0, id) > 0
    End Function


    ''' <summary>
    ''' Throws a ValidationException when the template is in use and TemplateMarkerFoundException
    ''' when no row has that id.
    ''' </summary>
    Public Sub Delete(id As Integer)
        Dim dt As New DataTable
        If Not CanDelete(id) Then
            Throw New ValidationException(Translate._NT("Can not delete %1 with Id='%2'. Entry exists in 'slaveStateMarker'", "MarkerTemplate", "" & id))
        End If
        Dim da As DbDataAdapter = DB.GetDataAdapter(Translate._C("SELECT * FROM [markerTemplate] WHERE [id]=?"), id)
        DB.FillDataTable(da, dt)
        If (dt.Rows.Count = 0) Then
            Throw New TemplateMarkerFoundException()
        End If

        Dim displayOrder As Integer = dt.Rows(0)(Translate._C("displayOrder"))

        dt.Rows(0).Delete()
        DB.UpdateDataTable(da, dt)

        ' Shifts every later template down by one to close the gap. Deleting 2 from 1, 2, 3, 4
        ' leaves 1, 2, 3.
        DB.Execute(Translate._C("UPDATE [markerTemplate] SET [displayOrder]=[displayOrder]-1 WHERE [displayOrder]>?"), displayOrder)
    End Sub
End Class
End Namespace
