' Declares the controls and one state field of a Windows Forms dialog that implements
' IValidationForm(Of TierSelectionResult), as the field half of a designer-generated partial
' class. Standard WinForms labels, picture boxes and a timer sit alongside DevExpress editors,
' buttons and bar components, plus five RuleSimulator controls. Names carry prefixes p1 to p6, and
' the form's own comment describes it as the dialog for creating and editing control rules.
Imports GARNELIA.WIN.DTO

''' <summary>
''' Dialog for creating and editing control rules
''' </summary>
''' <remarks></remarks>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ControlRuleEditForm
    Inherits System.Windows.Forms.Form
    Implements IValidationForm(Of TierSelectionResult)

    ''' <summary>
    ''' Typed as IContainer, the interface that groups components so they can be disposed together.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each field is declared WithEvents, so handlers can bind with Handles clauses; reassigning a
    ''' field moves those bindings to the new instance.
    ''' </summary>
    Friend WithEvents p6Description As System.Windows.Forms.Label
    Friend WithEvents p4CheckCode As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents p4FunctionParenthesis As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents p4FunctionNot As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents p4FunctionOr As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents p4FunctionAnd As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents p4TxtRule As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents p4Title As System.Windows.Forms.Label
    Friend WithEvents p4Description As System.Windows.Forms.Label
    Friend WithEvents p4SelectSlave As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents p4LblCodeTitle As System.Windows.Forms.Label
    ''' <summary>
    ''' Five separate RuleSimulator fields exist, one each for prefixes p1 to p5, with none for p6.
    ''' </summary>
    Friend WithEvents p1RuleSimulator As RuleSimulator
    Friend WithEvents p6SwitchTiersImage As System.Windows.Forms.PictureBox
    Friend WithEvents p6PicSolidRule As System.Windows.Forms.PictureBox
    Friend WithEvents p6PicBlinkRule As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread, so its handlers can touch
    ''' controls directly.
    ''' </summary>
    Friend WithEvents tmrBlink As System.Windows.Forms.Timer
    Friend WithEvents p4TitleImage As System.Windows.Forms.PictureBox
    Friend WithEvents p4RuleSimulator As RuleSimulator
    Friend WithEvents p2RuleSimulator As RuleSimulator
    Friend WithEvents p5RuleSimulator As RuleSimulator
    Friend WithEvents p3RuleSimulator As RuleSimulator
    Friend WithEvents p5Title As System.Windows.Forms.Label
    Friend WithEvents p6BtnSolidRuleEdit As DevExpress.XtraEditors.DropDownButton
    Friend WithEvents p6BtnBlinkRuleEdit As DevExpress.XtraEditors.DropDownButton
    ''' <summary>
    ''' The popup menus and bar items belong to the XtraBars system coordinated by BarManager1,
    ''' whose four dock controls sit on the form's edges.
    ''' </summary>
    Friend WithEvents mnuSolidDropDown As DevExpress.XtraBars.PopupMenu
    Friend WithEvents mnuDeleteSolidExpression As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarCheckItem1 As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuBlinkDropDown As DevExpress.XtraBars.PopupMenu
    Friend WithEvents mnuDeleteBlinkExpression As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents p5PanSignalType As System.Windows.Forms.Panel
    Friend WithEvents p5LblSignalTypeTitle As System.Windows.Forms.Label
    Friend WithEvents p5ChkSignalTypeBlink As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents p5ChkSignalTypeSolid As DevExpress.XtraEditors.CheckEdit

#Region " Variables "


    ''' <summary>
    ''' Starts as False until assigned.
    ''' </summary>
    Private mBlink As Boolean

#End Region

End Class
