Imports System.IO
Imports InstrumentSim

''' <summary>
''' The instrument stand-in, started in this process on a free port, and what it was sent.
''' </summary>
Public Class SimulatedInstrument
    Implements IDisposable

    Public ReadOnly Server As InstrumentServer
    Private ReadOnly Traffic As New StringWriter()

    Public Sub New(ByVal model As String)
        Server = New InstrumentServer(model, 0)
        Server.Log = TextWriter.Synchronized(Traffic)
        Server.Start()
    End Sub

    ''' <summary>Chooses LAN in the main window, with this machine's address and the stand-in's port.</summary>
    Public Sub UseLan(ByVal main As Form_Main)
        main.Rbtn_LAN.Checked = True
        main.Tbx_LAN_address.Text = "127.0.0.1"
        main.Tbx_LAN_port.Text = Server.Port.ToString()
    End Sub

    ''' <summary>Chooses GPIB; the GPIB stand-in is pointed at the stand-in's port by its setting.</summary>
    Public Sub UseGpib(ByVal main As Form_Main)
        Environment.SetEnvironmentVariable("GPIB_STANDIN_PORT", Server.Port.ToString())
        main.Rbtn_GPIB.Checked = True
    End Sub

    ''' <summary>The messages the instrument received so far, in order.</summary>
    Public Function Received() As List(Of String)
        Return Traffic.ToString().Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries).
            Where(Function(l) l.StartsWith("<< ")).Select(Function(l) l.Substring(3)).ToList()
    End Function

    ''' <summary>What the instrument answers to a query now (outside any connection).</summary>
    Public Function Query(ByVal message As String) As String
        SyncLock Server.Instrument
            Return Server.Instrument.Execute(message)
        End SyncLock
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Stop()
    End Sub
End Class
