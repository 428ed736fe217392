' Stand-in for DevExpress.XtraBars.Docking: a dock panel is a panel docked to one side of its parent.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace DevExpress.XtraBars.Docking

    Public Enum DockingStyle
        Float
        Top
        Bottom
        Left
        Right
        Fill
    End Enum

    Public Class DockPanel
        Inherits Panel

        Private mDock As DockingStyle

        Public Property ID As Guid
        Public Property OriginalSize As Size
        Public Property Tabbed As Boolean
        Public Property ActiveChild As DockPanel
        Public Property ImageIndex As Integer = -1
        Public Property FloatLocation As Point
        Public Property FloatSize As Size

        Public Shadows Property Dock As DockingStyle
            Get
                Return mDock
            End Get
            Set(value As DockingStyle)
                mDock = value
                ' Float only undocks the panel in place here; DevExpress moves floating panels
                ' into their own form.
                MyBase.Dock = If(value = DockingStyle.Float, DockStyle.None, CType([Enum].Parse(GetType(DockStyle), value.ToString()), DockStyle))
            End Set
        End Property
    End Class

End Namespace
