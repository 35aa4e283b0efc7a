' STAND-IN for the LCR meter's LAN port: a TCP server on 127.0.0.1 in front of one Instrument.
' Each connection is served on its own background thread; the instrument state is shared by all
' of them and outlives every connection. Messages end with LF (a CR before it is dropped); each
' reply is one line ending CR LF, and set commands get no reply at all.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Public Class InstrumentServer

    Private ReadOnly RequestedPort As Integer
    Private Listener As TcpListener
    Private AcceptThread As Thread
    Private ReadOnly Clients As New List(Of TcpClient)
    Private Running As Boolean

    ''' <summary>The simulated instrument (its state lasts across connections).</summary>
    Public ReadOnly Property Instrument As Instrument
    ''' <summary>The port actually listened on (useful when 0 was asked for).</summary>
    Public ReadOnly Property Port As Integer
    ''' <summary>When set, every message and reply is written here.</summary>
    Public Property Log As IO.TextWriter

    ''' <param name="model">IM3570, IM3523, IM3533, IM3533-01, IM3536, IM3590, IM7580 or LCR3511.</param>
    ''' <param name="port">TCP port on 127.0.0.1; 0 picks a free one.</param>
    Public Sub New(ByVal model As String, ByVal port As Integer)
        _Instrument = New Instrument(model)
        RequestedPort = port
    End Sub

    ''' <summary>Starts listening and returns at once; connections are accepted on a background thread.</summary>
    Public Sub Start()
        Listener = New TcpListener(IPAddress.Loopback, RequestedPort)
        Listener.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        Listener.Start()
        _Port = CType(Listener.LocalEndpoint, IPEndPoint).Port
        Running = True
        AcceptThread = New Thread(AddressOf AcceptLoop) With {.IsBackground = True, .Name = "InstrumentSim accept"}
        AcceptThread.Start()
    End Sub

    ''' <summary>Stops listening and closes every open connection.</summary>
    Public Sub [Stop]()
        Running = False
        If Listener IsNot Nothing Then Listener.Stop()
        SyncLock Clients
            For Each c As TcpClient In Clients
                c.Close()
            Next
            Clients.Clear()
        End SyncLock
        If AcceptThread IsNot Nothing Then AcceptThread.Join(2000)
    End Sub

    Private Sub AcceptLoop()
        Do While Running
            Dim client As TcpClient
            Try
                client = Listener.AcceptTcpClient()
            Catch ex As SocketException
                Exit Do
            Catch ex As ObjectDisposedException
                Exit Do
            End Try
            client.NoDelay = True
            SyncLock Clients
                Clients.Add(client)
            End SyncLock
            Dim t As New Thread(Sub() Serve(client)) With {.IsBackground = True, .Name = "InstrumentSim connection"}
            t.Start()
        Loop
    End Sub

    Private Sub Serve(ByVal client As TcpClient)
        Dim pending As New List(Of Byte)
        Dim buffer(4095) As Byte
        Try
            Dim stream As NetworkStream = client.GetStream()
            Do
                Dim n As Integer = stream.Read(buffer, 0, buffer.Length)
                If n = 0 Then Exit Do
                pending.AddRange(buffer.Take(n))
                Dim lf As Integer = pending.IndexOf(10)
                Do While lf >= 0
                    Dim line As String = Encoding.UTF8.GetString(pending.GetRange(0, lf).ToArray()).TrimEnd(ChrW(13))
                    pending.RemoveRange(0, lf + 1)
                    Dim reply As String
                    SyncLock Instrument
                        reply = Instrument.Execute(line)
                    End SyncLock
                    If Log IsNot Nothing Then Log.WriteLine("<< " & line & If(reply Is Nothing, "", vbCrLf & ">> " & reply))
                    If reply IsNot Nothing Then
                        Dim bytes As Byte() = Encoding.UTF8.GetBytes(reply & vbCrLf)
                        stream.Write(bytes, 0, bytes.Length)
                    End If
                    lf = pending.IndexOf(10)
                Loop
            Loop
        Catch ex As IO.IOException
        Catch ex As ObjectDisposedException
        Catch ex As InvalidOperationException
        Finally
            client.Close()
            SyncLock Clients
                Clients.Remove(client)
            End SyncLock
        End Try
    End Sub

End Class
