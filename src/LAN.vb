' Holds one shared TcpClient to the instrument that LANPort_Open creates and every other function
' uses, so Open must succeed before Send, Receive or Close. Commands and text replies pass through
' the system default encoding; the byte overload instead loops until an exact count has arrived.
' Failures are shown in a message box and reported as False instead of being thrown.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

#Region "LAN Function"

Module LAN
    Public objTcpClient As TcpClient

    ''' <summary>
    ''' LAN port Open Function
    ''' </summary>
    ''' <param name="ip">IP address</param>
    ''' <param name="port">Port</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function LANPort_Open(ByVal ip As String, ByVal port As String) As Boolean
        Dim bRetValue As Boolean = False
        ' Any client from an earlier Open is closed before a new one replaces it, so the previous
        ' connection is released.
        If objTcpClient IsNot Nothing Then objTcpClient.Close()
        objTcpClient = New Net.Sockets.TcpClient

        ' The zero address is only an initial value; TryParse overwrites it.
        Dim TargetAddress As New System.Net.IPAddress(0L)
        ' Only numeric addresses parse, so a host name takes the invalid-IP branch.
        bRetValue = System.Net.IPAddress.TryParse(ip, TargetAddress)
        If (bRetValue) Then
            Dim portno As Integer
            ' The port is only checked as an integer here; a number outside the TCP range makes
            ' Connect throw, which the Catch below turns into False.
            bRetValue = Integer.TryParse(port, portno)
            If (bRetValue) Then
                Try
                    objTcpClient.Close()
                    objTcpClient = New Net.Sockets.TcpClient
                    ' A 1000 ms send timeout, a 64 KiB receive buffer, and NoDelay so short
                    ' commands go out at once instead of waiting to be batched.
                    objTcpClient.SendTimeout = 1000
                    objTcpClient.ReceiveBufferSize = 65536
                    objTcpClient.NoDelay = True

                    objTcpClient.Connect(TargetAddress, portno)

                    bRetValue = True
                Catch ex As Exception
                    bRetValue = False
                    MsgBox(ex.Message)
                End Try
            Else
                MessageBox.Show(My.Resources.LANInvalidPortNumber)
            End If
        Else
            MessageBox.Show(My.Resources.LANInvalidIPAddress)
        End If

        Return bRetValue
    End Function

    ''' <summary>
    ''' LAN Port close function
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function LANPort_Close() As Boolean
        Dim bRetValue As Boolean = False

        Try
            objTcpClient.Close()
            bRetValue = True

        Catch ex As Exception
            MsgBox(ex.Message)
            bRetValue = False
        End Try

        Return bRetValue
    End Function

    ''' <summary>
    ''' Send data
    ''' </summary>
    ''' <param name="snddata">Send data</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function LANPort_SendData(ByVal snddata As String) As Boolean
        Dim bRetValue As Boolean = False

        Try
            ' No terminator is appended, so callers must include whatever line ending the device
            ' expects.
            Dim targetdata As Byte() = System.Text.Encoding.Default.GetBytes(snddata)

            'Send Command
            objTcpClient.GetStream().Write(targetdata, 0, targetdata.Length)

            bRetValue = True
        Catch ex As Exception
            MsgBox(ex.Message)
            bRetValue = False
        End Try

        Return bRetValue
    End Function

    ''' <summary>
    ''' Receive Data
    ''' </summary>
    ''' <param name="rcvdata">Received Data</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function LANPort_ReceiveData(ByRef rcvdata As String) As Boolean
        Dim bRetValue As Boolean = False
        Dim buf(65536) As Byte

        Try
            rcvdata = ""
            ' Returns at once with an empty string and True when nothing has arrived yet, so
            ' callers must poll; one Read may also hold only part of a reply.
            If (objTcpClient.GetStream().DataAvailable) Then
                Dim readLength As Integer = objTcpClient.GetStream().Read(buf, 0, buf.Length)

                rcvdata = System.Text.Encoding.Default.GetString(buf, 0, readLength)
            End If

            bRetValue = True
        Catch ex As Exception
            MsgBox(ex.Message)
            bRetValue = False
        End Try
        Return bRetValue
    End Function
    ''' <summary>
    ''' RecvData must already hold at least RecvLength bytes; each Read appends at offset
    ''' ReceiveCount, e.g. for 100 bytes arriving as 60 then 40, the second read starts at 60 and
    ''' asks for 40.
    ''' </summary>
    Public Function LANPort_ReceiveData(ByRef RecvData() As Byte, ByVal RecvLength As Integer) As Boolean
        Dim Length As Integer = RecvLength
        Dim ReceiveCount As Integer = 0
        Dim bRetValue As Boolean = True

        Try
            Do
                Dim ReadCount As Integer = objTcpClient.GetStream().Read(RecvData, ReceiveCount, Length)
                ' Read returns 0 once the peer has closed, so the result is True only if every
                ' byte had already arrived; with RecvLength 0 the first read returns 0 and the
                ' call succeeds at once.
                If (ReadCount = 0) Then
                    bRetValue = (ReceiveCount = RecvLength)
                    Exit Do
                End If
                ReceiveCount = ReceiveCount + ReadCount
                Length = Length - ReadCount
            Loop Until ReceiveCount = RecvLength

        Catch ex As Exception
            MsgBox(ex.Message)
            bRetValue = False

        End Try

        Return (bRetValue)
    End Function

End Module

#End Region 'LAN Function
