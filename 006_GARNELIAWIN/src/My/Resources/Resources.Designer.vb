Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("GARNELIA.WIN.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Überschreibt die CurrentUICulture-Eigenschaft des aktuellen Threads für alle
        '''  Ressourcenzuordnungen, die diese stark typisierte Ressourcenklasse verwenden.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property ActivateRule_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ActivateRule_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property add_device_41x41() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("add_device_41x41", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property add_master_41x41() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("add_master_41x41", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property AddNewOrder_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AddNewOrder_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property AddNewRule_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AddNewRule_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property AddSlave_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AddSlave_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property AddWizard32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AddWizard32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ArrowRight32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ArrowRight32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Background_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Background_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property BACKGROUND_ADD() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BACKGROUND_ADD", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property BELL_DISABLED() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BELL_DISABLED", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property BELL_ENABLED() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BELL_ENABLED", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property BookOpen16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BookOpen16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property box_add() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("box_add", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property box_build() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("box_build", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property box_build_ok() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("box_build_ok", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property box_unbuild() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("box_unbuild", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property cancel22xp() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cancel22xp", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Caption_430x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Caption_430x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property CONTROL_CAPTION() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CONTROL_CAPTION", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property CONTROL_CAPTION_430() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CONTROL_CAPTION_430", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property CONTROL_CAPTION_HOT() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CONTROL_CAPTION_HOT", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property CONTROL_CAPTION_HOT_430() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CONTROL_CAPTION_HOT_430", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property CONTROL_CAPTION_SINGLE_BIG() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CONTROL_CAPTION_SINGLE_BIG", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property CONTROL_CAPTION_SINGLE_SMALL() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CONTROL_CAPTION_SINGLE_SMALL", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ControlCenter_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ControlCenter_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property copy_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("copy_16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property CopyRule_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CopyRule_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Database24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Database24x24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property DeactivateRule_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DeactivateRule_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Delete16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Delete16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Delete24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Delete24x24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Delete64x64() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Delete64x64", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Delete_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Delete_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property DeviceFound64x64() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DeviceFound64x64", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property DeviceSetup_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DeviceSetup_16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property DeviceSetup_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DeviceSetup_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Down() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Down", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Edit_ControlPanel() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Edit_ControlPanel", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property EditOrder_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("EditOrder_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property EditRule_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("EditRule_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property einzel() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("einzel", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Exit22() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Exit22", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property exit22xp() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("exit22xp", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property exit22xp1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("exit22xp1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property exit22xp2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("exit22xp2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property exit_weiss3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("exit_weiss3", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ExitApp_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ExitApp_16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ExitApp_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ExitApp_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property export22xp() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("export22xp", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Fullscreen_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Fullscreen_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property fw_update_41x41() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("fw_update_41x41", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property GARNELIA_LOGO_24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GARNELIA_LOGO_24x24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property GARNELIA_LOGO_FULLSCREEN() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GARNELIA_LOGO_FULLSCREEN", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Garnelia_Logo_RGB_161px() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Garnelia_Logo_RGB_161px", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Gear() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Gear", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property gear22xp() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("gear22xp", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property green16x16_3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("green16x16_3", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Help() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Help", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Hourglass16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Hourglass16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property IconBoxClosedEdit48x48shadow() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IconBoxClosedEdit48x48shadow", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property IconNavigateDown216x16plain() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IconNavigateDown216x16plain", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property import22xp() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("import22xp", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ImportOrders_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ImportOrders_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property info26x26() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("info26x26", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Info_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Info_16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Info_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Info_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property kanal_klein_41x41() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("kanal_klein_41x41", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Key() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Key", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Key22() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Key22", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_BASE_18x17() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_BASE_18x17", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_BASE_36x34() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_BASE_36x34", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_BLUE_OFF_18x17() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_BLUE_OFF_18x17", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_BLUE_OFF_36x34() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_BLUE_OFF_36x34", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_BLUE_ON_125x125() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_BLUE_ON_125x125", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_BLUE_ON_150x30() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_BLUE_ON_150x30", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_BLUE_ON_18x17() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_BLUE_ON_18x17", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_BLUE_ON_249x249() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_BLUE_ON_249x249", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_BLUE_ON_36x34() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_BLUE_ON_36x34", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_COUNTER_18x17() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_COUNTER_18x17", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_COUNTER_36x34() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_COUNTER_36x34", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_EMPTY_18x17() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_EMPTY_18x17", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_EMPTY_36x34() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_EMPTY_36x34", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_ERROR_125x125() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_ERROR_125x125", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_ERROR_18x17() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_ERROR_18x17", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_ERROR_249x249() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_ERROR_249x249", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_ERROR_36x34() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_ERROR_36x34", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_ERROR_ON_150x30() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_ERROR_ON_150x30", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_GREEN_OFF_18x17() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_GREEN_OFF_18x17", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_GREEN_OFF_36x34() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_GREEN_OFF_36x34", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_GREEN_ON_125x125() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_GREEN_ON_125x125", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_GREEN_ON_150x30() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_GREEN_ON_150x30", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_GREEN_ON_18x17() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_GREEN_ON_18x17", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_GREEN_ON_249x249() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_GREEN_ON_249x249", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_GREEN_ON_36x34() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_GREEN_ON_36x34", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_JOB_OFF_18x17() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_JOB_OFF_18x17", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_JOB_OFF_36x34() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_JOB_OFF_36x34", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_JOB_ON_18x17() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_JOB_ON_18x17", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_JOB_ON_36x34() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_JOB_ON_36x34", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_OFF_125x125() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_OFF_125x125", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_OFF_150x30() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_OFF_150x30", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_OFF_249x249() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_OFF_249x249", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_RED_OFF_18x17() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_RED_OFF_18x17", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_RED_OFF_36x34() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_RED_OFF_36x34", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_RED_ON_125x125() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_RED_ON_125x125", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_RED_ON_150x30() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_RED_ON_150x30", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_RED_ON_18x17() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_RED_ON_18x17", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_RED_ON_249x249() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_RED_ON_249x249", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_RED_ON_36x34() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_RED_ON_36x34", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_SHAPE_125x125() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_SHAPE_125x125", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_SHAPE_150x30() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_SHAPE_150x30", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_SHAPE_249x249() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_SHAPE_249x249", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_SHAPE_269x125() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_SHAPE_269x125", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_SHAPE_30x30() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_SHAPE_30x30", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_SHAPE_430x249() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_SHAPE_430x249", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_SHAPE_TOWER_BIG_0() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_SHAPE_TOWER_BIG_0", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_SHAPE_TOWER_BIG_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_SHAPE_TOWER_BIG_1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_SHAPE_TOWER_BIG_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_SHAPE_TOWER_BIG_2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_SHAPE_TOWER_BIG_3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_SHAPE_TOWER_BIG_3", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_SHAPE_TOWER_BIG_4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_SHAPE_TOWER_BIG_4", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_SHAPE_TOWER_SMALL_0() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_SHAPE_TOWER_SMALL_0", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_SHAPE_TOWER_SMALL_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_SHAPE_TOWER_SMALL_1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_SHAPE_TOWER_SMALL_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_SHAPE_TOWER_SMALL_2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_SHAPE_TOWER_SMALL_3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_SHAPE_TOWER_SMALL_3", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_SHAPE_TOWER_SMALL_4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_SHAPE_TOWER_SMALL_4", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_SOUND_OFF_18x17() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_SOUND_OFF_18x17", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_SOUND_OFF_36x34() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_SOUND_OFF_36x34", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_SOUND_ON_125x125() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_SOUND_ON_125x125", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_SOUND_ON_150x30() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_SOUND_ON_150x30", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_SOUND_ON_18x17() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_SOUND_ON_18x17", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_SOUND_ON_249x249() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_SOUND_ON_249x249", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_SOUND_ON_36x34() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_SOUND_ON_36x34", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_WHITE_OFF_18x17() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_WHITE_OFF_18x17", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_WHITE_OFF_36x34() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_WHITE_OFF_36x34", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_WHITE_ON_125x125() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_WHITE_ON_125x125", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_WHITE_ON_150x30() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_WHITE_ON_150x30", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_WHITE_ON_18x17() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_WHITE_ON_18x17", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_WHITE_ON_249x249() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_WHITE_ON_249x249", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_WHITE_ON_36x34() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_WHITE_ON_36x34", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_YELLOW_OFF_18x17() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_YELLOW_OFF_18x17", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_YELLOW_OFF_36x34() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_YELLOW_OFF_36x34", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_YELLOW_ON_125x125() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_YELLOW_ON_125x125", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_YELLOW_ON_150x30() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_YELLOW_ON_150x30", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_YELLOW_ON_18x17() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_YELLOW_ON_18x17", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_YELLOW_ON_249x249() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_YELLOW_ON_249x249", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property LAMP_YELLOW_ON_36x34() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LAMP_YELLOW_ON_36x34", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property MacLabel1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MacLabel1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Mail_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Mail_16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Mail_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Mail_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Manual_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Manual_16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Manual_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Manual_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property MasterConnectSmall() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MasterConnectSmall", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property MoreViews_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MoreViews_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property next22xp() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("next22xp", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property NOTIFY_MAIL_DISABLED() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NOTIFY_MAIL_DISABLED", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property NOTIFY_MAIL_ENABLED() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NOTIFY_MAIL_ENABLED", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Ok16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Ok16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Ok32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Ok32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Order22x22() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Order22x22", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property OrderQuickStart_22x22() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("OrderQuickStart_22x22", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property OrdersOverview_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("OrdersOverview_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property OrdersStartFirst_22x22() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("OrdersStartFirst_22x22", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property OrdersStartwithJobInput_22x22() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("OrdersStartwithJobInput_22x22", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Pencil16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Pencil16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Pencil32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Pencil32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property picOrderImage() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("picOrderImage", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Piechart1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Piechart1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property play_blue22x22() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("play_blue22x22", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Plus16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Plus16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Pointgraph1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Pointgraph1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property previous22xp() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("previous22xp", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Productiveness_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Productiveness_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ProductivenessGraphReport() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ProductivenessGraphReport", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Redo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Redo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Refresh() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refresh", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Reload_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Reload_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Reload_Auto__32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Reload_Auto__32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Remember() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Remember", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property repeat24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("repeat24x24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ReportCommentImage32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ReportCommentImage32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ReportControlCenterOrder32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ReportControlCenterOrder32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ReportControlCenterStates32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ReportControlCenterStates32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ReportCounterImage32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ReportCounterImage32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ReportFaultConditionImage32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ReportFaultConditionImage32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Reporting_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Reporting_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ReportOrderCustomImage32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ReportOrderCustomImage32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ReportOrderDefaultImage32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ReportOrderDefaultImage32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ReportProductivenessDetail32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ReportProductivenessDetail32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ReportSlaveRuntimeGraph32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ReportSlaveRuntimeGraph32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ReportStateImage32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ReportStateImage32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ROUTING_MASTER32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ROUTING_MASTER32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ROUTING_SLAVE32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ROUTING_SLAVE32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RoutingConnectionState_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RoutingConnectionState_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RoutingMainView_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RoutingMainView_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RSSI1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RSSI1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RSSI2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RSSI2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RSSI3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RSSI3", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RulesMainView_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RulesMainView_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RUNTIME_POWERLOSS_LARGE() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RUNTIME_POWERLOSS_LARGE", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RUNTIME_POWERLOSS_SMALL() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RUNTIME_POWERLOSS_SMALL", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Save() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Save", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Search16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Search16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property SearchNReplace() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SearchNReplace", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Settings_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Settings_16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Settings_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Settings_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property SETUP_SWITCHEXTERN_OFF() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SETUP_SWITCHEXTERN_OFF", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property SETUP_SWITCHEXTERN_ON() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SETUP_SWITCHEXTERN_ON", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ShowOrderSeries_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ShowOrderSeries_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ShowProductivityOverall_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ShowProductivityOverall_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property SLAVE_ADD() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SLAVE_ADD", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property SLAVE_ICON() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SLAVE_ICON", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property SlaveConnectSmall1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SlaveConnectSmall1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property SlaveRuntime_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SlaveRuntime_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property SlaveRuntime_FilterArea_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SlaveRuntime_FilterArea_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property SoftwareUpdate_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SoftwareUpdate_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property StartOrder_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("StartOrder_16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property StartOrder_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("StartOrder_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property std() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("std", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property StopOrder_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("StopOrder_16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property StopOrder_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("StopOrder_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property streifen_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("streifen_2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property SWITCH_BLINK() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SWITCH_BLINK", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property SWITCH_BUTTON_BLINK() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SWITCH_BUTTON_BLINK", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property SWITCH_BUTTON_BLINK_BIG() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SWITCH_BUTTON_BLINK_BIG", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property SWITCH_BUTTON_ON() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SWITCH_BUTTON_ON", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property SWITCH_BUTTON_ON_BIG() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SWITCH_BUTTON_ON_BIG", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property SWITCH_BUTTON_RULE() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SWITCH_BUTTON_RULE", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property SWITCH_BUTTON_RULE_BIG() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SWITCH_BUTTON_RULE_BIG", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property SWITCH_BUTTON_RULEBLINK() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SWITCH_BUTTON_RULEBLINK", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property SWITCH_BUTTON_RULEBLINK_BIG() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SWITCH_BUTTON_RULEBLINK_BIG", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property SWITCH_OFF() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SWITCH_OFF", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property SWITCH_ON() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SWITCH_ON", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property SwitchMaster_41x41() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SwitchMaster_41x41", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property SwitchMasterConnect() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SwitchMasterConnect", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TRAFFICLIGHT_GREEN_ON_16x50() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TRAFFICLIGHT_GREEN_ON_16x50", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TRAFFICLIGHT_OFF_16x50() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TRAFFICLIGHT_OFF_16x50", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TRAFFICLIGHT_RED_ON_16x50() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TRAFFICLIGHT_RED_ON_16x50", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property TRAFFICLIGHT_YELLOW_ON_16x50() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TRAFFICLIGHT_YELLOW_ON_16x50", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Transparent10x10() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Transparent10x10", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Tray() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Tray", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Undo16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Undo16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Up16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Up16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property View01_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("View01_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property View02_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("View02_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property View03_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("View03_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property VIEW_CONTROLCENTER_COUNTER() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("VIEW_CONTROLCENTER_COUNTER", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property VIEW_RUNTIME_COMBINED() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("VIEW_RUNTIME_COMBINED", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property VIEW_RUNTIME_COUNTER() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("VIEW_RUNTIME_COUNTER", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property VIEW_RUNTIME_STATE() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("VIEW_RUNTIME_STATE", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ViewGeneral_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ViewGeneral_16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ViewGeneral_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ViewGeneral_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property white16_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("white16_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property WIN_weiss_trans_150x50() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("WIN_weiss_trans_150x50", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property WinSplash() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("WinSplash", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property WINtoApplication_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("WINtoApplication_16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property yellow16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("yellow16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property zoomin26256() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("zoomin26256", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property zoomout26256() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("zoomout26256", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
