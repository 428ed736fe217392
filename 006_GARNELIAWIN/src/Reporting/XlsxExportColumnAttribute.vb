Imports System

Namespace Reporting

  <AttributeUsage(AttributeTargets.Property, AllowMultiple:=False, Inherited:=False)>
  Public NotInheritable Class XlsxExportColumnAttribute
    Inherits Attribute

    Private ReadOnly mName As String = ""
    Private ReadOnly mCellType As XlsxExportCellType
    Private ReadOnly mCellFormat As XlsxExportCellFormat

    ''' <summary>
    ''' Creates a new instance
    ''' </summary>
    ''' <param name="name">The name of the column. Value can be the resource key.</param>
    ''' <param name="cellType">The type to map to a Excel cell</param>
    Public Sub New(name As String, cellType As XlsxExportCellType, cellFormat As XlsxExportCellFormat)
      mName = name
      mCellType = cellType
      mCellFormat = cellFormat
    End Sub

    ''' <summary>
    ''' Creates a new instance with <see cref="XlsxExportCellFormat.Standard"/> as <see cref="XlsxExportCellFormat"/>
    ''' </summary>
    ''' <param name="name">The name of the column. Value can be the resource key.</param>
    ''' <param name="cellType">The type to map to a Excel cell</param>
    Public Sub New(name As String, cellType As XlsxExportCellType)
      Me.New(name, cellType, XlsxExportCellFormat.Standard)
    End Sub

    ''' <summary>
    ''' Gets the name (value can be the resource key) of the column.
    ''' </summary>
    ''' <value>The name</value>
    Public ReadOnly Property Name As String
      Get
        Return mName
      End Get
    End Property

    ''' <summary>
    ''' Gets the type of the cell decorated with this type.
    ''' </summary>
    ''' <value>The type of the cell decorated with this type</value>
    Public ReadOnly Property CellType As XlsxExportCellType
      Get
        Return mCellType
      End Get
    End Property

    ''' <summary>
    ''' Gets the format of the cell decorated with this type.
    ''' </summary>
    ''' <value>The format of the cell decorated with this type</value>
    Public ReadOnly Property CellFormat As XlsxExportCellFormat
      Get
        Return mCellFormat
      End Get
    End Property

  End Class

End Namespace
