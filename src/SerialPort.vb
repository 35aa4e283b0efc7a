' Wraps one System.IO.Ports.SerialPort held in the shared field q, so every call here works on the
' last port opened. SerialPor_Open must run first, creating and configuring the port; the send and
' receive functions then act on it, and SerialPort_Close releases it. Every function reports
' failure by returning False, and all except the configuration step in SerialPor_Open also show
' the exception message in a message box.
Imports System.IO.Ports
Module SerialPort
    Public q As System.IO.Ports.SerialPort

    '--------------------------------------------------------------------------------
    '機能：シリアルポートオープンの設定をする関数
    '
    'パラメータ： ByRef port As String ：  オープンするポート名
    '             ByVal speed As Integer：  ボーレート
    '
    '返り値：True（成功）/ False（失敗)
    '
    '--------------------------------------------------------------------------------
    Public Function SerialPor_Open(ByRef port As String, ByVal speed As Integer) As Boolean
        Dim ret As Boolean
        ret = False
        ' A new port object replaces q on each call.
        q = New System.IO.Ports.SerialPort
        Try
            q.PortName = port
            q.BaudRate = speed
            q.RtsEnable = True
            ' A write blocked longer than 1000 ms throws a TimeoutException, which
            ' SerialPort_SendData catches and reports.
            q.WriteTimeout = 1000
            q.ReadBufferSize = 65536
        Catch ex As Exception
            ret = False
            Return ret
        End Try

        Try
            q.Open()
            ' Both buffers are emptied right after opening so no earlier bytes are mistaken for
            ' replies.
            q.DiscardOutBuffer()
            q.DiscardInBuffer()
            ret = True
        Catch ex As Exception
            MsgBox(ex.Message)
            ret = False
        End Try
        Return ret
    End Function

    '--------------------------------------------------------------------------------
    '機能：シリアルポートクローズの設定をする関数
    '
    'パラメータ：なし
    '
    '返り値：True（成功）/ False（失敗)
    '
    '--------------------------------------------------------------------------------
    Public Function SerialPort_Close() As Boolean
        Dim ret As Boolean
        ret = False
        Try
            q.Close()
            ret = True
        Catch ex As Exception
            MsgBox(ex.Message)
            ret = False
        End Try

        Return ret
    End Function

    '--------------------------------------------------------------------------------
    '機能：データ送信を行う関数
    '
    'パラメータ：ByVal snddata As String ：送信データ
    '
    '返り値：True（成功）/ False（失敗)
    '
    '--------------------------------------------------------------------------------
    Public Function SerialPort_SendData(ByVal snddata As String) As Boolean
        Dim ret As Boolean
        ret = False
        Try
            ' The string is converted to bytes with the port's Encoding, which defaults to ASCII.
            q.Write(snddata)
            ret = True
        Catch ex As Exception
            MsgBox(ex.Message)
            ret = False
        End Try
        Return ret
    End Function

    '--------------------------------------------------------------------------------
    '機能：シリアルポートから文字データを受信する関数
    '
    'パラメータ：ByRef rcvdata As String：受信データ
    '
    '返り値：True（成功）/ False（失敗)
    '
    '--------------------------------------------------------------------------------
    Public Function SerialPort_ReceiveData(ByRef rcvdata As String) As Boolean
        Dim ret As Boolean
        ret = False
        Try
            rcvdata = ""
            ' ReadExisting returns immediately with whatever is buffered, so an empty string with
            ' True just means nothing has arrived yet.
            rcvdata = q.ReadExisting
            ret = True
        Catch ex As Exception
            MsgBox(ex.Message)
            ret = False
        End Try
        Return ret
    End Function

    '--------------------------------------------------------------------------------
    '機能：シリアルポートからデータを受信する関数
    '
    'パラメータ：ByRef RecvData() As Byte：受信データ格納バッファーアドレス
    '                        ByVal RecvLength As Integer：受信バイト数
    '
    '返り値：True（成功）/ False（失敗)
    '
    '--------------------------------------------------------------------------------
    Public Function SerialPort_ReceiveData(ByRef RecvData() As Byte, ByVal RecvLength As Integer) As Boolean
        Dim CountLength As Integer
        Dim BufLength As Integer
        Dim ReadLength As Integer
        Dim ret As Boolean
        ' CountLength is what remains to be read and BufLength the offset already filled; RecvData
        ' must hold at least RecvLength bytes.
        CountLength = RecvLength
        BufLength = 0
        ret = True
        Try
            Do
                ' Read can return fewer bytes than asked, so the loop accumulates; for 10 bytes, a
                ' first read of 4 leaves offset 4 and 6 still to read. ReadTimeout is never set,
                ' so with the default infinite timeout each Read waits until data arrives.
                ReadLength = q.Read(RecvData, BufLength, CountLength)
                BufLength = BufLength + ReadLength
                CountLength = CountLength - ReadLength
            Loop Until RecvLength = BufLength
        Catch ex As Exception
            MsgBox(ex.Message)
            ret = False
        End Try
        Return ret
    End Function
End Module
