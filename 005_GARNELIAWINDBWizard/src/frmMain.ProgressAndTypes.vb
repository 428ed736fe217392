' Holds part of the main form's definitions: an adapter that turns IStatus progress reports into
' BackgroundWorker progress events, and the enums for wizard pages and install types. A module
' adds MsgBox overloads that take precedence over the Visual Basic Interaction version for
' unqualified calls in this assembly.
Imports System.ComponentModel
Imports GARNELIA.WIN.DBWizard.UpdaterModule
Imports Microsoft.VisualBasic.FileIO
Imports GARNELIA.WIN.Client
Imports GARNELIA.WIN.DBWizard.Actions
Imports GARNELIA.WIN.PreSetup.Core
Imports GARNELIA.WIN.PreSetup.Core.Local
Imports System.Reflection
Imports GARNELIA.WIN.Core.Types.Update.StringCompare
Imports GARNELIA.WIN.Core.Types
Imports GARNELIA.WIN.Core
Imports DevExpress.XtraEditors

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Status text travels as the UserState of the progress event and the icon as its percentage
    ''' value, so the ProgressChanged handler must cast that value back to InstallProgressIcon.
    ''' </summary>
    Private Class BackgroundWorkerProgress
        Implements IStatus

        Private mBgWorker As BackgroundWorker
        ''' <summary>
        ''' Remembers the last icon, so a plain Report keeps showing whatever icon was set before.
        ''' </summary>
        Private mCurrentIcon As InstallProgressIcon = InstallProgressIcon.Blank

        Public Sub New(bgWorker As BackgroundWorker)
            Me.mBgWorker = bgWorker
        End Sub

        Public Sub Report(text As String) Implements IStatus.Report
            ReportWithIcon(text, mCurrentIcon)
        End Sub

        Public Sub ReportWithIcon(text As String, progressIcon As InstallProgressIcon) Implements IStatus.ReportWithIcon
            mCurrentIcon = progressIcon
            Log.Info(Translate._P("Status: %1", text))
            ' ReportProgress throws if the worker was not created with WorkerReportsProgress
            ' enabled.
            mBgWorker.ReportProgress(CInt(mCurrentIcon), text)
        End Sub
    End Class

    ''' <summary>
    ''' The values run from 0 in declaration order, so the numbers in the names are not the values:
    ''' Page9InstallLocalDbInfo is 7.
    ''' </summary>
    Private Enum DialogPageEnum As Integer
        Page0InstallType
        Page1Welcome
        Page2CustomDatabase
        Page3Export
        Page4ConnectGarneliaDb
        Page5ConnectOtherDb
        Page6Success
        Page9InstallLocalDbInfo
        Page10InstallLocalDbProgress
        Page13ServiceConfig
        Page15NewServiceUpdate
    End Enum

    Private Enum InstallTypeEnum As Integer
        InstallDb
        ConnectDb
        Custom
        Unknown
    End Enum
End Class

Friend Module GlobalFunctions
    ''' <summary>
    ''' Hidden from IntelliSense, but it still replaces Interaction.MsgBox for unqualified calls in
    ''' this assembly.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
    Public Function MsgBox(prompt As String, buttons As MsgBoxStyle, title As String) As MsgBoxResult
        Return Microsoft.VisualBasic.Interaction.MsgBox(prompt, buttons, title)
    End Function

    Public Function MsgBox(text As String, buttons As MessageBoxButtons,
                           defaultButton As MessageBoxDefaultButton, icon As MessageBoxIcon,
                           owner As IWin32Window) As DialogResult
        ' The caption is always gsAppTitle, and the arguments are reordered to fit the
        ' MessageBox.Show signature.
        Return MessageBox.Show(owner, text, gsAppTitle, buttons, icon, defaultButton)
    End Function

    Public Function MsgBox(text As String, messageBoxOptions As MessageBoxOptions, owner As IWin32Window) As DialogResult
        ' Reads the buttons, default button and icon from the options object and passes them to
        ' the overload above.
        Return MsgBox(text, messageBoxOptions.MessageBoxButtons, messageBoxOptions.MessageBoxDefaultButton, messageBoxOptions.MessageBoxIcon, owner)
    End Function
End Module
