' Intercepts the print and direct-print commands of the DevExpress print preview. When no printer
' is installed, it shows a message and marks the command handled, which stops the default
' printing. Otherwise it leaves handled False so the standard print runs.
Imports DevExpress.XtraPrinting
Imports System.Drawing.Printing

Namespace Reporting
Public Class PrintSettingsCommandHandler
    Implements ICommandHandler

    Public Function CanHandleCommand(command As PrintingSystemCommand, printControl As IPrintControl) As Boolean Implements ICommandHandler.CanHandleCommand
        Return command = PrintingSystemCommand.Print OrElse command = PrintingSystemCommand.PrintDirect
    End Function

    Public Sub HandleCommand(command As PrintingSystemCommand, args() As Object, printControl As IPrintControl, ByRef handled As Boolean) Implements ICommandHandler.HandleCommand
        If CanHandleCommand(command, printControl) = False Then
            Exit Sub
        End If

        If (PrinterSettings.InstalledPrinters.Count = 0) Then
            GlobalFunctions.MsgBox(_T("Es ist kein Drucker installiert."), MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, MessageBoxIcon.Exclamation, Nothing)
            handled = True
        Else
            handled = False
        End If
    End Sub

End Class
End Namespace
