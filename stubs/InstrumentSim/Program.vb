' STAND-IN for the LCR meter: console entry point.
'   mono InstrumentSim.exe <MODEL> [port]
' MODEL is IM3570, IM3523, IM3533, IM3533-01, IM3536, IM3590, IM7580 or LCR3511; port defaults to
' 5025 (also the default of the GPIB stand-in, stubs/NI4882.vb).
Imports System.Threading

Module Program

    Function Main(ByVal args As String()) As Integer
        If args.Length < 1 OrElse args.Length > 2 Then
            Console.Error.WriteLine("usage: InstrumentSim <" & String.Join("|", Instrument.ModelNames) & "> [port]")
            Return 2
        End If
        Dim port As Integer = 5025
        If args.Length > 1 AndAlso Not Integer.TryParse(args(1), port) Then
            Console.Error.WriteLine("InstrumentSim: bad port " & args(1))
            Return 2
        End If
        Dim server As InstrumentServer
        Try
            server = New InstrumentServer(args(0), port)
            server.Start()
        Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is Net.Sockets.SocketException
            Console.Error.WriteLine("InstrumentSim: " & ex.Message)
            Return 1
        End Try
        Console.WriteLine("InstrumentSim: " & server.Instrument.ModelName & " listening on 127.0.0.1:" & server.Port)
        Thread.Sleep(Timeout.Infinite)
        Return 0
    End Function

End Module
