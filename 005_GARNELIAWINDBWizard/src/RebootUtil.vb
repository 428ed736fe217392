' Detects whether Windows has a restart pending by probing five registry locations, each mapped to
' one bit of RebootReasonMasks. GetSystemRebootReason ORs the probe results into one mask.
' IsSystemRebootRequired tests that mask for any set bit, and GetSystemRebootReasonText turns it
' into readable messages. The class holds no state and cannot be instantiated.
Imports Microsoft.Win32

Public NotInheritable Class RebootUtil

    ''' <summary>
    ''' Each value is a distinct power of two so that reasons combine; for example, a pending file
    ''' rename plus a Windows Update restart gives 1 Or 4 = 5.
    ''' </summary>
    <Flags()> Public Enum RebootReasonMasks
        None = 0
        FileRename = 1
        CBS = 2
        WindowsUpdate = 4
        UpdateExeVolatile = 8
        ComputerNameChanged = 16
    End Enum

    Private Sub New()

    End Sub

    Public Shared Function GetSystemRebootReasonText() As List(Of String)
        Return GetSystemRebootReasonText(GetSystemRebootReason())
    End Function

    ''' <summary>
    ''' Messages are added in a fixed order (Windows Update, running application, component
    ''' servicing, file rename, computer name) that differs from the flag order. A mask of None
    ''' returns an empty list. Each test relies on a non-zero And result converting to True.
    ''' </summary>
    Public Shared Function GetSystemRebootReasonText(reasonMask As RebootUtil.RebootReasonMasks) As List(Of String)
        Dim reasonList As List(Of String) = New List(Of String)

        If (reasonMask And RebootUtil.RebootReasonMasks.WindowsUpdate) Then
            reasonList.Add(Translate._T("Windows Update hat einen Neustart angefordert."))
        End If
        If (reasonMask And RebootUtil.RebootReasonMasks.UpdateExeVolatile) Then
            reasonList.Add(Translate._T("Eine laufende Anwendung muss aktualisiert werden."))
        End If
        If (reasonMask And RebootUtil.RebootReasonMasks.CBS) Then
            reasonList.Add(Translate._T("Components Based Services hat einen Neustart angefordert."))
        End If
        If (reasonMask And RebootUtil.RebootReasonMasks.FileRename) Then
            reasonList.Add(Translate._T("Eine Datei muss umbenannt werden."))
        End If
        If (reasonMask And RebootUtil.RebootReasonMasks.ComputerNameChanged) Then
            reasonList.Add(Translate._T("Der Computername wurde geändert."))
        End If

        Return reasonList
    End Function

    Public Shared Function GetSystemRebootReason() As RebootUtil.RebootReasonMasks
        ' All five probes run on every call because each If() is evaluated before the Or; only
        ' file-rename and Windows Update hits give 5.
        Return (If(IsFileRenamePending(), RebootReasonMasks.FileRename, RebootReasonMasks.None) Or If(IsCBSRebootPending(), RebootReasonMasks.CBS, RebootReasonMasks.None) Or If(IsWindowsUpdateRebootPending(), RebootReasonMasks.WindowsUpdate, RebootReasonMasks.None) Or If(IsUpdateExeVolatileRebootPending(), RebootReasonMasks.UpdateExeVolatile, RebootReasonMasks.None) Or If(IsComputerNameChanged(), RebootReasonMasks.ComputerNameChanged, RebootReasonMasks.None))
    End Function

    Public Shared Function IsSystemRebootRequired() As Boolean
        ' Any set bit counts, so a lone computer-name change also requires a restart.
        Return (CUInt(GetSystemRebootReason()) <> 0)
    End Function

    Private Shared Function IsFileRenamePending() As Boolean
        ' diese Funktion (auch CheckMinimumPrerequisites) ersetzt die API-Funktion PendingFileRenameOperations
        'https://support.microsoft.com/de-de/kb/974002
        ' 0 = No (False)
        ' 1 = Yes (True)

        Dim obj1 As [Object] = Registry.GetValue(Translate._C("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Control\Session Manager"), Translate._C("PendingFileRenameOperations"), Nothing)
        ' Only the presence of the value matters, not its content; a missing key or value reads as
        ' Nothing.
        If obj1 IsNot Nothing Then Return True

        Dim obj2 As [Object] = Registry.GetValue(Translate._C("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Control\Session Manager"), Translate._C("PendingFileRenameOperations2"), Nothing)
        Return (obj2 IsNot Nothing)
    End Function

    ''' <summary>
    ''' A missing subkey counts as not pending. The presence of the subkey counts as pending,
    ''' and the check below works the same way.
    ''' </summary>
    Private Shared Function IsCBSRebootPending() As Boolean
        'https://technet.microsoft.com/de-de/library/dn469826(v=exchg.150).aspx
        Using key As RegistryKey = Registry.LocalMachine.OpenSubKey(Translate._C("SOFTWARE\Microsoft\Windows\CurrentVersion\Component Based Servicing\RebootPending"))
            If key IsNot Nothing Then Return True
        End Using

        Return False
    End Function

    Private Shared Function IsWindowsUpdateRebootPending() As Boolean
        'https://technet.microsoft.com/de-de/library/dn469826(v=exchg.150).aspx
        Using key As RegistryKey = Registry.LocalMachine.OpenSubKey(Translate._C("SOFTWARE\Microsoft\Windows\CurrentVersion\WindowsUpdate\Auto Update\RebootRequired"))
            If key IsNot Nothing Then Return True
        End Using

        Return False
    End Function

    Private Shared Function IsUpdateExeVolatileRebootPending() As Boolean
        'https://technet.microsoft.com/de-de/library/dn469826(v=exchg.150).aspx
        If Registry.GetValue(Translate._C("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Updates"), Translate._C("UpdateExeVolatile"), 0) <> 0 Then Return True
        If Registry.GetValue(Translate._C("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\Microsoft\Updates"), Translate._C("UpdateExeVolatile"), 0) <> 0 Then Return True

        Return False
    End Function

    Private Shared Function IsComputerNameChanged() As Boolean
        Dim activeComputerName As String = CStr(Registry.GetValue(Translate._C("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Control\ComputerName\ActiveComputerName"), Translate._C("ComputerName"), ""))
        Dim computerName As String = CStr(Registry.GetValue(Translate._C("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Control\ComputerName\ComputerName"), Translate._C("ComputerName"), ""))

        ' Both names must be non-empty and are compared case-insensitively: "PC01" against "pc01"
        ' is no change, while "PC01" against "PC02" is a change that needs a restart.
        If (activeComputerName <> "") And (computerName <> "") AndAlso (activeComputerName.ToUpperInvariant() <> computerName.ToUpperInvariant()) Then Return True

        Return False
    End Function

End Class
