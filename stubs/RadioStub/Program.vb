' RadioStub: a stand-in for the radio hardware, which these machines lack.
' Usage: mono RadioStub.exe <folder> <port> <type hex> <model hex> <firmware digits> [image.rdf]
'   e.g. mono RadioStub.exe /tmp/run 1 B0 91 3004 DTX-445-O_default.rdf   (serves /tmp/run/COM1)
' Serves until killed (Ctrl+C removes the link). RADIOSTUB_TRACE=1 prints traffic to stderr.
Imports System.Threading

Module Program

    Function Main(ByVal args() As String) As Integer
        If args.Length < 5 Then
            Console.Error.WriteLine("usage: RadioStub <folder> <port> <type hex> <model hex> <firmware digits> [image.rdf]")
            Return 2
        End If
        Dim port As Integer = Integer.Parse(args(1))
        Dim r As New Radio(Convert.ToByte(args(2), 16), Convert.ToByte(args(3), 16), args(4))
        If args.Length > 5 Then r.LoadRdf(args(5))
        r.Start(args(0), port)
        ' Ctrl+C (Mono runs this only when stdin is a terminal): remove the link, exit 0.
        AddHandler Console.CancelKeyPress, Sub(s, e)
                                               r.Stop()
                                               Environment.Exit(0)
                                           End Sub
        Console.WriteLine("RadioStub serving COM" & port & " in " & IO.Path.GetFullPath(args(0)) & " (" & r.SlavePath & ")")
        Thread.Sleep(Timeout.Infinite)
        Return 0
    End Function

End Module
