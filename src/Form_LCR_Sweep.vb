' Runs a repeated sweep on an LCR meter and writes each measured point to a new or existing Excel
' sheet or a CSV stream. The start button parses the point list into the shared points array,
' opens the output stream, then SaveData optionally writes an instrument settings block, writes a
' header row and repeats TrgMeas the requested number of times. On each repetition TrgMeas sets
' the source mode and then, for each point, sets the frequency or level, triggers, reads :MEAS?
' (and :MONI? if chosen) and writes one row. flag_meascheck is shared with the Stop button, which
' clears it so the loops end at their next check. MaxLineNumber, set by the output choice, caps
' the repetition count box through UpdateLabel.
Option Strict On
Option Explicit On 

Imports NationalInstruments.NI4882
Imports System.Runtime.InteropServices


Public Class Form_LCR_Sweep

    ''' <summary>
    ''' True only while a run is in progress: the start button clears it, SaveData sets it before
    ''' the repeat loop, and the Stop button clears it again. TrgMeas reads it after DoEvents and
    ''' SaveData reads it at the top of each repetition, so a Stop click ends the run at the next
    ''' check. Its final value picks the end or abort message.
    ''' </summary>
    Private flag_meascheck As Boolean
    ''' <summary>
    ''' Non-blank sweep point strings as typed by the user; rebuilt by Setpoint on every start, and
    ''' read by SaveData to size the progress bar and by TrgMeas for each step. It stays Nothing
    ''' until the first start.
    ''' </summary>
    Private points As String()
    ''' <summary>
    ''' Upper limit for the repetition count; 0 means no limit. Decimal so it can be compared with
    ''' and assigned to the numeric box's Value and Maximum directly.
    ''' </summary>
    Private MaxLineNumber As Decimal

    ''' <summary>
    ''' InitPara must run before UpdateLabel, because it resets MaxLineNumber to 0, so the count box
    ''' starts with no upper limit until an output choice is changed.
    ''' </summary>
    Private Sub Form_LCR_Sweep_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Set Application Icon
        Me.Icon = My.Resources.LCR

        'Initialize Parameter
        InitPara()

        'Initialize Label
        UpdateLabel()
        BtnEnable()

    End Sub

    ''' <summary>
    ''' Resets the form for the connected model. Checking the radio buttons here also raises
    ''' Rbtn_LCR_SOURCE_CheckedChanged, which empties the point list box.
    ''' </summary>
    Private Sub InitPara()

        MaxLineNumber = 0

        'Parameter
        Rbtn_LCR_P.Checked = True
        Rbtn_LCR_Freq.Checked = True

        Select Case Variable.Model
            Case Is = 6                      '7580
                Select Case Variable.aplilang
                    Case Is = "ja-JP"
                        Rbtn_LCR_P.Location = New Point(35, 40)
                        Rbtn_LCR_V.Location = New Point(117, 40)
                        Rbtn_LCR_I.Location = New Point(199, 40)
                    Case Else
                        Rbtn_LCR_P.Location = New Point(35, 43)
                        Rbtn_LCR_V.Location = New Point(117, 43)
                        Rbtn_LCR_I.Location = New Point(199, 43)
                End Select

                ' Replacing in both directions keeps the label correct however often InitPara
                ' runs: the unit becomes (MHz) for model 6 and (Hz) for the rest; text holding
                ' neither unit is left unchanged.
                Rbtn_LCR_Freq.Text = Rbtn_LCR_Freq.Text.Replace("(Hz)", "(MHz)")
                Rbtn_LCR_V.Text = "V (mV)"
                Rbtn_LCR_CV.Visible = False
                Rbtn_LCR_CC.Visible = False
                Rbtn_LCR_P.Visible = True
                Rbtn_LCR_I.Visible = True

            Case Else
                Select Case Variable.aplilang
                    Case Is = "ja-JP"
                        Rbtn_LCR_V.Location = New Point(35, 40)
                    Case Else
                        Rbtn_LCR_V.Location = New Point(35, 43)
                End Select

                Rbtn_LCR_Freq.Text = Rbtn_LCR_Freq.Text.Replace("(MHz)", "(Hz)")
                Rbtn_LCR_V.Text = "V (V)"
                Rbtn_LCR_CV.Visible = True
                Rbtn_LCR_CC.Visible = True
                Rbtn_LCR_P.Visible = False
                Rbtn_LCR_I.Visible = False
        End Select

        'Counter
        Lbl_LCR_meascounts.Text = "0"
        Pgb_LCR_meas.Value = 0

    End Sub


    ''' <summary>
    ''' Maps the checked radio button to a mode code. Model 6: Freq 0, P 1, V 2, I 3. Other models:
    ''' Freq 0, V 1, CV 2, CC 3. The tests are not exclusive, so when several buttons are checked
    ''' the last matching test wins, and when none is checked the result is 0.
    ''' </summary>
    Public Function Get_LCR_Sweepmode() As Integer

        Dim mode As Integer

        Select Case Variable.Model
            Case Is = 6                      '7580
                If Rbtn_LCR_Freq.Checked = True Then
                    mode = 0
                End If
                If Rbtn_LCR_P.Checked = True Then
                    mode = 1
                End If
                If Rbtn_LCR_V.Checked = True Then
                    mode = 2
                End If
                If Rbtn_LCR_I.Checked = True Then
                    mode = 3
                End If

            Case Else
                If Rbtn_LCR_Freq.Checked = True Then
                    mode = 0
                End If
                If Rbtn_LCR_V.Checked = True Then
                    mode = 1
                End If
                If Rbtn_LCR_CV.Checked = True Then
                    mode = 2
                End If
                If Rbtn_LCR_CC.Checked = True Then
                    mode = 3
                End If
        End Select

        Return mode

    End Function


    ''' <summary>
    ''' Order matters: controls are locked first, the point list is parsed, and only a stream that
    ''' opened successfully is measured into and closed. OpenStream takes 0 for a new Excel sheet, 1
    ''' for an existing sheet and 2 for CSV; if no output button is checked, flag stays False and
    ''' nothing is measured or reported. BtnEnable runs at the end on every path.
    ''' </summary>
    Private Sub Btn_LCR_measstart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LCR_measstart.Click

        Dim flag As Boolean = False

        'Disable each group
        BtnDisable()

        'Initialize counter of measurement result and progress bar
        Lbl_LCR_meascounts.Text = "0"

        'Initialize result point of measurement
        flag_meascheck = False

        ' A list with no non-blank entries shows the point error message and opens no stream.
        If Setpoint() = True Then

            '---- Output data -------------------------

            'Output start information
            If Rbtn_LCR_excelnew.Checked = True Then
                flag = OutputData.OpenStream(0)     'OPEN excelnew
            ElseIf Rbtn_LCR_excel.Checked = True Then
                flag = OutputData.OpenStream(1)     'OPEN excel
            ElseIf Rbtn_LCR_csv.Checked = True Then
                flag = OutputData.OpenStream(2)     'OPEN csv
            End If

            If flag = True Then
                ' For both Excel choices the form is brought to the front and activated before
                ' measuring, so its Stop button is in view; the CSV choice skips this.
                If (Rbtn_LCR_excelnew.Checked = True) Or (Rbtn_LCR_excel.Checked = True) Then
                    Me.BringToFront()
                    Me.Activate()
                End If
                'Save data
                SaveData()
                ' CloseStream is reached only when OpenStream returned True, so a stream that
                ' failed to open is never closed here.
                OutputData.CloseStream()
            End If

        Else

            'Message
            MsgBox(My.Resources.PointErr)

        End If

        'Enable each group
        BtnEnable()

    End Sub


    Private Sub Btn_LCR_meascancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LCR_meascancel.Click

        'Restore LCR Meter mode
        SyncLCRset()

        'Close window
        Me.Close()

    End Sub

    ''' <summary>
    ''' Appending CrLf makes the last line end like the others. The text is split on CR and on LF
    ''' (Enter in the box gives a bare LF under Mono) and blank entries are dropped. For example,
    ''' "1", blank line, "2" gives the two points "1" and "2". Returns True only when at least one
    ''' point remains. Entries are not checked as numbers here.
    ''' </summary>
    Private Function Setpoint() As Boolean

        Dim flag As Boolean = False
        Dim str As String
        Dim cnt As Integer
        Dim alPoints As New ArrayList

        str = Tbx_LCR_sweeppoint_list.Text & vbCrLf
        points = str.Split({CChar(vbCr), CChar(vbLf)})

        For cnt = 0 To points.Count - 1

            points(cnt) = points(cnt).Replace(vbCr, "")
            points(cnt) = points(cnt).Replace(vbLf, "")

            If (points(cnt) <> "") Then
                alPoints.Add(points(cnt))
            End If

        Next

        Array.Clear(points, 0, points.Length)
        ' The typed String() built from the ArrayList replaces the split array, so points holds
        ' only the kept entries, in input order.
        points = DirectCast(alPoints.ToArray(GetType(String)), String())

        If points.Count > 0 Then
            flag = True
        End If


        Return flag

    End Function


    ''' <summary>
    ''' Writes the optional settings block, then the header, then runs the repetitions. Each TrgMeas
    ''' call adds one to the progress bar per point written, so the maximum is repetitions times
    ''' points, e.g. 3 repetitions of 5 points gives 15. An aborted run leaves the bar short of
    ''' full.
    ''' </summary>
    Private Sub SaveData()

        '[Header]
        If Cbx_LCR_set.Checked = True Then
            'Output Instruments Settings
            OutputInstrumentSettings()
        End If

        'Output header
        OutputHeader()

        flag_meascheck = True
        Dim repeat As Integer = 0


        'Initialize progressbar
        Pgb_LCR_meas.Maximum = CInt(Nbx_LCR_meascount.Value) * points.Count
        Pgb_LCR_meas.Value = 0

        'Repeat
        For repeat = 1 To CInt(Nbx_LCR_meascount.Value)

            ' Catches a Stop click made during the wait between repetitions, before the next sweep
            ' starts.
            If flag_meascheck = False Then
                Exit For
            End If

            'Perform trigger
            If TrgMeas() = False Then
                ' A failed sweep also counts as an abort, so the abort message is shown even if
                ' Stop was never pressed.
                flag_meascheck = False
                Exit For
            End If

            'Add progressbar counter, Refresh measurement counter
            Lbl_LCR_meascounts.Text = repeat.ValueToString("D")

            'Wait time
            If (repeat <> Nbx_LCR_meascount.Value) Then
                TmrWaitMin(CInt(Nbx_LCR_time.Value))
            End If
        Next

        ' flag_meascheck is still True only when every repetition completed without a failure or a
        ' Stop click.
        If flag_meascheck = True Then
            MsgBox(My.Resources.EndMeas, MsgBoxStyle.MsgBoxSetForeground)
        Else
            MsgBox(My.Resources.AbortMeas, MsgBoxStyle.MsgBoxSetForeground)
        End If

    End Sub


    'Trigger to read data
    Private Function TrgMeas() As Boolean

        ' flag_conv is filled by the conversion helpers to report whether the point text parsed.
        ' flag_bit is the result; it stays True only if every point was set, measured and written
        ' without a Stop click, and it is False if the loop never runs.
        Dim flag_conv As Boolean
        Dim flag_bit As Boolean = False
        Dim strresult As String = ""
        Dim str As String = ""

        Dim cnt As Integer

        'LCR Source setting
        Select Case Variable.Model
            Case Is = 6
                If Rbtn_LCR_P.Checked = True Then
                    SetLevel(0)
                ElseIf Rbtn_LCR_V.Checked = True Then
                    SetLevel(1)
                ElseIf Rbtn_LCR_I.Checked = True Then
                    SetLevel(2)
                End If

            Case Else
                If Rbtn_LCR_V.Checked = True Then
                    SetLevel(0)
                ElseIf Rbtn_LCR_CV.Checked = True Then
                    SetLevel(1)
                ElseIf Rbtn_LCR_CC.Checked = True Then
                    SetLevel(2)
                End If
        End Select


        'Perform sweep
        For cnt = 0 To points.Count - 1

            ' This first parse only tests the text. A point that does not convert, e.g. "abc",
            ' ends the sweep with False before any setting is sent for it, which aborts the whole
            ' run.
            StringToDouble(points(cnt), flag_conv)
            If flag_conv = False Then
                flag_bit = False
                Exit For
            End If

            Select Case Variable.Model
                Case Is = 6
                    If Rbtn_LCR_Freq.Checked = True Then
                        ' Model 6 frequency points are entered in MHz and sent in Hz: "1.5"
                        ' becomes 1,500,000. Other models send the value as entered.
                        If SetFreq(StringToDouble(points(cnt), flag_conv) * 1000000) = False Then
                            flag_bit = False
                            Exit For
                        End If

                    ElseIf Rbtn_LCR_P.Checked = True Then
                        ' Power points are sent unchanged, matching the (dBm) header.
                        If SetLevelVal(StringToSingle(points(cnt), flag_conv)) = False Then
                            flag_bit = False
                            Exit For
                        End If

                    ElseIf Rbtn_LCR_V.Checked = True Then
                        ' Voltage and current points on model 6 are entered in mV and mA and
                        ' divided by 1000 before sending: "500" becomes 0.5.
                        If SetLevelVal(StringToSingle(points(cnt), flag_conv) / 1000) = False Then
                            flag_bit = False
                            Exit For
                        End If
                    ElseIf Rbtn_LCR_I.Checked = True Then
                        If SetLevelVal(StringToSingle(points(cnt), flag_conv) / 1000) = False Then
                            flag_bit = False
                            Exit For
                        End If
                    End If

                Case Else
                    If Rbtn_LCR_Freq.Checked = True Then
                        If SetFreq(StringToDouble(points(cnt), flag_conv)) = False Then
                            flag_bit = False
                            Exit For
                        End If

                    ElseIf Rbtn_LCR_V.Checked = True Then
                        If SetLevelVal(StringToSingle(points(cnt), flag_conv)) = False Then
                            flag_bit = False
                            Exit For
                        End If
                    ElseIf Rbtn_LCR_CV.Checked = True Then
                        If SetLevelVal(StringToSingle(points(cnt), flag_conv)) = False Then
                            flag_bit = False
                            Exit For
                        End If
                    ElseIf Rbtn_LCR_CC.Checked = True Then
                        If SetLevelVal(StringToSingle(points(cnt), flag_conv)) = False Then
                            flag_bit = False
                            Exit For
                        End If
                    End If

            End Select

            ' Each row starts with the point text exactly as typed, not the converted value,
            ' followed by the :MEAS? reply taken after a *TRG; trigger. :MEAS? waits with
            ' TimeoutForever, so a slow measurement does not time out, while :MONI? uses the
            ' default timeout.
            strresult = points(cnt) & ","

            'Sent trigger
            WriteData("*TRG;")

            'Read A,B,Z,Y,X,TH,RS,LS,CS,RP,LP,CP,D,Q,G,DCR,Vdc,Idc,Ante1,2
            If WriteReadData(":MEAS?", str, TimeoutForever, True) = False Then
                flag_bit = False
                Exit For
            End If
            strresult &= str

            ' The monitor reply is appended only when the box is checked, matching the monitor
            ' columns that OutputHeader adds under the same condition.
            If Cbx_LCR_moni.Checked = True Then
                'Read Vmoni,Imoni,Vmonidc,Imonidc
                If WriteReadData(":MONI?", str, TimeoutDefault, True) = False Then
                    flag_bit = False
                    Exit For
                End If
                strresult &= "," & str
            End If

            'Progressbar counter
            Pgb_LCR_meas.Value += 1

            'Output data
            flag_bit = OutputStreamLine(strresult)

            'Another process precedence
            Application.DoEvents()

            ' DoEvents lets a pending Stop click run. The flag is tested after the row is written,
            ' so the row for the current point is kept before the sweep ends.
            If flag_meascheck = False Then
                flag_bit = False
                Exit For
            End If

            ' flag_bit now holds the OutputStreamLine result, so a failed write also ends the
            ' sweep. The point wait also follows the last point, before SaveData's wait between
            ' repetitions.
            If flag_bit = False Then
                Exit For
            Else
                'Wait time, Single measurement
                TmrWaitMin(CInt(Nbx_LCR_time_point.Value))
            End If

        Next

        ' Set from flag_bit on every exit path, including each Exit For.
        TrgMeas = flag_bit

    End Function


    ''' <summary>
    ''' Writes three blocks, model, date and time, then settings, each followed by an empty line.
    ''' </summary>
    Public Sub OutputInstrumentSettings()

        Dim str As String = ""

        'Output model
        OutputModel()
        OutputStreamLine(str)

        'Output time and date
        OutputDate()
        OutputStreamLine(str)


        OutputSetting()
        OutputStreamLine(str)
    End Sub


    ''' <summary>
    ''' The *idn? reply is split on commas; field 1 is written as the model, field 2 as the serial
    ''' number and field 3 as the version. Model 7 joins fields 1 and 2 with "-" as the model and,
    ''' like model 0, writes no serial line. The reply must have at least four fields. If the query
    ''' fails, nothing is written.
    ''' </summary>
    Private Sub OutputModel()
        Dim str As String = ""
        Dim result As String = ""
        Dim modelinfo() As String

        'Model Information
        If WriteReadData("*idn?", result, TimeoutDefault, True) = True Then
            modelinfo = Split(result, ",")

            If Variable.Model = 7 Then
                str = "MODEL" & "," & modelinfo(1) & "-" & modelinfo(2)
            Else
                str = "MODEL" & "," & modelinfo(1)
            End If
            OutputStreamLine(str)

            If (Variable.Model <> 0) And (Variable.Model <> 7) Then
                str = "Serial NO." & "," & modelinfo(2)
                OutputStreamLine(str)
            End If

            str = "Ver" & "," & modelinfo(3)
            OutputStreamLine(str)
        End If

    End Sub

    ''' <summary>
    ''' Both lines come from one DateTime.Now reading, so the date and time cannot straddle
    ''' midnight.
    ''' </summary>
    Private Sub OutputDate()

        Dim dateStr() As String = {"", ""}
        Dim dateNow As DateTime = DateTime.Now

        dateStr(0) = dateNow.ValueToString("yyyy-MM-dd")
        OutputStreamLine("DATE" & "," & dateStr(0))

        dateStr(1) = dateNow.ValueToString("HH:mm:ss")
        OutputStreamLine("TIME" & "," & dateStr(1))

    End Sub


    ''' <summary>
    ''' IsACDC gives 0 for AC only, 1 for DC only and 2 for both, in which case the AC and DC blocks
    ''' are separated by an empty line. Any other value writes nothing.
    ''' </summary>
    Private Sub OutputSetting()

        Dim str As String = ""
        Dim acdc As Integer

        acdc = Variable.IsACDC()

        If acdc = 0 Or acdc = 2 Then
            OutputSettingAC()
        End If

        If acdc = 2 Then
            OutputStreamLine(str)
        End If

        If acdc = 1 Or acdc = 2 Then
            OutputSettingDC()
        End If

    End Sub


    ''' <summary>
    ''' Each line has the form NAME,value[,unit]; which lines appear and their number formats depend
    ''' on Variable.Model.
    ''' </summary>
    Private Sub OutputSettingAC()

        Dim str As String = ""

        str = "AC SETTINGS"
        OutputStreamLine(str)

        Dim freq_mhz As Double

        'FREQ
        Select Case Variable.Model
            Case 0, 4 '2Hz to 1MHz
                str = "FREQ" & "," & Variable.freq.ValueToString("F2") & "," & "Hz"
            Case 1, 2, 3, 5 '20Hz to 1MHz
                str = "FREQ" & "," & Variable.freq.ValueToString("F3") & "," & "Hz"
            ' Model 6 stores the frequency in Hz but writes it in MHz with four decimals:
            ' 1,500,000 becomes "1.5000".
            Case 6 '10mHz - 40mHz, 75mHz to 500mHz, 1Hz to 1MHz
                freq_mhz = Variable.freq / 1000000
                str = "FREQ" & "," & freq_mhz.ValueToString("F4") & "," & "MHz"
            Case 7
                str = "FREQ" & "," & Variable.freq.ValueToString("F0") & "," & "Hz"
        End Select
        OutputStreamLine(str)

        'LEVEL
        Select Case Variable.Model

            Case 6 'IM7580
                ' Model 6 level index 0 is written as stored with one decimal; indexes 1 and 2 are
                ' multiplied by 1000, so a level_v of 0.5 becomes "500" and a level_i of 0.01
                ' becomes "10.00".
                str = Variable.levelStr_IM7580(Variable.level) & ","
                Select Case Variable.level
                    Case 0
                        Dim setlevel_m As Single = Variable.level_p
                        str = str & setlevel_m.ValueToString("F1") & "," & Variable.levelunitStr_IM7580(Variable.level)
                    Case 1
                        Dim setlevel_m As Single = Variable.level_v * 1000
                        str = str & setlevel_m.ValueToString("F0") & "," & Variable.levelunitStr_IM7580(Variable.level)
                    Case 2
                        Dim setlevel_m As Single = Variable.level_i * 1000
                        str = str & setlevel_m.ValueToString("F2") & "," & Variable.levelunitStr_IM7580(Variable.level)
                End Select

            Case 7 ' 3511-50
                ' Model 7 always writes a voltage level with the first unit label, whatever
                ' Variable.level holds.
                str = "LEVEL," & Variable.level_v.ValueToString("0.##") & "," & Variable.levelunitStr(0)
            Case Else
                ' "0.#####" keeps up to five decimals and drops trailing zeros, so 1.25 is written
                ' as "1.25" and 2 as "2".
                str = Variable.levelStr(Variable.level) & ","
                Select Case Variable.level
                    Case 0
                        str = str & Variable.level_v.ValueToString("0.#####") & "," & Variable.levelunitStr(Variable.level)
                    Case 1
                        str = str & Variable.level_cv.ValueToString("0.#####") & "," & Variable.levelunitStr(Variable.level)
                    Case 2
                        str = str & Variable.level_cc.ValueToString("0.#####") & "," & Variable.levelunitStr(Variable.level)
                End Select

        End Select
        OutputStreamLine(str)


        'LIMIT
        Select Case Variable.Model
            Case 6, 7
                'Not perform
            Case Else
                ' Limit 0 writes the off text. Limit 1 writes the current limit for V and CV
                ' levels and the voltage limit for CC, with the unit picked by the level index.
                ' Any other limit value leaves the line as "LIMIT,".
                str = "LIMIT" & ","
                Select Case Variable.limit
                    Case 0 'off
                        str = str & Variable.onoffStr(Variable.limit)
                    Case 1 'Nominal Z
                        Select Case Variable.level
                            Case 0 'Level = V
                                str = str & Variable.limit_i.ValueToString("0.#####") & "," & Variable.limitunitStr(Variable.level)
                            Case 1 'Level = CV
                                str = str & Variable.limit_i.ValueToString("0.#####") & "," & Variable.limitunitStr(Variable.level)
                            Case 2 'Level = CC
                                str = str & Variable.limit_v.ValueToString("0.#####") & "," & Variable.limitunitStr(Variable.level)
                        End Select
                End Select
                OutputStreamLine(str)
        End Select

        'RANGE
        If Variable.Model <> 6 Then
            ' Manual range adds the range name from GetRangeStr; auto range writes only the auto
            ' text.
            str = "RANGE" & ","
            Select Case Variable.range_auto 'Range AUTO or MANUAL
                Case 0 'MANUAL
                    str = str & Variable.range_autoStr(Variable.range_auto) & "," & GetRangeStr(Variable.range)
                Case 1 'AUTO
                    str = str & Variable.range_autoStr(Variable.range_auto)
            End Select
            OutputStreamLine(str)
        End If

        'LOW Z
        Select Case Variable.Model
            Case 1, 6, 7
                'Not perform
            Case Else
                str = "LOW Z" & ","
                ' LOW Z is written for every model except 1, 6 and 7.
                str = str & Variable.onoffStr(Variable.lo0)
                OutputStreamLine(str)
        End Select

        'SPEED
        Select Case Variable.Model
            Case 6
                str = "SPEED" & ","
                ' Only model 6 with speed index 4 appends the wave count as a third field.
                If Variable.speed = 4 Then
                    str = str & Variable.speedStr_IM7580(Variable.speed) & "," & Variable.wave.ValueToString("D")
                Else
                    str = str & Variable.speedStr_IM7580(Variable.speed)
                End If
            Case 7
                str = "SPEED" & ","
                str = str & Variable.speedStr_LCR3511(Variable.speed)
            Case Else
                str = "SPEED" & ","
                str = str & Variable.speedStr(Variable.speed)
        End Select
        OutputStreamLine(str)


        'Average
        Select Case Variable.Model
            Case 7
            Case Else
                str = "AVG" & ","
                ' An average count of 1 is written as OFF; other counts are written as integers.
                If Variable.ave_num = 1 Then
                    str = str & "OFF"
                Else
                    str = str & Variable.ave_num.ValueToString("D")
                End If
                OutputStreamLine(str)
        End Select

        'DELAY
        Select Case Variable.Model
            Case 7
            Case Else
                str = "DELAY" & ","
                ' Delay times use five decimals, so 0.001 s is written as "0.00100".
                str = str & Variable.trig_delay_time.ValueToString("F5") & "," & "s"
                OutputStreamLine(str)
        End Select

        'TRIG SYNC
        Select Case Variable.Model
            Case 0, 7
            Case Else 'Not LCR3505-90
                str = "TRIG SYNC" & ","
                ' Trig sync 0 writes the off text; 1 writes the sync time in seconds. Models 0 and
                ' 7 skip the line.
                Select Case Variable.trig_sync
                    Case 0
                        str = str & Variable.onoffStr(Variable.trig_sync)
                    Case 1
                        str = str & Variable.trig_sync_time.ValueToString("F5") & "," & "s"
                End Select
                OutputStreamLine(str)
        End Select

        'DC BIAS
        Select Case Variable.Model
            Case 1, 6, 7
            Case Else
                ' DC BIAS is skipped for models 1, 6 and 7; when on, the bias level is written in
                ' volts.
                str = "DC BIAS" & ","
                Select Case Variable.dc_bias
                    Case 0 'off
                        str = str & Variable.onoffStr(Variable.dc_bias)
                    Case 1 'on
                        str = str & Variable.dc_bias_level.ValueToString("0.#####") & "," & "V"
                End Select
                OutputStreamLine(str)
        End Select

        'CIRCUIT
        Select Case Variable.Model
            Case 7
                'LCR3511-50 Only
                str = "CIRCUIT" & ","
                ' Only model 7 writes a CIRCUIT line: the auto text alone, or the manual text
                ' followed by the circuit name.
                Select Case Variable.circuit_auto
                    Case 0 'Manual
                        str = str & Variable.circuit_autoStr(Variable.circuit_auto) & "," & Variable.circuitStr(Variable.circuit)
                    Case 1 'Auto
                        str = str & Variable.circuit_autoStr(Variable.circuit_auto)
                End Select
                OutputStreamLine(str)
        End Select

    End Sub


    ''' <summary>
    ''' Model 6 writes nothing here, not even the heading. Only model 0 writes its configured DC
    ''' level; model 4 writes a fixed "V,1,V" and the others "V,2,V". The remaining lines depend on
    ''' the model: LIMIT and DELAY for model 0 only, DC ADJUST for models 0 and 4, TEMP ADJ except
    ''' for models 0, 1 and 4, and DC DELAY, ADJ DELAY and LINE FREQ for every model but 0.
    ''' </summary>
    Private Sub OutputSettingDC()

        Dim str As String = ""

        If Variable.Model = 6 Then
            'Not perform
        Else
            str = "DC SETTINGS"
            OutputStreamLine(str)

            'LEVEL
            Select Case Variable.Model
                Case 0
                    str = Variable.levelStr(Variable.level_dc) & ","
                    Select Case Variable.level_dc
                        Case 0
                            str = str & Variable.level_v_dc.ValueToString("0.#####") & "," & Variable.levelunitStr(Variable.level_dc)
                        Case 1
                            str = str & Variable.level_cv_dc.ValueToString("0.#####") & "," & Variable.levelunitStr(Variable.level_dc)
                        Case 2
                            str = str & Variable.level_cc_dc.ValueToString("0.#####") & "," & Variable.levelunitStr(Variable.level_dc)
                    End Select
                Case 4
                    str = "V" & "," & "1" & "," & "V"
                Case Else
                    str = "V" & "," & "2" & "," & "V"
            End Select
            OutputStreamLine(str)

            'LIMIT
            If Variable.Model = 0 Then 'Only LCR3505-90
                str = "LIMIT" & ","
                ' Same rule as the AC limit, using the DC level index and DC limit values.
                Select Case Variable.limit_dc
                    Case 0 'off
                        str = str & Variable.onoffStr(Variable.limit_dc)
                    Case 1 'Nominal Z
                        Select Case Variable.level_dc
                            Case 0 'Level = V
                                str = str & Variable.limit_i_dc.ValueToString("0.#####") & "," & Variable.limitunitStr(Variable.level_dc)
                            Case 1 'Level = CV
                                str = str & Variable.limit_i_dc.ValueToString("0.#####") & "," & Variable.limitunitStr(Variable.level_dc)
                            Case 2 'Level = CC
                                str = str & Variable.limit_v_dc.ValueToString("0.#####") & "," & Variable.limitunitStr(Variable.level_dc)
                        End Select
                End Select
                OutputStreamLine(str)
            End If

            'RANGE
            str = "RANGE" & ","
            Select Case Variable.range_auto_dc 'Range AUTO or MANUAL
                Case 0 'MANUAL
                    str = str & Variable.range_autoStr(Variable.range_auto_dc) & "," & GetRangeStr(Variable.range_dc)
                Case 1 'AUTO
                    str = str & Variable.range_autoStr(Variable.range_auto_dc)
            End Select
            OutputStreamLine(str)

            'LOW Z
            If Variable.Model <> 1 Then
                str = "LOW Z" & ","
                str = str & Variable.onoffStr(Variable.lo0_dc)
                OutputStreamLine(str)
            End If

            'SPEED
            str = "SPEED" & ","
            str = str & Variable.speedStr(Variable.speed_dc)
            OutputStreamLine(str)

            'Average
            str = "AVG" & ","
            If Variable.ave_num_dc = 1 Then
                str = str & "OFF"
            Else
                str = str & Variable.ave_num_dc.ValueToString("D")
            End If
            OutputStreamLine(str)

            'DC ADJUST
            If (Variable.Model = 0) Or (Variable.Model = 4) Then
                str = "DC ADJUST" & ","
                str = str & Variable.onoffStr(Variable.meas_offset_dc)
                OutputStreamLine(str)
            End If

            'DELAY
            If Variable.Model = 0 Then
                str = "DELAY" & ","
                str = str & Variable.trig_delay_time_dc.ValueToString("F5") & "," & "s"
                OutputStreamLine(str)
            End If

            'TEMP ADJ
            If (Variable.Model <> 0) And (Variable.Model <> 1) And (Variable.Model <> 4) Then
                str = "TEMP ADJ" & ","
                str = str & Variable.onoffStr(Variable.temp_dc)
                OutputStreamLine(str)
            End If

            'DC DELAY
            If Variable.Model <> 0 Then
                str = "DC DELAY" & ","
                str = str & Variable.dc_delay_time_dc.ValueToString("F5") & "," & "s"
                OutputStreamLine(str)
            End If

            'ADJ DELAY
            If Variable.Model <> 0 Then
                str = "ADJ DELAY" & ","
                str = str & Variable.adj_delay_time_dc.ValueToString("F5") & "," & "s"
                OutputStreamLine(str)
            End If

            'LINE FREQ
            If Variable.Model <> 0 Then
                str = "LINE FREQ" & ","
                ' LineFreqCmdStr maps the stored index to its text before the Hz unit.
                str = str & Variable.LineFreqCmdStr(Variable.line_freq_dc) & "," & "Hz"
                OutputStreamLine(str)
            End If

        End If

    End Sub


    ''' <summary>
    ''' Builds the column row in the same order as the data rows: the sweep value and its unit
    ''' first, then the status columns chosen by IsACDC, then one column for each non-zero entry of
    ''' Variable.para, then the monitor columns. The point units, e.g. MHz, dBm, mV and mA for model
    ''' 6, match the scaling TrgMeas applies to typed points.
    ''' </summary>
    Private Sub OutputHeader()

        '[Item]
        Dim str As String = ""
        Dim cnt As Integer
        Dim ret As Integer

        'Sweep Parameter
        Select Case Variable.Model
            Case 6 '7580
                If Rbtn_LCR_Freq.Checked = True Then
                    str = My.Resources.Frequency & "(MHz)"
                ElseIf Rbtn_LCR_P.Checked = True Then
                    str = My.Resources.Power & "(dBm)"
                ElseIf Rbtn_LCR_V.Checked = True Then
                    str = My.Resources.Voltage & "(mV)"
                ElseIf Rbtn_LCR_I.Checked = True Then
                    str = My.Resources.Current & "(mA)"
                End If
            Case Else
                If Rbtn_LCR_Freq.Checked = True Then
                    str = My.Resources.Frequency & "(Hz)"
                ElseIf Rbtn_LCR_V.Checked = True Then
                    str = My.Resources.Voltage & "(V)"
                ElseIf Rbtn_LCR_CV.Checked = True Then
                    str = My.Resources.Voltage & "(V)"
                ElseIf Rbtn_LCR_CC.Checked = True Then
                    str = My.Resources.Current & "(A)"
                End If
        End Select


        ret = Variable.IsACDC()

        If ret = 0 Then 'AC
            str &= ",AC Status"
        ElseIf ret = 2 Then 'AC + DC
            str &= ",AC Status" & "," & "DC Status"
        ElseIf ret = 1 Then 'DC
            str &= "," & "DC Status"
        End If


        'Measured parameters
        Select Case Variable.Model
            Case 4 'IM3536
                ' Model 4 and model 6 take their labels from their own tables; every other model
                ' uses paralabel_All. Zero entries in para are skipped.
                For cnt = 0 To Variable.para.Length - 1
                    If (Variable.para(cnt) <> 0) Then
                        str &= "," & Variable.paralabel_IM3536(Variable.para(cnt))
                    End If
                Next
            Case 6 'IM7580
                For cnt = 0 To Variable.para.Length - 1
                    If (Variable.para(cnt) <> 0) Then
                        str &= "," & Variable.paralabel_IM7580(Variable.para(cnt))
                    End If
                Next
            Case Else
                For cnt = 0 To Variable.para.Length - 1
                    If (Variable.para(cnt) <> 0) Then
                        str &= "," & Variable.paralabel_All(Variable.para(cnt))
                    End If
                Next
        End Select

        'Moni
        If Cbx_LCR_moni.Checked = True Then
            ' Model 6 adds only the two AC monitor columns; other models add AC and DC, four in
            ' all.
            Select Case Variable.Model
                Case 6
                    str &= ",AC Vmoni" & "," & "AC Imoni"
                Case Else
                    str &= ",AC Vmoni" & "," & "AC Imoni" & ",DC Vmoni" & "," & "DC Imoni"
            End Select
        End If

        'Output one line
        OutputStreamLine(str)

    End Sub

    ''' <summary>
    ''' Changing the sweep quantity empties the point list, since typed values are read in the units
    ''' of the newly checked button.
    ''' </summary>
    Private Sub Rbtn_LCR_SOURCE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rbtn_LCR_P.CheckedChanged, Rbtn_LCR_V.CheckedChanged, Rbtn_LCR_Freq.CheckedChanged, Rbtn_LCR_CV.CheckedChanged, Rbtn_LCR_CC.CheckedChanged, Rbtn_LCR_I.CheckedChanged
        Tbx_LCR_sweeppoint_list.Clear()
    End Sub


    Private Sub Btn_LCR_measstop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LCR_measstop.Click

        ' Clearing the flag only asks the running loops to stop at their next check, and TmrStop
        ' cuts short any wait in progress, so a measurement already underway still finishes.
        flag_meascheck = False

        'Stop Timer
        TmrStop()

    End Sub

    Private Sub Btn_LCR_sweeppoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LCR_sweeppoint.Click

        ' Shown modally, so this form waits until the dialog closes.
        Form_LCR_SweepPoint.ShowDialog()

    End Sub


    ''' <summary>
    ''' BtnEnable and BtnDisable mirror each other: during a run every group and button is locked
    ''' except Stop.
    ''' </summary>
    Private Sub BtnEnable()
        Gbx_LCR_save.Enabled = True
        Gbx_LCR_source.Enabled = True
        Gbx_LCR_output.Enabled = True
        Gbx_LCR_sweeppoint.Enabled = True
        Btn_LCR_measstart.Enabled = True
        Btn_LCR_measstop.Enabled = False
        Btn_LCR_meascancel.Enabled = True
    End Sub
    Private Sub BtnDisable()
        Gbx_LCR_save.Enabled = False
        Gbx_LCR_source.Enabled = False
        Gbx_LCR_output.Enabled = False
        Gbx_LCR_sweeppoint.Enabled = False
        Btn_LCR_measstart.Enabled = False
        Btn_LCR_measstop.Enabled = True
        Btn_LCR_meascancel.Enabled = False
    End Sub

    Private Sub Rbtn_LCR_output_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                    Handles Rbtn_LCR_excelnew.CheckedChanged, Rbtn_LCR_excel.CheckedChanged, Rbtn_LCR_csv.CheckedChanged

        ' Changes made while the form cannot take focus, such as during loading, leave
        ' MaxLineNumber unchanged. Either Excel choice sets a cap of 1048576 repetitions; CSV sets
        ' 0, meaning no cap.
        If Me.CanFocus = True Then
            If (Rbtn_LCR_excelnew.Checked = True) Or (Rbtn_LCR_excel.Checked = True) Then
                MaxLineNumber = 1048576
            ElseIf Rbtn_LCR_csv.Checked = True Then
                MaxLineNumber = 0
            Else
                Exit Sub
            End If

            UpdateLabel()
        End If
    End Sub

    ''' <summary>
    ''' The value is lowered to the cap before Maximum is set, e.g. a count of 2,000,000 becomes
    ''' 1048576 when an Excel output is chosen. The label shows "(1", the range symbol and the cap,
    ''' then ")"; with no cap the upper figure is left blank.
    ''' </summary>
    Private Sub UpdateLabel()

        If MaxLineNumber <> 0 Then
            If Nbx_LCR_meascount.Value > MaxLineNumber Then
                Nbx_LCR_meascount.Value = MaxLineNumber
            End If
            Nbx_LCR_meascount.Maximum = MaxLineNumber
        Else
            Nbx_LCR_meascount.Maximum = Decimal.MaxValue
        End If

        If MaxLineNumber <> 0 Then
            Lbl_LCR_meascount_range.Text = "(1" & My.Resources.RangeSymbol & MaxLineNumber.ValueToString("F0") & ")"
        Else
            Lbl_LCR_meascount_range.Text = "(1" & My.Resources.RangeSymbol & ")"
        End If

    End Sub
End Class
