' Main launcher window: the user picks one of four instrument interfaces (RS serial, GPIB, USB
' serial, LAN), the chosen port is opened and the model identified, and control passes to a modal
' measurement or utility form. The interface radio buttons are the shared state. PortOpen,
' PortClose, SendData and both ReceiveData overloads each test them in the same RS, GPIB, USB, LAN
' order, so the selection must not change while a port is open. Other forms reach the instrument
' through the public SendData, ReceiveData and SendAndReceiveData. Each session follows the order
' open, modal dialog, close.
Imports System.Globalization
Imports System.Threading

Public Class Form_Main
    ''' <summary>
    ''' Order matters: the culture is set before any message box reads My.Resources, and the port
    ''' lists are filled before the model and setup data are initialised.
    ''' </summary>
    Private Sub Form_Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '2016/09/02 Icon Add
        Me.Icon = My.Resources.LCR

        '言語の設定
        Call LanguageSet()

        '再描画しGbx_Interfaceがおかしく表示されないようにする
        Me.Refresh()
        Gbx_Interface.Refresh()

        'インタフェース関連の初期化
        Call InitInterface()

        '機種ごとの設定初期か
        Call InitModel()
        Call InitBasicSetup()
        Call InitDcrSetup()
    End Sub
    ''' <summary>
    ''' With the setting "AUTO" the language comes from defaultlang; otherwise the stored culture
    ''' name is used as is. Both thread cultures are set, so later My.Resources lookups follow the
    ''' chosen language.
    ''' </summary>
    Private Sub LanguageSet()

        'AUTO:OSに合わせる Chinese(中国語,zh-Hans)、English(英語,en-US)、 Japanese(日本語,Japan)のいずれかに設定
        If My.Settings.Language = "AUTO" Then
            aplilang = defaultlang
        Else
            aplilang = My.Settings.Language
        End If
        Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(aplilang)
        Thread.CurrentThread.CurrentUICulture = Thread.CurrentThread.CurrentCulture
    End Sub

	''' <summary>
	''' m is the mode the pressed button asks for: 0 LCR, 1 Analyzer, 2 Trans. It is passed to
	''' CheckMode before any form opens.
	''' </summary>
	Private Sub StartApp(ByVal m As Integer)

        'ポートを開く
		If (PortOpen()) Then

			'モードが一致しているか
			If (CheckMode(m)) Then

				' The launcher is hidden while the modal form runs and is shown again when that
				' form closes.
				Me.Visible = False

                ' Modes 0 and 2 open the same LCR form. Disposing it means the next access to the
                ' default instance creates a fresh form.
                Select Case mode
                    Case 0
                        Form_LCR.ShowDialog()
                        Form_LCR.Dispose()
                    Case 2
                        Form_LCR.ShowDialog()
                        Form_LCR.Dispose()
                    Case 1
                        Form_Analyzer.ShowDialog()
                        'Annalyzerはモード抜けた後他メニューに戻るときに必要なInitを残す
                End Select


				Me.Visible = True
			Else
                ModeNG()
			End If
		End If                  'ポートを開く
		' This runs whether or not the open or the mode check succeeded, so no session leaves the
		' port open.
		Call PortClose()        'ポートを閉じる
	End Sub

    ''' <summary>
    ''' This lists the connection hints for every interface, whichever one failed.
    ''' </summary>
    Private Sub InterfaceNG()

        MsgBox(My.Resources.ConnectErr1 + vbCrLf _
               + My.Resources.ConnectErr2 + vbCrLf _
               + My.Resources.ConnectErr3 + vbCrLf _
               + My.Resources.ConnectErrRs + vbCrLf _
               + My.Resources.ConnectErrGPIB + vbCrLf _
               + My.Resources.ConnectErrUSB + vbCrLf _
               + My.Resources.ConnectErrLAN)

    End Sub
    Private Sub ModeNG()
        MsgBox(My.Resources.ModeErr)
    End Sub

	Private Sub InitInterface()

		Call InitSerialPort()	'RSポートの初期化
		Call InitGPIB()			'GPIBポートの初期化
		Call InitLAN()			'LANポートの初期化

	End Sub
	''' <summary>
	''' The interface is opened first. The instrument is then reset and its model detected, so True
	''' means both a working link and a supported model.
	''' </summary>
	Private Function PortOpen() As Boolean

		Dim ret As Boolean
		ret = False
		' The cursor is saved so it can be restored after the wait, whatever the result.
		Dim BackUpCursor As Cursor = Me.Cursor
		Me.Cursor = Cursors.WaitCursor
		If Rbtn_RS.Checked Then
			ret = RS_Open()
            ' check_if records the interface in use as 0 RS, 1 GPIB, 2 USB, 3 LAN.
            check_if = 0
		ElseIf Rbtn_GPIB.Checked Then
			ret = GPIB_Open()
            check_if = 1
		ElseIf Rbtn_USB.Checked Then
			ret = USB_Open()
            check_if = 2
		ElseIf Rbtn_LAN.Checked Then
			ret = LAN_Open()
            check_if = 3
		End If
		If ret Then
			'開いた直後に初期化
            ExecCLS()
            SetHeaderNoCheck(0)
			ret = SetModel()
			If ret = False Then
				'初期化失敗
                MsgBox(My.Resources.UnsupportedModel)
			End If
		Else
            ' When no radio button is checked, ret stays False and this message is shown as well.
            InterfaceNG()
		End If
		Me.Cursor = BackUpCursor
		Return ret
	End Function
	''' <summary>
	''' This picks the close routine from the same radio button that chose the open routine. With
	''' none checked it returns False.
	''' </summary>
	Private Function PortClose() As Boolean
		Dim ret As Boolean
		ret = False
		If Rbtn_RS.Checked Then
			ret = RS_Close()
		ElseIf Rbtn_GPIB.Checked Then
			ret = GPIB_Close()
		ElseIf Rbtn_USB.Checked Then
			ret = USB_Close()
		ElseIf Rbtn_LAN.Checked Then
			ret = LAN_Close()
		End If
		Return ret
	End Function
	Public Function SendData(ByVal snddata As String) As Boolean
		Dim ret As Boolean
		ret = False
		' Every command gets a CR LF terminator here, so callers pass bare command text.
		snddata = snddata + vbCrLf

		If Rbtn_RS.Checked Then
			ret = SerialPort_SendData(snddata)
		ElseIf Rbtn_GPIB.Checked Then
			ret = GPIB_SendData(snddata)
		ElseIf Rbtn_USB.Checked Then
			' USB uses the serial routines because USB_Open opens the device as a COM port.
			ret = SerialPort_SendData(snddata)
		ElseIf Rbtn_LAN.Checked Then
			ret = LAN_SendData(snddata)
		End If
		Return ret
	End Function

    ''' <summary>
    ''' This returns one raw chunk of whatever has arrived. Callers that need a whole terminated
    ''' reply use SendAndReceiveData.
    ''' </summary>
    Public Function ReceiveData(ByRef rcvdata As String) As Boolean
        Dim ret As Boolean
        ret = False
        If Rbtn_RS.Checked Then
			ret = SerialPort_ReceiveData(rcvdata)
		ElseIf Rbtn_GPIB.Checked Then
			ret = GPIB_ReceiveData(rcvdata)
		ElseIf Rbtn_USB.Checked Then
            ret = SerialPort_ReceiveData(rcvdata)
        ElseIf Rbtn_LAN.Checked Then
			ret = LAN_ReceiveData(rcvdata)
		End If
		Return ret
	End Function

    Public Function ReceiveData(ByRef RecvData As Byte(), RecvLength As Integer) As Boolean
        Dim ret As Boolean
        ret = False
        'GPIB_IFでのERR^GETに対する内部データはASCII文字列
        'RS_IF,LAN_IF,USB_IFでの内部データはint型値2の補数に変換される
        'したがってデータ取得を分岐する。
        If Rbtn_RS.Checked Then
            ret = SerialPort_ReceiveData(RecvData, RecvLength)
        ElseIf Rbtn_GPIB.Checked Then
            ret = GPIB_ReceiveData(RecvData, RecvLength)
        ElseIf Rbtn_USB.Checked Then
            ret = SerialPort_ReceiveData(RecvData, RecvLength)
        ElseIf Rbtn_LAN.Checked Then
            ret = LAN_ReceiveData(RecvData, RecvLength)
        End If
        Return ret
    End Function
    ''' <summary>
    ''' This sends a command, then polls and gathers chunks until a non-empty line ends in CR or LF.
    ''' For example, chunks "1.23" and "4E-3" plus CR give "1.234E-3" once the terminators and null
    ''' characters are stripped.
    ''' </summary>
    Public Function SendAndReceiveData(ByVal snddata As String, ByRef rcvdata As String, ByVal timeout As Long, ByVal ShowTimeoutError As Boolean) As Boolean
        Dim ret As Boolean
        Dim tmpbuff As String
        Dim tout As Stopwatch = New Stopwatch()
        ret = False

        ret = SendData(snddata)
        ' If the send fails, rcvdata is left untouched and False is returned at once.
        If (ret) Then
            rcvdata = ""
            tout.Start()
            Do
                tmpbuff = ""
                ret = ReceiveData(tmpbuff)
                ' A failed or empty read does not end the loop. Only a complete reply or the
                ' timeout does.
                If ret And tmpbuff <> "" Then
                    rcvdata = rcvdata + tmpbuff
                    If rcvdata.EndsWith(vbCr) Or rcvdata.EndsWith(vbLf) Then
                        rcvdata = rcvdata.Replace(vbNullChar, "")
                        rcvdata = rcvdata.Replace(vbCr, "")
                        rcvdata = rcvdata.Replace(vbLf, "")
                        ' A reply made only of terminators strips down to "", so rcvdata resets
                        ' and the wait goes on.
                        If rcvdata <> "" Then
                            Exit Do
                        End If
                    End If
                End If
                ' TimeoutForever means wait with no limit.
                If (timeout <> TimeoutForever) Then
                    ' timeout is in milliseconds, measured from the first read, not from the send.
                    If tout.ElapsedMilliseconds >= timeout Then
                        If ShowTimeoutError Then
                            MsgBox(My.Resources.Timeout)
                        End If
                        ' The timeout result is always False, even if part of a reply has arrived.
                        ret = False
                        Exit Do
                    End If
                End If
                ' Pumping messages keeps the UI responsive during the busy wait.
                Application.DoEvents()
            Loop
            tout.Stop()
        End If
        Return ret
	End Function

    Private Function RS_Open() As Boolean
        Dim str_port As String
        Dim str_speed As String
        Dim i_speed As Integer
        Dim f_speed As Boolean
        Dim ret As Boolean

        ' The speed text from the combo box is converted to an integer before the port is opened.
        str_port = Cbx_RS_port.Text
        str_speed = Cbx_RS_speed.Text
        i_speed = StringToInteger(str_speed, f_speed)
        ret = SerialPor_Open(str_port, i_speed)
        Return ret
	End Function
	Private Function RS_Close() As Boolean
		Dim ret As Boolean
        ret = SerialPort_Close()
        Return ret
    End Function
	Private Sub InitGPIB()

        ' Index 1 selects the second entry of the GPIB address list, so that list must hold at
        ' least two items.
        Cbx_GPIB_address.SelectedIndex = 1
	End Sub
    Private Function GPIB_Open() As Boolean
        Dim ret As Boolean
        Dim str_address As String
        str_address = Cbx_GPIB_address.Text
        ret = GPIBPort_Open(str_address)
        Return ret
    End Function

    Private Function GPIB_Close() As Boolean
        Dim ret As Boolean
        ret = GPIBPort_Close()
        Return ret
	End Function
	Private Function GPIB_SendData(ByVal snddata As String) As Boolean
		Dim ret As Boolean
		ret = GPIBPort_SendData(snddata)
		Return ret
	End Function
	Private Function GPIB_ReceiveData(ByRef rcvdata As String) As Boolean
		Dim ret As Boolean
		ret = GPIBPort_ReceiveData(rcvdata)
		Return ret
    End Function

    Private Function GPIB_ReceiveData(ByRef RecvData As Byte(), RecvLength As Integer) As Boolean
        Dim ret As Boolean
        ret = GPIBPort_ReceiveData(RecvData, RecvLength)
        Return ret
    End Function

    Private Function USB_Open() As Boolean
        Dim ret As Boolean
        Dim str_port As String
        Dim int_speed As Integer
        Dim StartPos As Integer
        Dim EndPos As Integer

        ' The port name is cut from the device's display text. For "USB Serial (COM5)", "(" is at
        ' 11 and ")" at 16, so Substring(12, 4) gives "COM5".
        StartPos = Cbx_USB_port.Text.IndexOf("(COM")
        EndPos = Cbx_USB_port.Text.LastIndexOf(")")

        str_port = Cbx_USB_port.Text.Substring(StartPos + 1, EndPos - StartPos - 1)
        ' USB uses this fixed speed instead of the value in the RS speed box.
        int_speed = &H2580
        ret = SerialPor_Open(str_port, int_speed)
        Return ret
    End Function

    Private Function USB_Close() As Boolean
        Dim ret As Boolean
        ret = SerialPort_Close()
        Return ret
	End Function

	''' <summary>
	''' LAN needs no preparation here; the address and port are read from the text boxes when
	''' LAN_Open runs.
	''' </summary>
	Private Sub InitLAN()
	End Sub

    Private Function LAN_Open() As Boolean
        Dim ret As Boolean
        Dim address As String
        Dim port As String
        address = Tbx_LAN_address.Text
        port = Tbx_LAN_port.Text
        ret = LANPort_Open(address, port)
        Return ret
    End Function
    Private Function LAN_Close() As Boolean
        Dim ret As Boolean
        ret = LANPort_Close()
        Return ret
    End Function

	Private Function LAN_SendData(ByVal snddata As String) As Boolean
		Dim ret As Boolean
		ret = LANPort_SendData(snddata)
		Return ret
	End Function

	Private Function LAN_ReceiveData(ByRef rcvdata As String) As Boolean
		Dim ret As Boolean
		ret = LANPort_ReceiveData(rcvdata)
		Return ret
    End Function

    Private Function LAN_ReceiveData(ByRef RecvData As Byte(), RecvLength As Integer) As Boolean
        Dim ret As Boolean
        ret = LANPort_ReceiveData(RecvData, RecvLength)
        Return ret
    End Function

    ''' <summary>
    ''' This rebuilds both port lists from scratch, so Btn_update can call it again to rescan
    ''' devices.
    ''' </summary>
    Private Sub InitSerialPort()
        Dim StandardPortList As Dictionary(Of String, String)
        Dim USBDevicesList As Dictionary(Of String, String)
        Dim PortList As List(Of KeyValuePair(Of String, String))
        Dim USBDevicesList2 As List(Of KeyValuePair(Of String, String))

        StandardPortList = New Dictionary(Of String, String)
        USBDevicesList = New Dictionary(Of String, String)
        Dim i As Integer = 0
        Dim defportset As Boolean = False
        Cbx_RS_port.Items.Clear()
        Cbx_USB_port.Items.Clear()

        Call EnumSerialPorts(StandardPortList)
        Call EnumUSBDevices(USBDevicesList)

        ' Serial ports are sorted by name and USB devices by display text, which is the text
        ' USB_Open later parses.
        PortList = (From entry In StandardPortList Order By entry.Key).ToList
        USBDevicesList2 = (From entry In USBDevicesList Order By entry.Value).ToList

        ' With no serial ports found, the RS choice is disabled so PortOpen cannot take that
        ' branch.
        If PortList.Count = 0 Then
            Rbtn_RS.Enabled = False
            Cbx_RS_port.Enabled = False
            Cbx_RS_speed.Enabled = False
        Else
            Dim _kvp As KeyValuePair(Of String, String)
            For Each _kvp In PortList
                Cbx_RS_port.Items.Add(_kvp.Key)
            Next

            Rbtn_RS.Enabled = True
            Cbx_RS_port.Enabled = True
            Cbx_RS_speed.Enabled = True

            ' The first port and the first speed entry become the defaults.
            Cbx_RS_port.SelectedIndex = 0
            Cbx_RS_speed.SelectedIndex = 0

        End If

        If USBDevicesList2.Count = 0 Then
            Rbtn_USB.Enabled = False
            Cbx_USB_port.Enabled = False
        Else
            Dim _kvp2 As KeyValuePair(Of String, String)
            For Each _kvp2 In USBDevicesList2
                Cbx_USB_port.Items.Add(_kvp2.Value)
                ' An entry containing "BRILAVEL" is preselected; if several match, the last one
                ' wins. With no match, the first entry is used.
                If (_kvp2.Value.IndexOf("BRILAVEL") >= 0) Then
                    Cbx_USB_port.SelectedIndex = i
                    defportset = True
                End If
                ' i tracks each item's position in the combo box so a preselected entry gets the
                ' right index.
                i = i + 1
            Next
            Rbtn_USB.Enabled = True
            Cbx_USB_port.Enabled = True

            If defportset = False Then
                Cbx_USB_port.SelectedIndex = 0
            End If
        End If
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Accuracy, measure range and hard copy open no port here, unlike the communication, save and
    ''' load items below.
    ''' </summary>
    Private Sub CalcAccuracyToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CalcAccuracyToolStripMenuItem.Click
        Me.Visible = False
        Form_Accur.ShowDialog()
        Form_Accur.Dispose()
        Me.Visible = True
    End Sub

    Private Sub CalcMeasureRangeToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CalcMeasureRangeToolStripMenuItem.Click
        Me.Visible = False
        Form_MeasRange.ShowDialog()
        Form_MeasRange.Dispose()
        Me.Visible = True
    End Sub

    Private Sub HardCopyToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles HardCopyToolStripMenuItem.Click
        Me.Visible = False
        Form_HardCopy.ShowDialog()
        Form_HardCopy.Dispose()
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' As in StartApp, the port is closed even when opening failed.
    ''' </summary>
    Private Sub CommunicationTimeTestToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CommunicationTimeTestToolStripMenuItem.Click
        'ポートを開く
        If (PortOpen()) Then
            Me.Visible = False
            Form_CommTime.ShowDialog()
            Form_CommTime.Dispose()
            Me.Visible = True
        End If
        Call PortClose()        'ポートを閉じる
    End Sub

    ''' <summary>
    ''' Once the options dialog closes, the language is applied again, since the dialog may have
    ''' changed it.
    ''' </summary>
    Private Sub OptionToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles OptionToolStripMenuItem.Click
		Form_Option.ShowDialog()
		Form_Option.Dispose()

		'言語の設定
		Call LanguageSet()
		Me.Refresh()
    End Sub

    Private Sub VersionToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles VersionToolStripMenuItem.Click
        Form_Version.ShowDialog()
        Form_Version.Dispose()
    End Sub

    Private Sub Btn_LCR_Click(sender As System.Object, e As System.EventArgs) Handles Btn_LCR.Click
		StartApp(0)
    End Sub

	Private Sub Btn_Analyzer_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Analyzer.Click
		StartApp(1)
	End Sub

	Private Sub Btn_Trans_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Trans.Click
        StartApp(2)
    End Sub

    ''' <summary>
    ''' This rescans the serial and USB ports, for devices plugged in after startup.
    ''' </summary>
    Private Sub Btn_update_Click(sender As System.Object, e As System.EventArgs) Handles Btn_update.Click

		Dim BackUpCursor As Cursor = Me.Cursor
		Me.Cursor = Cursors.WaitCursor
		Call InitInterface()
		Me.Cursor = BackUpCursor

    End Sub
    ''' <summary>
    ''' This button closes the application the same way as the Exit menu item.
    ''' </summary>
    Private Sub Btn_LCR_meascancel_Click(sender As System.Object, e As System.EventArgs) Handles Btn_LCR_meascancel.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Saving and loading settings need a live connection, so they follow the same open, dialog,
    ''' close order as StartApp, without the mode check.
    ''' </summary>
    Private Sub SaveSettingsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SaveSettingsToolStripMenuItem.Click
        'ポートを開く
        If (PortOpen()) Then
            Me.Visible = False
            Form_SaveSetting.ShowDialog()
            Form_SaveSetting.Dispose()
            Me.Visible = True
        End If
        Call PortClose()        'ポートを閉じる
    End Sub

    Private Sub LoadSettingsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles LoadSettingsToolStripMenuItem.Click
        'ポートを開く
        If (PortOpen()) Then
            Me.Visible = False
            Form_LoadSetting.ShowDialog()
            Form_LoadSetting.Dispose()
            Me.Visible = True
        End If
        Call PortClose()        'ポートを閉じる
    End Sub

End Class
