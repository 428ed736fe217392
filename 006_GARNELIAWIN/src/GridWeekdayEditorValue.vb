' Pairs a text to show with the integer value kept behind it, as a plain property holder with no
' logic or checks.
Imports WIN.Core
Imports WIN.Core.Types
Imports WIN.Core.Properties
Imports DevExpress
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraEditors.Drawing
Imports DevExpress.XtraEditors.Repository
Imports WIN.Client.Application.Configuration

Public Class GridWeekdayEditorValue
    ''' <summary>
    ''' Starts as Nothing until it is assigned.
    ''' </summary>
    Public Property DisplayText As String
    ''' <summary>
    ''' Any Integer is accepted, and it is zero until set.
    ''' </summary>
    Public Property InternalValue As Integer
End Class
