Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>The resources of WINtoApplication: the task list schema, the tray icons and the pictures of the forms.</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("GARNELIA.WIN.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property TaskListSchema() As String
            Get
                Return ResourceManager.GetString("TaskListSchema")
            End Get
        End Property

        Friend ReadOnly Property WINtoApplication_Active() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("WINtoApplication_Active"), Global.System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property WINtoApplication_Inactive() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("WINtoApplication_Inactive"), Global.System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property WINtoApplication() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("WINtoApplication"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Add_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Add_16x16"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Copy_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Copy_16x16"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Delete_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Delete_16x16"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Edit_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Edit_16x16"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Exit_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Exit_16x16"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Export_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Export_16x16"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Handbuch_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Handbuch_16x16"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Import_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Import_16x16"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Info_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Info_16x16"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refresh_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refresh_16x16"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Settings_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Settings_16x16"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TaskList_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TaskList_16x16"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property start_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("start_16x16"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property stop_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("stop_16x16"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ok_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ok_16x16"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cancel_22x22() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cancel_22x22"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property exit_22x22() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("exit_22x22"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property next_22x22() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("next_22x22"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ok_22x22() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ok_22x22"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property previous_22x22() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("previous_22x22"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property help_24x24() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("help_24x24"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlaveState_Active_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SlaveState_Active_16x16"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SlaveState_Unknown_10x10() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SlaveState_Unknown_10x10"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TaskState_Error_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TaskState_Error_16x16"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TaskState_Running_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TaskState_Running_16x16"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TaskState_Unknown_10x10() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TaskState_Unknown_10x10"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
