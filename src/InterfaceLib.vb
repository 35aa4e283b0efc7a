#Region "Interface Library Functions"
''' <summary>
''' Single entry point for instrument I/O. Every call forwards to Form_Main, and the Boolean result
''' is whatever Form_Main reports.
''' </summary>
Module InterfaceLib
    ''' <summary>
    ''' Write Data to LCR meter
    ''' </summary>
    ''' <param name="SendData">Send Data</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteData(ByVal SendData As String) As Boolean
        Return (Form_Main.SendData(SendData))
    End Function

    ''' <summary>
    ''' Read Data from LCR meter
    ''' </summary>
    ''' <param name="RecvData">Received Data</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReadData(ByRef RecvData As String) As Boolean
        Return (Form_Main.ReceiveData(RecvData))
    End Function

    ''' <summary>
    ''' Read Data from LCR meter
    ''' </summary>
    ''' <param name="RecvData">Received Data</param>
    ''' <param name="RecvLength">Received Length</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReceiveData(ByRef RecvData() As Byte, ByVal RecvLength As Integer) As Boolean
        Return (Form_Main.ReceiveData(RecvData, RecvLength))
    End Function

    ''' <summary>
    ''' Write Read Data
    ''' </summary>
    ''' <param name="SendData">Send command</param>
    ''' <param name="RecvData">Received Data</param>
    ''' <param name="Timeout">Timeout Time</param>
    ''' <param name="ShowTimeoutError">Show Timeout Error</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteReadData(ByVal SendData As String, ByRef RecvData As String,
                                  ByVal Timeout As Long, Optional ShowTimeoutError As Boolean = True) As Boolean
        ' Timeout and ShowTimeoutError are passed unchanged. Their units and effect are defined by
        ' Form_Main.SendAndReceiveData.
        Return (Form_Main.SendAndReceiveData(SendData, RecvData, Timeout, ShowTimeoutError))
    End Function
End Module
#End Region ' Interface Library Functions
