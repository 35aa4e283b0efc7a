Imports System.IO

Public Class Form_HardCopy

    'Terminator type
    Private Enum TERM
        CR = 1
        CRLF = 2
    End Enum

    ''' <summary>
    ''' All six identity strings have the same length as Model_IM3523, which is why reading exactly
    ''' that many *IDN? bytes captures the whole prefix for any of them.
    ''' </summary>
    Private Const Model_IM3523 = "BRILAVEL,IM3523"
    Private Const Model_IM3533 = "BRILAVEL,IM3533"
    Private Const Model_IM3536 = "BRILAVEL,IM3536"
    Private Const Model_IM3590 = "BRILAVEL,IM3590"
    Private Const Model_IM3570 = "BRILAVEL,IM3570"
    Private Const Model_IM7580 = "BRILAVEL,IM7580"

    '---filename max -----------------------------
    Private name_max As Integer = 27
    ''' <summary>
    ''' Limit on the full path, meaning application folder plus "\" plus the sanitized name plus
    ''' ".bmp", while name_max limits only the text the user typed.
    ''' </summary>
    Private filename_max As Integer = 255


    Private WithEvents SaveFileDialog As SaveFileDialog

    Private Sub Form_HardCopy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Icon
        Me.Icon = My.Resources.LCR_HardCopy

        'Initialization of COM port number
        InitComportname()

        TabControl1.SelectedTab = Tpage_IM3533
    End Sub

    Private Sub Btn_get_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_get.Click

        Dim ConvOk As Boolean
        ' Holds the whole image plus its terminator bytes. Read writes up to 1000 bytes starting
        ' at Byte_count, so the transfer must stay within these ten million bytes.
        Dim Data_ReadByte(9999999) As Byte
        Dim IdnStr As String = ""
        Dim ReadByte As Integer = 0
        Dim FY_count As Integer

        Dim bkupcur As Cursor = Cursor
        Cursor = Cursors.WaitCursor

        Gbx_socket.Enabled = False
        Gbx_image.Enabled = False
        Btn_get.Enabled = False

        If Tbx_filename.Text = "" Then
            MsgBox(My.Resources.FileName)
            GoTo COM_End1
        End If

        '---filename max ----------------------------
        If Tbx_filename.Text.Length > name_max Then
            MsgBox(My.Resources.ErrFileName31)
            GoTo COM_End1
        End If

        ' The length is measured against the application folder, even though the dialog below lets
        ' the user save elsewhere.
        If (Functions.GetAppPath() + "\" + ValidFileName(Tbx_filename.Text) & ".bmp").Length > filename_max Then
            MsgBox(My.Resources.ErrFileName255)
            GoTo COM_End1
        End If

        '---folder ReadOnly -------------------------
        If (File.GetAttributes(Functions.GetAppPath()) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
            MsgBox(My.Resources.ErrFolder)
            GoTo COM_End1
        End If

        Dim StIO, EndIO As Integer
        ' The port name is the text between "(" and the last ")". For example, "USB Serial (COM3)"
        ' gives StIO 11 and EndIO 16, so Substring(12, 4) yields "COM3".
        StIO = Cbx_comport.Text.IndexOf("(COM")
        EndIO = Cbx_comport.Text.LastIndexOf(")")

        'Connection check
        SerialPort.PortName = (Cbx_comport.Text.Substring(StIO + 1, EndIO - StIO - 1))
        SerialPort.ReadBufferSize = 65536
        ' During the handshake each ReadByte waits with no limit until the device answers.
        SerialPort.ReadTimeout = IO.Ports.SerialPort.InfiniteTimeout

        Dim Cmd As String
        Dim TermByte As Integer

        Try
            SerialPort.Open()
        Catch ex As Exception
            MsgBox(My.Resources.ErrPort)
            GoTo COM_End1
        End Try

        Try
            SerialPort.DiscardOutBuffer()
            SerialPort.DiscardInBuffer()

            'Terminator check
            Cmd = ":TRANsmit:TERMinator?"
            SerialPort.Write(Cmd + vbCrLf)
            Dim InByte As Byte = CByte(SerialPort.ReadByte)
            Dim InByte2 As Byte = CByte(SerialPort.ReadByte)
            If Convert.ToChar(InByte) = "0" Then
                Dim InByte3 As Byte = CByte(SerialPort.ReadByte)
                TermByte = 2
            Else
                TermByte = 1
            End If

            'Get the *IDN? response (COM)
            Cmd = "*IDN?"
            SerialPort.Write(Cmd + vbCrLf)
            ' Only the model prefix is read here; the remainder of the identity reply is drained
            ' by the loop further down.
            For i = 1 To Model_IM3523.Length
                Data_ReadByte(0) = SerialPort.ReadByte
                IdnStr += Convert.ToChar(Data_ReadByte(0))
            Next

            If Not ((IdnStr = Model_IM3523) Or (IdnStr = Model_IM3533) Or (IdnStr = Model_IM3536) Or (IdnStr = Model_IM3570) Or (IdnStr = Model_IM3590) Or (IdnStr = Model_IM7580)) Then
                MsgBox(My.Resources.ConnectModel)
                SerialPort.Close()
                GoTo COM_End1
            End If

            ' Discards the rest of the *IDN? reply up to the terminator, so that the next response
            ' starts at its first byte.
            Do
                Data_ReadByte(0) = SerialPort.ReadByte
            Loop Until (TermByte = 2 And Convert.ToChar(Data_ReadByte(0)) = vbLf) Or
                       (TermByte = 1 And Convert.ToChar(Data_ReadByte(0)) = vbCr)

            SaveFileDialog_HC.Filter = "BMP (*.bmp)|*.bmp"
            SaveFileDialog_HC.Title = My.Resources.Saveas
            SaveFileDialog_HC.FileName = ValidFileName(Tbx_filename.Text)
            SaveFileDialog_HC.InitialDirectory = Functions.GetAppPath()
            If SaveFileDialog_HC.ShowDialog() = Windows.Forms.DialogResult.OK Then

                Me.Refresh()
                Me.Cursor = Cursors.WaitCursor

                ' Tab 0 accepts only the IM3523 and offers negative or positive images. Tab 1
                ' accepts the other models and offers color or monochrome.
                If TabControl1.SelectedIndex = 0 Then
                    If (IdnStr = Model_IM3533) Or (IdnStr = Model_IM3536) Or (IdnStr = Model_IM3590) Or (IdnStr = Model_IM3570) Or (IdnStr = Model_IM7580) Then
                        MsgBox(My.Resources.ConnectModel)
                        SerialPort.Close()
                        GoTo COM_End1
                    End If

                    If Rbtn_nega.Checked = True Then
                        Cmd = ":HCOPy:DATA? negative"
                    ElseIf Rbtn_posi.Checked = True Then
                        Cmd = ":HCOPy:DATA? positive"
                    End If

                ElseIf TabControl1.SelectedIndex = 1 Then
                    If IdnStr = Model_IM3523 Then
                        MsgBox(My.Resources.ConnectModel)
                        SerialPort.Close()
                        GoTo COM_End1
                    End If

                    If Rbtn_color.Checked = True Then
                        Cmd = ":HCOPy:DATA? color"
                    ElseIf Rbtn_mono.Checked = True Then
                        Cmd = ":HCOPy:DATA? monochrome"
                    End If

                End If

                SerialPort.Write(Cmd + vbCrLf)

                Dim Byte_count As Integer = 0
                Dim Byte_num As String = ""

                ' The block header is read in three parts: one skipped byte, then a digit N, then
                ' N ASCII digits giving the data length.
                Data_ReadByte(0) = SerialPort.ReadByte
                Data_ReadByte(0) = SerialPort.ReadByte
                Dim UpNum = Val(Convert.ToChar(Data_ReadByte(0)))

                For i = 1 To UpNum
                    Data_ReadByte(0) = SerialPort.ReadByte
                    Byte_num += Convert.ToChar(Data_ReadByte(0))
                Next

                ' For example, header digit "6" followed by "230454" with a CR+LF terminator gives
                ' FY_count = 230454 + 2 = 230456 bytes still to read.
                FY_count = StringToInteger(Byte_num, ConvOk) + TermByte

                Pgb.Maximum = FY_count
                Pgb.Value = 0
                ' Once the image is flowing, a pause of TimeoutDefault ms means the data stopped.
                SerialPort.ReadTimeout = TimeoutDefault

                Do
                    ' Reads whatever is buffered, up to 1000 bytes at a time. When nothing is
                    ' waiting, it blocks for a single byte. A gap longer than ReadTimeout throws,
                    ' and the outer Catch shows that message.
                    If SerialPort.BytesToRead > 0 Then
                        ReadByte = SerialPort.Read(Data_ReadByte, Byte_count, 1000)
                        Byte_count += ReadByte
                    Else
                        Data_ReadByte(Byte_count) = CByte(SerialPort.ReadByte)
                        Byte_count += 1
                    End If

                    Pgb.Value = Byte_count
                Loop Until Byte_count = FY_count

                Dim fs As FileStream
                fs = New FileStream(SaveFileDialog_HC.FileName, FileMode.Create, FileAccess.Write)
                Try
                    ' Only the image data is saved; the trailing terminator bytes counted in
                    ' FY_count are left out.
                    fs.Write(Data_ReadByte, 0, (FY_count - TermByte))
                Catch ex As Exception
                    MsgBox(My.Resources.ErrFileWrite)
                    fs.Close()
                    ' The partially written file is removed, so a failed write leaves no truncated
                    ' bitmap behind.
                    File.Delete(SaveFileDialog_HC.FileName)
                    SerialPort.Close()
                    GoTo COM_End1
                End Try

                fs.Close()

                MsgBox(My.Resources.GetPicture)

                Pgb.Value = 0
            End If

            SerialPort.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
            SerialPort.Close()
        End Try

' Shared exit for every early return and for completion; it undoes the control disabling and the
' wait cursor set at the start of the handler.
COM_End1:
        Gbx_socket.Enabled = True
        Gbx_image.Enabled = True
        Btn_get.Enabled = True

        Cursor = bkupcur
    End Sub

    ''' <summary>
    ''' Fills Cbx_comport with the port descriptions from EnumUSBDevices, sorted by display text.
    ''' With no ports, both the combo box and the get button stay disabled.
    ''' </summary>
    Private Sub InitComportname()
        'Connection check
        Dim portList = New Dictionary(Of String, String)


        Dim count As Integer = 0
        Call EnumUSBDevices(portList)

        Dim portSort = portList.OrderBy(Function(entry) entry.Value).ToList

        If portSort.Count = 0 Then
            Cbx_comport.Enabled = False
            Btn_get.Enabled = False
        Else
            For Each kvp In portSort
                Cbx_comport.Items.Add(kvp.Value)

                ' When several entries contain "BRILAVEL", the last one in sorted order ends up
                ' selected; with none, the first entry stays selected.
                If kvp.Value.IndexOf("BRILAVEL") >= 0 Or count = 0 Then
                    Cbx_comport.SelectedIndex = count
                End If

                count += 1
            Next

            Cbx_comport.Enabled = True
            Btn_get.Enabled = True
        End If

    End Sub

    Private Sub Btn_date_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_date.Click
        ' The timestamp format uses hyphens and an underscore, which contain no characters that
        ' ValidFileName would replace.
        Dim astr = ValueToString(DateTime.Now, "yyyy-MM-dd_HH-mm-ss")
        Tbx_filename.Text = astr
    End Sub

    'Confirmation character string for file name
    Public Function ValidFileName(ByVal s As String) As String
        ' Replaces each character that is invalid in a file name with "_"; for example, "a:b?"
        ' becomes "a_b_". The same result feeds both the path-length check and the dialog's
        ' default name.
        Dim validName As String = s
        Dim c As Char
        For Each c In System.IO.Path.GetInvalidFileNameChars
            validName = validName.Replace(c, "_")
        Next
        Return validName

    End Function

    '----------------------------------------------------------------

    ' Exit button
    '
    '----------------------------------------------------------------
    Private Sub Btn_HardCopy_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_HardCopy_Exit.Click
        ' Closes only this form; any port opened by a transfer has already been closed in
        ' Btn_get_Click.
        Close()
    End Sub

End Class
