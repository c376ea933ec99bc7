' Stand-in for the finance, HR and XDS servers: the console entry point of the server replacement.
Imports System.Threading

''' <summary>
''' WarrantServer.exe &lt;port&gt; [dataDir] [stateFile]: serves on 127.0.0.1:&lt;port&gt; (0 = a free
''' port), prints "listening &lt;port&gt;" and runs until killed.
''' </summary>
Module Program

    Sub Main(args As String())
        If args.Length < 1 Then
            Console.Error.WriteLine("usage: WarrantServer.exe <port> [dataDir] [stateFile]")
            Environment.Exit(2)
        End If
        Dim host As ServerHost = ServerHost.Start(CInt(args(0)), If(args.Length > 1, args(1), Nothing), If(args.Length > 2, args(2), Nothing))
        Console.WriteLine("listening " & host.Port)
        Console.Out.Flush()
        Thread.Sleep(Timeout.Infinite)
    End Sub

End Module
