' Stand-in for the WIN service's console start (the real one is a Windows service).
Imports System.IO
Imports System.Threading

Public Module Program

    ''' <summary>WinService.exe [port] [data folder] [database] [seed file]; then reads commands from the console.</summary>
    Public Sub Main(args As String())
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), GARNELIA.WIN.Configuration.DEFAULT_SERVICE_PORT)
        Dim dataFolder As String = If(args.Length > 1, args(1), GARNELIA.WIN.Configuration.ProgramDataDir)
        Dim database As String = If(args.Length > 2, args(2), "GARNELIA")
        Dim seedFile As String = If(args.Length > 3, args(3), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WinService.seed.txt"))
        Dim host As New ServiceHost(dataFolder, database, seedFile)
        host.Start(port)
        Console.WriteLine("WIN-Dienst (Stand-in) auf 127.0.0.1:{0}, Datenbank {1}", host.Port, SqlServer.Server.GetDatabasePath(database))
        Console.WriteLine(ServiceHost.COMMANDS)
        Do
            Dim line As String = Console.ReadLine()
            If line Is Nothing Then Thread.Sleep(Timeout.Infinite)
            If line.Trim() = "quit" Then Exit Do
            Try
                host.Command(line)
            Catch ex As Exception
                Console.WriteLine("Fehler: " & ex.Message)
            End Try
        Loop
        host.Stop()
    End Sub

End Module
