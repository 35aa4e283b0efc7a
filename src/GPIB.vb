Imports System.Runtime.InteropServices
Imports NationalInstruments.NI4882

#Region "GPIB Method"

''' <summary>
''' Holds one shared Device, so every call acts on the most recently opened instrument. Each
''' function shows failures in a message box and returns False instead of throwing.
''' </summary>
Module GPIB
    Public GpibDevice As Device

    ''' <summary>
    '''GPIB Port Open
    ''' </summary>
    ''' <param name="gpibid"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GPIBPort_Open(ByVal gpibid As String) As Boolean
        Dim bRetValue As Boolean = False

        Try
            Dim BdIndex As Integer = 0
            Dim PadId As Integer = 0

            ' Uses board 0, the primary address from gpibid, and secondary address 0. A gpibid
            ' that is not a number from 0 to 255 makes CByte throw, and that error ends up in the
            ' message box.
            If GpibDevice IsNot Nothing Then
                GpibDevice.Dispose()
                GpibDevice = Nothing
            End If
            GpibDevice = New Device(BdIndex, CByte(gpibid), CByte(PadId))

            bRetValue = True

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            bRetValue = False

        End Try

        Return (bRetValue)
    End Function

    ''' <summary>
    ''' GPIB Port Close
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GPIBPort_Close() As Boolean
        Dim bRetValue As Boolean = False

        Try
            ' Needs a prior successful GPIBPort_Open. Otherwise GpibDevice is Nothing, and the
            ' resulting exception is reported.
            GpibDevice.Dispose()

            bRetValue = True

        Catch ex As Exception
            MsgBox(ex.Message)
            bRetValue = False

        End Try

        Return (bRetValue)
    End Function

    ''' <summary>
    ''' Send data to LCR Meter
    ''' </summary>
    ''' <param name="snddata">Send data put in this argument</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GPIBPort_SendData(ByVal snddata As String) As Boolean
        Dim bRetValue As Boolean = False

        Try
            GpibDevice.Write(snddata)

            bRetValue = True

        Catch ex As Exception
            MsgBox(ex.Message)
            bRetValue = False

        End Try

        Return (bRetValue)
    End Function

    ''' <summary>
    ''' Receive data from LCR Meter
    ''' </summary>
    ''' <param name="rcvdata">Get received data in this argument</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GPIBPort_ReceiveData(ByRef rcvdata As String) As Boolean
        Dim bRetValue As Boolean = False

        Try
            ' rcvdata is reset first, so a failed read leaves "" rather than the caller's old
            ' text.
            rcvdata = ""

            rcvdata = GpibDevice.ReadString()

            bRetValue = True

        Catch ex As Exception
            MsgBox(ex.Message)
            bRetValue = False

        End Try

        Return (bRetValue)
    End Function

    ''' <summary>
    ''' Receive data from LCR Meter
    ''' </summary>
    ''' <param name="RecvData">RecvData</param>
    ''' <param name="RecvLength">RecvLength</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GPIBPort_ReceiveData(ByRef RecvData() As Byte, ByVal RecvLength As Integer) As Boolean
        ' The caller must allocate RecvData with room for RecvLength bytes. Reads repeat until
        ' RecvLength bytes from the device have been copied into it.
        Dim mydata(RecvLength - 1) As Byte
        Dim RemainingCount As Integer = RecvLength
        Dim ReceiveCount As Integer = 0
        Dim i As Integer
        Dim bRetValue As Boolean = True

        Try
            Do
                mydata = GpibDevice.ReadByteArray(RemainingCount)
                For i = 0 To GpibDevice.LastCount - 1
                    RecvData(ReceiveCount + i) = mydata(i)
                Next
                ReceiveCount = ReceiveCount + GpibDevice.LastCount
                RemainingCount = RemainingCount - GpibDevice.LastCount
            Loop Until ReceiveCount = RecvLength

        Catch ex As Exception
            MsgBox(ex.Message)
            bRetValue = False

        End Try

        Return (bRetValue)
    End Function

End Module

#End Region ' GPIB Method
