' STAND-IN for the NI-488.2 GPIB driver (NationalInstruments.NI4882), which is Windows-only and
' cannot be had here. Only the members GPIB.vb calls. The "bus" is a TCP connection on this
' machine to the instrument stand-in (stubs/InstrumentSim), so GPIB traffic reaches it unchanged.
' Where it connects is a setting: the environment variables GPIB_STANDIN_HOST (default 127.0.0.1)
' and GPIB_STANDIN_PORT (default 5025). As on the bus, a Device is made whether or not an instrument
' listens; the connection is made at the first transfer, which reports a missing listener.
Imports System.Net.Sockets
Imports System.Text

Namespace Global.NationalInstruments.NI4882

    Public Class Device
        Implements IDisposable

        ''' <summary>I/O timeout of a read, as the driver's default of 10 s.</summary>
        Private Const IOTimeout As Integer = 10000
        Private ReadOnly Board As Integer
        Private ReadOnly Address As Byte
        Private Client As TcpClient
        Private Stream As NetworkStream
        Private ReadOnly Pending As New List(Of Byte)

        ''' <summary>Number of bytes moved by the last read.</summary>
        Public ReadOnly Property LastCount As Integer

        Public Sub New(ByVal boardNumber As Integer, ByVal primaryAddress As Byte, ByVal secondaryAddress As Byte)
            If primaryAddress > 30 Then Throw New ArgumentOutOfRangeException(NameOf(primaryAddress))
            Board = boardNumber
            Address = primaryAddress
        End Sub

        ''' <summary>Connects to the instrument stand-in at the first transfer.</summary>
        Private Sub Connect()
            If Stream IsNot Nothing Then Return
            Dim host As String = If(Environment.GetEnvironmentVariable("GPIB_STANDIN_HOST"), "127.0.0.1")
            Dim port As String = If(Environment.GetEnvironmentVariable("GPIB_STANDIN_PORT"), "5025")
            Client = New TcpClient With {.NoDelay = True}
            Try
                Client.Connect(host, CInt(port))
            Catch ex As SocketException
                Client.Close()
                Client = Nothing
                Throw New InvalidOperationException("GPIB board " & Board & ": no listener at primary address " & Address & ".", ex)
            End Try
            Stream = Client.GetStream()
            Stream.ReadTimeout = IOTimeout
        End Sub

        Public Sub Write(ByVal data As String)
            Connect()
            Dim bytes As Byte() = Encoding.ASCII.GetBytes(data)
            Stream.Write(bytes, 0, bytes.Length)
        End Sub

        ''' <summary>Reads up to the end of one message (LF), terminator included.</summary>
        Public Function ReadString() As String
            Do While Pending.IndexOf(10) < 0
                Fill()
            Loop
            Dim count As Integer = Pending.IndexOf(10) + 1
            Return Encoding.ASCII.GetString(Take(count))
        End Function

        ''' <summary>Reads up to count bytes; returns what the first transfer delivered.</summary>
        Public Function ReadByteArray(ByVal count As Integer) As Byte()
            If Pending.Count = 0 Then Fill()
            Return Take(Math.Min(count, Pending.Count))
        End Function

        Private Sub Fill()
            Dim buffer(4095) As Byte
            Dim n As Integer
            Connect()
            Try
                n = Stream.Read(buffer, 0, buffer.Length)
            Catch ex As IO.IOException
                Throw New TimeoutException("GPIB read timed out.", ex)
            End Try
            If n = 0 Then Throw New IO.EndOfStreamException("GPIB device closed the connection.")
            Pending.AddRange(buffer.Take(n))
        End Sub

        Private Function Take(ByVal count As Integer) As Byte()
            Dim result As Byte() = Pending.GetRange(0, count).ToArray()
            Pending.RemoveRange(0, count)
            _LastCount = count
            Return result
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            If Client IsNot Nothing Then Client.Close()
        End Sub
    End Class

End Namespace
