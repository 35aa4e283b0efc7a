Imports System.Management
Imports System.Threading
Imports System.Math

Module Variable_lib
    ''' <summary>
    ''' Timer created anew by each TmrWaitMin call. Its Tick handler counts waitcount down, and
    ''' TmrWaitMin stops it once its wait loop ends, so outside a wait it is either Nothing or a
    ''' stopped timer.
    ''' </summary>
    Public waittmr As System.Windows.Forms.Timer
    ''' <summary>
    ''' True while a TmrWaitMin wait may go on. TmrStop sets it False so the wait loop leaves on its
    ''' next pass, before waitcount reaches zero.
    ''' </summary>
    Public flag_tmrcont As Boolean
    ''' <summary>
    ''' Number of one-second ticks left in the current TmrWaitMin wait. TmrWaitMin loads it from its
    ''' argument, waittmr_Tick decrements it, and the loop ends when it is zero or less.
    ''' </summary>
    Public waitcount As Integer

    ''' <summary>
    ''' Asks the user to confirm, sends the reset command and, if CheckCommandErr then reports
    ''' success, rebuilds the cached settings from local defaults without reading them back. Model
    ''' is left as it is, so the defaults chosen by the Init routines follow the model that SetModel
    ''' found earlier. Answering No sends nothing and returns False.
    ''' </summary>
    Public Function Reset() As Boolean
        Reset = False

        ' Button2 makes No the default answer, so pressing Enter on the prompt does not reset the
        ' instrument.
        Dim ret As System.Windows.Forms.DialogResult = MessageBox.Show(My.Resources.Reset_Question, My.Resources.Reset_Reset, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If ret = System.Windows.Forms.DialogResult.Yes Then
            ' Reset takes the Boolean from WriteData here and is replaced with True below only
            ' when CheckCommandErr passes and the caches have been rebuilt.
            Reset = InterfaceLib.WriteData("*RST")

            ' InitMode has to run before InitPara, because InitPara chooses its defaults by
            ' switching on mode. After InitMode it takes the measurement branch for the current
            ' Model.
            If CheckCommandErr() Then
                '変数を初期化
                InitMode()
                InitPara()
                ' InitBasicSetup and InitDcrSetup call GetInitRange and GetInitVVal_dc, both of
                ' which branch on Model, so the rebuilt range and DC voltage defaults differ
                ' between models.
                InitBasicSetup()
                InitDcrSetup()
                ' InitSweep sets Sweep.main_source to 0 before it loads the default sweep points,
                ' so after a reset the sweep caches describe source 0.
                InitSweep()

                '成功したらtrue
                Reset = True
            Else
                ' On failure the cached variables are not touched and still hold their values from
                ' before the reset.
                MsgBox(My.Resources.Reset_NG)
            End If
        Else
        End If

    End Function

    ''' <summary>
    ''' Sends the clear command without calling CheckCommandErr and without passing on WriteData's
    ''' result, so the caller gets no sign of failure.
    ''' </summary>
    Public Sub ExecCLS()
        InterfaceLib.WriteData("*CLS")
    End Sub

    ''' <summary>
    ''' Chooses the trigger form by the module-level mode. A mode of 2 sends the numbered form
    ''' through ExecTrgTrans. Any other value sends the plain trigger and ignores no.
    ''' </summary>
    Public Sub ExecTrg(ByVal no As Integer)
        If mode = 2 Then
            ExecTrgTrans(no)
        Else
            ExecTrgLCR()
        End If
    End Sub

    Public Sub ExecTrgLCR()
        InterfaceLib.WriteData("*TRG")
    End Sub

    Public Sub ExecTrgTrans(ByVal no As Integer)
        ' The text after "*TRG " comes from trigNoStr for the given number. No CheckCommandErr
        ' follows this write.
        InterfaceLib.WriteData("*TRG " & trigNoStr(no))
    End Sub

    ''' <summary>
    ''' Sends a measurement query and hands the reply to the caller through the ByRef val. It is the
    ''' one query in this module that passes TimeoutForever rather than TimeoutDefault.
    ''' WriteReadData's result is dropped and no CheckCommandErr follows, so val is the only output.
    ''' </summary>
    Public Sub GetMeasure(ByRef val As String)

        InterfaceLib.WriteReadData(":MEAS?", val, TimeoutForever, True)

    End Sub

    ''' <summary>
    ''' Reads the identification reply and maps it to a modelpar value by substring search. If the
    ''' query fails, Model keeps its previous value and False is returned. If the reply matches no
    ''' known token, Model becomes UnknownModel and False is returned.
    ''' </summary>
    Public Function SetModel() As Boolean
        SetModel = True

        Dim str As String = ""
        SetModel = InterfaceLib.WriteReadData("*IDN?", str, TimeoutDefault, True)

        If SetModel Then
            ' The order of these tests matters because IndexOf matches substrings. "IM3533-01"
            ' must be tested before "IM3533", since a reply that contains "IM3533-01" also
            ' contains "IM3533" and would otherwise be classed as IM3533.
            If str.IndexOf("IM3570") >= 0 Then
                '標準で4端子が基本のモデル
                Model = modelpar.IM3570
            ElseIf str.IndexOf("IM3523") >= 0 Then
                '3523は同じコマンドでも引数が異なるので別にしています
                Model = modelpar.IM3523
            ElseIf str.IndexOf("IM3533-01") >= 0 Then
                Model = modelpar.IM3533_01
            ElseIf str.IndexOf("IM3533") >= 0 Then
                Model = modelpar.IM3533
            ElseIf str.IndexOf("IM3536") >= 0 Then
                Model = modelpar.IM3536
            ElseIf str.IndexOf("IM3590") >= 0 Then
                Model = modelpar.IM3590
            ElseIf str.IndexOf("IM7580") >= 0 Then
                Model = modelpar.IM7580
            ElseIf str.IndexOf("3511") >= 0 Then
                Model = modelpar.LCR3511
            Else
                ' With UnknownModel, SetMeasItem returns False without sending, and the
                ' model-keyed Select blocks elsewhere in this module fall into their Case Else
                ' branches.
                Model = modelpar.UnknownModel
                SetModel = False
            End If
        End If

    End Function

    ''' <summary>
    ''' For LCR3511 this returns True without sending anything. Other models send the name picked by
    ''' dataformatStr(val), and the result is whatever CheckCommandErr reports.
    ''' </summary>
    Public Function SetDataFormat(ByVal val As Integer) As Boolean
        SetDataFormat = False

        If Model = modelpar.LCR3511 Then
            '該当モデルは機能なし
            SetDataFormat = True
        Else
            InterfaceLib.WriteData(":FORM:DATA " & dataformatStr(val))
            SetDataFormat = CheckCommandErr()
            If Not SetDataFormat Then
                MsgBox(My.Resources.ErrSetdataformat)
            End If
        End If

    End Function

    ''' <summary>
    ''' Same pattern as SetDataFormat. val indexes onoffStr, whose entries 0 and 1 are the off/on
    ''' words that the getters here map back to 0 and 1.
    ''' </summary>
    Public Function SetLongFormat(ByVal val As Integer) As Boolean
        SetLongFormat = False

        If Model = modelpar.LCR3511 Then
            '該当モデルは機能なし
            SetLongFormat = True
        Else
            InterfaceLib.WriteData(":FORM:LONG " & onoffStr(val))
            SetLongFormat = CheckCommandErr()
            If Not SetLongFormat Then
                MsgBox(My.Resources.ErrSetlongformat)
            End If
        End If

    End Function

    ''' <summary>
    ''' Has no model check, so LCR3511 also receives the header command, unlike the format setters
    ''' above.
    ''' </summary>
    Public Function SetHeader(ByVal val As Integer) As Boolean

        InterfaceLib.WriteData(":HEAD " & onoffStr(val))
        SetHeader = CheckCommandErr()
        If Not SetHeader Then
            MsgBox(My.Resources.ErrSetheader)
        End If

    End Function

    ''' <summary>
    ''' Reports success from WriteData's Boolean alone, with no CheckCommandErr call. A command the
    ''' instrument refuses is therefore not noticed here as long as the write itself succeeds.
    ''' </summary>
    Public Function SetHeaderNoCheck(ByVal val As Integer) As Boolean

        SetHeaderNoCheck = InterfaceLib.WriteData(":HEAD " & onoffStr(val))
        If Not SetHeaderNoCheck Then
            MsgBox(My.Resources.ErrSetheader)
        End If

    End Function

    Public Function SetMeasItem(ByVal val1 As Integer, ByVal val2 As Integer, ByVal val3 As Integer) As Boolean
        ' Models differ in how many items they take. IM3536 and IM3590 get three values. IM3523,
        ' IM3570, IM3533, IM3533_01 and IM7580 get two, and val3 is ignored. The "D" format sends
        ' plain integer digits.
        Select Case Model
            Case modelpar.IM3523, modelpar.IM3570, modelpar.IM3533, modelpar.IM3533_01
                InterfaceLib.WriteData(":MEASure:ITEM " & StringExtensions.ValueToString(val1, "D") & "," & StringExtensions.ValueToString(val2, "D"))
            Case modelpar.IM3536, modelpar.IM3590
                InterfaceLib.WriteData(":MEASure:ITEM " & StringExtensions.ValueToString(val1, "D") & "," & StringExtensions.ValueToString(val2, "D") & "," & StringExtensions.ValueToString(val3, "D"))
            Case modelpar.IM7580
                InterfaceLib.WriteData(":MEASure:ITEM " & StringExtensions.ValueToString(val1, "D") & "," & StringExtensions.ValueToString(val2, "D"))
            Case modelpar.LCR3511
                '該当モデルは機能なし
                Return True
            ' Reached for a model this list does not name, such as UnknownModel. Nothing is sent
            ' and no error message is shown.
            Case Else
                Return False
        End Select
        ' The error check runs after whichever of the write branches above sent its command.
        SetMeasItem = CheckCommandErr()
        If Not SetMeasItem Then
            MsgBox(My.Resources.ErrSetmeasitem)
        End If

    End Function

    ''' <summary>
    ''' val is sent verbatim as the mode name. On success GetMode reads the mode back and sets the
    ''' global mode from the reply, rather than from val.
    ''' </summary>
    Public Function SetMode(ByVal val As String) As Boolean
        SetMode = False

        If Model = modelpar.LCR3511 Then
            '該当モデルは機能なし
            SetMode = True
        Else
            SetMode = InterfaceLib.WriteData(":MODE " & val)
            If CheckCommandErr() Then
                GetMode()
                SetMode = True
            Else
                MsgBox(My.Resources.ErrSetmode)
            End If
        End If

    End Function

    ''' <summary>
    ''' Maps the reply to Meas, Ana or Trans by comparing it with modeStr(0), modeStr(1) and
    ''' modeStr(2). A reply matching none of them leaves mode unchanged but still returns True. For
    ''' LCR3511 nothing is queried, so mode keeps the value that InitMode or CheckMode gave it.
    ''' </summary>
    Public Function GetMode() As Boolean
        GetMode = False

        Dim str As String = ""

        If Model = modelpar.LCR3511 Then
            '該当モデルは機能なし
            GetMode = True
        Else
            InterfaceLib.WriteReadData(":MODE?", str, TimeoutDefault, True)
            GetMode = CheckCommandErr()

            If GetMode Then
                Select Case str
                    Case modeStr(0)
                        mode = modetype.Meas
                    Case modeStr(1)
                        mode = modetype.Ana
                    Case modeStr(2)
                        mode = modetype.Trans
                End Select
            Else
                MsgBox(My.Resources.ErrSetmode)
            End If
        End If
    End Function

    ''' <summary>
    ''' Sends nothing. It checks a requested mode against the current Model and stores it in mode
    ''' only when allowed. Meas is accepted for every model. Ana is accepted for IM3533_01, IM3570,
    ''' IM3590 and IM7580. Trans is accepted for IM3533 and IM3533_01. Example: Trans with IM3570
    ''' returns False and leaves mode alone.
    ''' </summary>
    Public Function CheckMode(ByVal m As Integer) As Boolean
        CheckMode = False

        Select Case m
            Case modetype.Meas
                CheckMode = True
            Case modetype.Ana
                If Model = modelpar.IM3533_01 Or Model = modelpar.IM3570 Or Model = modelpar.IM3590 Or Model = modelpar.IM7580 Then
                    CheckMode = True
                End If
            Case modetype.Trans
                If Model = modelpar.IM3533 Or Model = modelpar.IM3533_01 Then
                    CheckMode = True
                End If
        End Select

        If CheckMode Then
            ' mode changes only on acceptance, so a rejected request leaves the previous mode in
            ' force for the rest of the program.
            mode = m
        End If
    End Function

    Public Sub InitModel()
        Model = modelpar.UnknownModel
    End Sub

    Public Sub InitMode()
        ' Sets the module-level mode to Meas. Reset relies on this running before InitPara.
        mode = modetype.Meas
    End Sub

    ''' <summary>
    ''' Fills the para slots with local defaults chosen by mode and Model. In any mode other than
    ''' Meas or Trans, such as Ana, the array keeps its values and only para_LCR3511 is cleared.
    ''' </summary>
    Public Sub InitPara()
        para_LCR3511 = 0

        Select Case mode
            Case modetype.Meas
                Select Case Model
                    Case modelpar.IM3523
                        para(0) = 1
                        para(1) = 3
                        para(2) = 0
                        para(3) = 0
                    Case modelpar.IM3536
                        para(0) = 1
                        para(1) = 0
                        para(2) = 3
                        para(3) = 0
                    Case modelpar.IM7580
                        para(0) = 1
                        para(1) = 0
                        para(2) = 3
                        para(3) = 0
                    Case modelpar.LCR3511
                        ' LCR3511 uses only the first two slots. The pair (1, 2) is what
                        ' GetParameter stores for reply "1", which agrees with para_LCR3511 = 0
                        ' set above.
                        para(0) = 1
                        para(1) = 2
                    Case Else
                        para(0) = 1
                        para(1) = 0
                        para(2) = 3
                        para(3) = 0
                End Select
            Case modetype.Trans
                ' In Trans mode slots 0 and 1 hold the same value, because SetParameter_Trans and
                ' GetParameter_Trans write the measured parameter into both. Slot 2 holds the
                ' displayed parameter.
                para(0) = 11
                para(1) = 11
                para(2) = 19
                para(3) = 0
        End Select

    End Sub

    Public Sub InitBasicSetup()
        ' Resets the AC settings to local defaults without talking to the instrument; SyncLCRset
        ' or the setters later replace them. range comes from GetInitRange, so LCR3511 starts at
        ' 4, IM7580 at 0 and the other models at 3.
        freq = 1000
        level = 0
        level_v = 1
        level_cv = 1
        level_cc = 0.01
        level_p = 0
        level_i = 0
        limit = 0
        limit_v = 5
        limit_i = 0.1
        speed = 1
        wave = 8
        range_auto = 1
        range = GetInitRange()
        lo0 = 0
        trig = 0
        ave_num = 1
        trig_delay_time = 0
        dc_bias = 0
        dc_bias_level = 0
        trig_sync = 0
        trig_sync_time = 0.001
        circuit_auto = 1
        circuit = 0

    End Sub

    Public Sub InitDcrSetup()
        ' DC counterpart of InitBasicSetup, also local only. level_v_dc comes from GetInitVVal_dc,
        ' which gives 1 for IM3570 and 2 for other models.
        level_dc = 0
        level_v_dc = GetInitVVal_dc()
        level_cv_dc = 1
        level_cc_dc = 0.01
        limit_dc = 0
        limit_v_dc = 2.5
        limit_i_dc = 0.1
        speed_dc = 1
        range_auto_dc = 1
        range_dc = GetInitRange()
        lo0_dc = 0
        ave_num_dc = 1
        trig_delay_time_dc = 0.0003
        meas_offset_dc = 0
        dc_delay_time_dc = 0
        adj_delay_time_dc = 0.003
        line_freq_dc = 1
        temp_dc = 0
        temp_base_dc = 20
        temp_coe_dc = 3930
    End Sub

    ''' <summary>
    ''' Both branches set main_source to 0. After clearing the sweep flags, this routine loads
    ''' default points for source 0, turns the segment setting to 0 and zeroes the four graph colour
    ''' slots that GetGraphClor fills.
    ''' </summary>
    Public Sub InitSweep()
        Select Case Model
            Case modelpar.IM7580
                Sweep.main_source = 0
            Case Else
                Sweep.main_source = 0
        End Select

        Sweep.trig = 1
        Sweep.draw = 0
        Sweep.delay_time = 0
        Sweep.sub_source = 0
        Sweep.sweep_set_mode = 0

        ' Must come after main_source is assigned. For IM7580 it fills Sweep_IM7580(source), and
        ' GetSweepPoint and CheckMinus later index that array by Sweep.main_source.
        InitSweepPoint(Sweep.main_source)

        segmentsweep = 0
        graphcolor(0) = 0
        graphcolor(1) = 0
        graphcolor(2) = 0
        graphcolor(3) = 0
    End Sub

    ''' <summary>
    ''' Loads default sweep points for one source. IM7580 keeps a separate record per source in
    ''' Sweep_IM7580. The other models share the single Sweep record, so calling with another source
    ''' overwrites the same fields. A source value outside the cases listed leaves the fields
    ''' unchanged.
    ''' </summary>
    Public Sub InitSweepPoint(ByVal source As Integer)
        Select Case Model
            Case modelpar.IM7580
                Select Case source
                    Case 0
                        ' The source 0 values are derived from start, stop and count. Center =
                        ' (1,000,000 + 300,000,000) / 2 = 150,500,000. Span = 300,000,000 −
                        ' 1,000,000 = 299,000,000. Step = span / (201 − 1) = 1,495,000.
                        Sweep_IM7580(source).sweep_num = 201
                        Sweep_IM7580(source).sweep1_start = 1000000
                        Sweep_IM7580(source).sweep1_stop = 300000000
                        Sweep_IM7580(source).sweep1_scale = 0
                        Sweep_IM7580(source).sweep2_center = 150500000
                        Sweep_IM7580(source).sweep2_span = 299000000
                        Sweep_IM7580(source).sweep3_start = 1000000
                        Sweep_IM7580(source).sweep3_step = 1495000
                        Sweep_IM7580(source).sweep4_point = 1000000
                    Case 1
                        Sweep_IM7580(source).sweep_num = 50
                        Sweep_IM7580(source).sweep1_start = -1
                        Sweep_IM7580(source).sweep1_stop = 1
                        Sweep_IM7580(source).sweep1_scale = 1
                        Sweep_IM7580(source).sweep2_center = 0
                        Sweep_IM7580(source).sweep2_span = 2
                        Sweep_IM7580(source).sweep3_start = -1
                        Sweep_IM7580(source).sweep3_step = 0
                        Sweep_IM7580(source).sweep4_point = -1
                    Case 2
                        ' Sources 2 and 3 leave center, span and step at zero. GetSweepPoint does
                        ' not query center or step for IM7580 sources 2 and 3, so these zeros stay
                        ' in place.
                        Sweep_IM7580(source).sweep_num = 50
                        Sweep_IM7580(source).sweep1_start = 0.399
                        Sweep_IM7580(source).sweep1_stop = 0.502
                        Sweep_IM7580(source).sweep1_scale = 1
                        Sweep_IM7580(source).sweep2_center = 0
                        Sweep_IM7580(source).sweep2_span = 0
                        Sweep_IM7580(source).sweep3_start = 0
                        Sweep_IM7580(source).sweep3_step = 0
                        Sweep_IM7580(source).sweep4_point = 0.399
                    Case 3
                        Sweep_IM7580(source).sweep_num = 50
                        Sweep_IM7580(source).sweep1_start = 0.00797
                        Sweep_IM7580(source).sweep1_stop = 0.01004
                        Sweep_IM7580(source).sweep1_scale = 1
                        Sweep_IM7580(source).sweep2_center = 0
                        Sweep_IM7580(source).sweep2_span = 0
                        Sweep_IM7580(source).sweep3_start = 0
                        Sweep_IM7580(source).sweep3_step = 0
                        Sweep_IM7580(source).sweep4_point = 0.00797
                End Select
            Case modelpar.IM3570
                Select Case source
                    Case 0
                        ' IM3570 source 0: center = (1000 + 1,000,000) / 2 = 500,500, span =
                        ' 999,000, and step = 999,000 / 200 = 4995.
                        Sweep.sweep_num = 201
                        Sweep.sweep1_start = 1000
                        Sweep.sweep1_stop = 1000000
                        Sweep.sweep1_scale = 0
                        Sweep.sweep2_center = 500500
                        Sweep.sweep2_span = 999000
                        Sweep.sweep3_start = 1000
                        Sweep.sweep3_step = 4995
                        Sweep.sweep4_point = 1000
                    Case 1
                        ' For IM3570, sources 1 and 2 carry identical defaults.
                        Sweep.sweep_num = 50
                        Sweep.sweep1_start = 0.05
                        Sweep.sweep1_stop = 1
                        Sweep.sweep1_scale = 1
                        Sweep.sweep2_center = 0.525
                        Sweep.sweep2_span = 0.95
                        Sweep.sweep3_start = 0.05
                        Sweep.sweep3_step = 0.019
                        Sweep.sweep4_point = 0.05
                    Case 2
                        Sweep.sweep_num = 50
                        Sweep.sweep1_start = 0.05
                        Sweep.sweep1_stop = 1
                        Sweep.sweep1_scale = 1
                        Sweep.sweep2_center = 0.525
                        Sweep.sweep2_span = 0.95
                        Sweep.sweep3_start = 0.05
                        Sweep.sweep3_step = 0.019
                        Sweep.sweep4_point = 0.05
                    Case 3
                        Sweep.sweep_num = 50
                        Sweep.sweep1_start = 0.0005
                        Sweep.sweep1_stop = 0.01
                        Sweep.sweep1_scale = 1
                        Sweep.sweep2_center = 0.00525
                        Sweep.sweep2_span = 0.0095
                        Sweep.sweep3_start = 0.0005
                        Sweep.sweep3_step = 0.00019
                        Sweep.sweep4_point = 0.0005
                    Case 4
                        ' Source 4 has 51 points from 0 to 1, so the step is 1 / (51 − 1) = 0.02.
                        Sweep.sweep_num = 51
                        Sweep.sweep1_start = 0
                        Sweep.sweep1_stop = 1
                        Sweep.sweep1_scale = 1
                        Sweep.sweep2_center = 0.5
                        Sweep.sweep2_span = 1
                        Sweep.sweep3_start = 0
                        Sweep.sweep3_step = 0.02
                        Sweep.sweep4_point = 0
                End Select
            Case Else
                ' These defaults match IM3570 except the source 0 stop. Using 100,000 gives center
                ' 50,500, span 99,000 and step 99,000 / 200 = 495.
                Select Case source
                    Case 0
                        Sweep.sweep_num = 201
                        Sweep.sweep1_start = 1000
                        Sweep.sweep1_stop = 100000
                        Sweep.sweep1_scale = 0
                        Sweep.sweep2_center = 50500
                        Sweep.sweep2_span = 99000
                        Sweep.sweep3_start = 1000
                        Sweep.sweep3_step = 495
                        Sweep.sweep4_point = 1000
                    Case 1
                        Sweep.sweep_num = 50
                        Sweep.sweep1_start = 0.05
                        Sweep.sweep1_stop = 1
                        Sweep.sweep1_scale = 1
                        Sweep.sweep2_center = 0.525
                        Sweep.sweep2_span = 0.95
                        Sweep.sweep3_start = 0.05
                        Sweep.sweep3_step = 0.019
                        Sweep.sweep4_point = 0.05
                    Case 2
                        Sweep.sweep_num = 50
                        Sweep.sweep1_start = 0.05
                        Sweep.sweep1_stop = 1
                        Sweep.sweep1_scale = 1
                        Sweep.sweep2_center = 0.525
                        Sweep.sweep2_span = 0.95
                        Sweep.sweep3_start = 0.05
                        Sweep.sweep3_step = 0.019
                        Sweep.sweep4_point = 0.05
                    Case 3
                        Sweep.sweep_num = 50
                        Sweep.sweep1_start = 0.0005
                        Sweep.sweep1_stop = 0.01
                        Sweep.sweep1_scale = 1
                        Sweep.sweep2_center = 0.00525
                        Sweep.sweep2_span = 0.0095
                        Sweep.sweep3_start = 0.0005
                        Sweep.sweep3_step = 0.00019
                        Sweep.sweep4_point = 0.0005
                    Case 4
                        Sweep.sweep_num = 51
                        Sweep.sweep1_start = 0
                        Sweep.sweep1_stop = 1
                        Sweep.sweep1_scale = 1
                        Sweep.sweep2_center = 0.5
                        Sweep.sweep2_span = 1
                        Sweep.sweep3_start = 0
                        Sweep.sweep3_step = 0.02
                        Sweep.sweep4_point = 0
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Compares each slot with the cached para entry and sends only the slots that differ. A slot's
    ''' cache is updated only after CheckCommandErr passes, so a refused slot keeps its old value.
    ''' The return reflects the last command sent. If no slot differs, nothing is sent and False is
    ''' returned.
    ''' </summary>
    Public Function SetParameter(ByVal val1 As Integer, ByVal val2 As Integer, ByVal val3 As Integer, ByVal val4 As Integer) As Boolean
        SetParameter = False

        Select Case Model
            '4チャンネル仕様
            Case modelpar.IM3536
                ' IM3536 takes command names from paracmd_IM3536, IM7580 from paracmd_IM7580 and
                ' other models from paracmd. GetParameter maps replies back through Array.IndexOf
                ' on the same table, so the value stored in para is that table's index.
                If val1 <> para(0) Then
                    InterfaceLib.WriteData("PAR1 " & paracmd_IM3536(val1))
                    SetParameter = CheckCommandErr()
                    If SetParameter Then
                        para(0) = val1
                    Else
                        MsgBox(My.Resources.ErrSetpara1)
                    End If
                End If
                If val2 <> para(1) Then
                    InterfaceLib.WriteData("PAR2 " & paracmd_IM3536(val2))
                    SetParameter = CheckCommandErr()
                    If SetParameter Then
                        para(1) = val2
                    Else
                        MsgBox(My.Resources.ErrSetpara2)
                    End If
                End If
                If val3 <> para(2) Then
                    InterfaceLib.WriteData("PAR3 " & paracmd_IM3536(val3))
                    SetParameter = CheckCommandErr()
                    If SetParameter Then
                        para(2) = val3
                    Else
                        MsgBox(My.Resources.ErrSetpara3)
                    End If
                End If
                If val4 <> para(3) Then
                    InterfaceLib.WriteData("PAR4 " & paracmd_IM3536(val4))
                    SetParameter = CheckCommandErr()
                    If SetParameter Then
                        para(3) = val4
                    Else
                        MsgBox(My.Resources.ErrSetpara4)
                    End If
                End If
            Case modelpar.IM7580
                If val1 <> para(0) Then
                    InterfaceLib.WriteData("PAR1 " & paracmd_IM7580(val1))
                    SetParameter = CheckCommandErr()
                    If SetParameter Then
                        para(0) = val1
                    Else
                        MsgBox(My.Resources.ErrSetpara1)
                    End If
                End If
                If val2 <> para(1) Then
                    InterfaceLib.WriteData("PAR2 " & paracmd_IM7580(val2))
                    SetParameter = CheckCommandErr()
                    If SetParameter Then
                        para(1) = val2
                    Else
                        MsgBox(My.Resources.ErrSetpara2)
                    End If
                End If
                If val3 <> para(2) Then
                    InterfaceLib.WriteData("PAR3 " & paracmd_IM7580(val3))
                    SetParameter = CheckCommandErr()
                    If SetParameter Then
                        para(2) = val3
                    Else
                        MsgBox(My.Resources.ErrSetpara3)
                    End If
                End If
                If val4 <> para(3) Then
                    InterfaceLib.WriteData("PAR4 " & paracmd_IM7580(val4))
                    SetParameter = CheckCommandErr()
                    If SetParameter Then
                        para(3) = val4
                    Else
                        MsgBox(My.Resources.ErrSetpara4)
                    End If
                End If
            Case modelpar.LCR3511
                ' LCR3511 has a single parameter, compared against the zero-based para_LCR3511 and
                ' sent one-based. Example: val1 = 2 sends "PAR 3", and GetParameter then maps
                ' reply "3" to para_LCR3511 = 2, para(0) = 5 and para(1) = 4. val2 to val4 are
                ' unused here.
                If val1 <> para_LCR3511 Then
                    InterfaceLib.WriteData("PAR " & StringExtensions.ValueToString(val1 + 1, "0"))

                    SetParameter = CheckCommandErr()
                    If SetParameter Then
                        '設定が変わったので現在の値を確認
                        GetParameter()
                        '測定パラメータを変更したのでレンジも初期化
                        GetRange()
                    Else
                        MsgBox(My.Resources.ErrSetpara)
                    End If
                End If
            Case Else
                If val1 <> para(0) Then
                    InterfaceLib.WriteData("PAR1 " & paracmd(val1))
                    SetParameter = CheckCommandErr()
                    If SetParameter Then
                        para(0) = val1
                    Else
                        MsgBox(My.Resources.ErrSetpara1)
                    End If
                End If
                If val2 <> para(1) Then
                    InterfaceLib.WriteData("PAR2 " & paracmd(val2))
                    SetParameter = CheckCommandErr()
                    If SetParameter Then
                        para(1) = val2
                    Else
                        MsgBox(My.Resources.ErrSetpara2)
                    End If
                End If
                ' IM3523 receives only PAR1 and PAR2, and val3 and val4 are ignored. GetParameter
                ' likewise zeroes para(2) and para(3) for this model instead of querying them.
                If Model <> modelpar.IM3523 Then
                    If val3 <> para(2) Then
                        InterfaceLib.WriteData("PAR3 " & paracmd(val3))
                        SetParameter = CheckCommandErr()
                        If SetParameter Then
                            para(2) = val3
                        Else
                            MsgBox(My.Resources.ErrSetpara3)
                        End If
                    End If
                    If val4 <> para(3) Then
                        InterfaceLib.WriteData("PAR4 " & paracmd(val4))
                        SetParameter = CheckCommandErr()
                        If SetParameter Then
                            para(3) = val4
                        Else
                            MsgBox(My.Resources.ErrSetpara4)
                        End If
                    End If
                End If
        End Select
    End Function
    ''' <summary>
    ''' Trans-mode version, using paracmd whatever the model. measpara is compared with para(0)
    ''' only, and after success it is written to both para(0) and para(1). showpara goes to para(2).
    ''' The return reflects the last command sent and is False when neither value differs.
    ''' </summary>
    Public Function SetParameter_Trans(ByVal measpara As Integer, ByVal showpara As Integer) As Boolean
        SetParameter_Trans = False

        If measpara <> para(0) Then
            InterfaceLib.WriteData(":TRANS:PAR:MEAS " & paracmd(measpara))
            SetParameter_Trans = CheckCommandErr()
            If SetParameter_Trans Then
                para(0) = measpara
                para(1) = measpara
            Else
                MsgBox(My.Resources.ErrSetpara1)
            End If
        End If
        If showpara <> para(2) Then
            InterfaceLib.WriteData(":TRANS:PAR " & paracmd(showpara))
            SetParameter_Trans = CheckCommandErr()
            If SetParameter_Trans Then
                para(2) = showpara
            Else
                MsgBox(My.Resources.ErrSetpara3)
            End If
        End If

    End Function
    ''' <summary>
    ''' Refreshes the para cache from the instrument. Array.IndexOf returns −1 when the reply text
    ''' is not in the table, so an unrecognised reply stores −1 in that slot. The return reflects
    ''' only the final query of the branch taken, so an earlier failure shows its message yet can be
    ''' followed by a True result.
    ''' </summary>
    Public Function GetParameter() As Boolean
        GetParameter = False

        Dim str As String = ""
        Select Case Model
            Case modelpar.IM3536
                InterfaceLib.WriteReadData("PAR1?", str, TimeoutDefault, True)
                GetParameter = CheckCommandErr()
                If GetParameter Then
                    para(0) = Array.IndexOf(paracmd_IM3536, str)
                Else
                    MsgBox(My.Resources.ErrGetpara1)
                End If
                InterfaceLib.WriteReadData("PAR2?", str, TimeoutDefault, True)
                GetParameter = CheckCommandErr()
                If GetParameter Then
                    para(1) = Array.IndexOf(paracmd_IM3536, str)
                Else
                    MsgBox(My.Resources.ErrGetpara2)
                End If
                InterfaceLib.WriteReadData("PAR3?", str, TimeoutDefault, True)
                GetParameter = CheckCommandErr()
                If GetParameter Then
                    para(2) = Array.IndexOf(paracmd_IM3536, str)
                Else
                    MsgBox(My.Resources.ErrGetpara3)
                End If
                InterfaceLib.WriteReadData("PAR4?", str, TimeoutDefault, True)
                GetParameter = CheckCommandErr()
                If GetParameter Then
                    para(3) = Array.IndexOf(paracmd_IM3536, str)
                Else
                    MsgBox(My.Resources.ErrGetpara4)
                End If
            Case modelpar.IM7580
                InterfaceLib.WriteReadData("PAR1?", str, TimeoutDefault, True)
                GetParameter = CheckCommandErr()
                If GetParameter Then
                    para(0) = Array.IndexOf(paracmd_IM7580, str)
                Else
                    MsgBox(My.Resources.ErrGetpara1)
                End If
                InterfaceLib.WriteReadData("PAR2?", str, TimeoutDefault, True)
                GetParameter = CheckCommandErr()
                If GetParameter Then
                    para(1) = Array.IndexOf(paracmd_IM7580, str)
                Else
                    MsgBox(My.Resources.ErrGetpara2)
                End If
                InterfaceLib.WriteReadData("PAR3?", str, TimeoutDefault, True)
                GetParameter = CheckCommandErr()
                If GetParameter Then
                    para(2) = Array.IndexOf(paracmd_IM7580, str)
                Else
                    MsgBox(My.Resources.ErrGetpara3)
                End If
                InterfaceLib.WriteReadData("PAR4?", str, TimeoutDefault, True)
                GetParameter = CheckCommandErr()
                If GetParameter Then
                    para(3) = Array.IndexOf(paracmd_IM7580, str)
                Else
                    MsgBox(My.Resources.ErrGetpara4)
                End If
            Case modelpar.LCR3511
                ' LCR3511 answers with a single digit. A reply other than "1" to "5" leaves para
                ' and para_LCR3511 unchanged while the function still returns CheckCommandErr's
                ' result.
                InterfaceLib.WriteReadData("PAR?", str, TimeoutDefault, True)
                GetParameter = CheckCommandErr()
                If GetParameter Then
                    If str = "1" Then
                        '0開始
                        para_LCR3511 = 0
                        para(0) = 1
                        para(1) = 2
                    ElseIf str = "2" Then
                        '0開始
                        para_LCR3511 = 1
                        para(0) = 3
                        para(1) = 4
                    ElseIf str = "3" Then
                        '0開始
                        para_LCR3511 = 2
                        '個別追加
                        para(0) = 5
                        para(1) = 4
                    ElseIf str = "4" Then
                        '0開始
                        para_LCR3511 = 3
                        para(0) = 5
                        para(1) = 6
                    ElseIf str = "5" Then
                        '0開始
                        para_LCR3511 = 4
                        '個別追加
                        para(0) = 7
                        para(1) = 0
                    End If
                Else
                    MsgBox(My.Resources.ErrGetpara)
                End If

            Case Else
                InterfaceLib.WriteReadData("PAR1?", str, TimeoutDefault, True)
                GetParameter = CheckCommandErr()
                If GetParameter Then
                    para(0) = Array.IndexOf(paracmd, str)
                Else
                    MsgBox(My.Resources.ErrGetpara1)
                End If
                InterfaceLib.WriteReadData("PAR2?", str, TimeoutDefault, True)
                GetParameter = CheckCommandErr()
                If GetParameter Then
                    para(1) = Array.IndexOf(paracmd, str)
                Else
                    MsgBox(My.Resources.ErrGetpara2)
                End If
                If Model = modelpar.IM3523 Then
                    ' These two slots are set locally for IM3523 without any query, keeping them
                    ' in step with SetParameter, which never sends PAR3 or PAR4 for it.
                    para(2) = 0 '未対応
                    para(3) = 0 '未対応
                Else
                    InterfaceLib.WriteReadData("PAR3?", str, TimeoutDefault, True)
                    GetParameter = CheckCommandErr()
                    If GetParameter Then
                        para(2) = Array.IndexOf(paracmd, str)
                    Else
                        MsgBox(My.Resources.ErrGetpara3)
                    End If
                    InterfaceLib.WriteReadData("PAR4?", str, TimeoutDefault, True)
                    GetParameter = CheckCommandErr()
                    If GetParameter Then
                        para(3) = Array.IndexOf(paracmd, str)
                    Else
                        MsgBox(My.Resources.ErrGetpara4)
                    End If
                End If
        End Select

    End Function
    ''' <summary>
    ''' One reply fills both para(0) and para(1), mirroring SetParameter_Trans. The return reflects
    ''' only the second query, and a failure of either query shows ErrGetpara1.
    ''' </summary>
    Public Function GetParameter_Trans() As Boolean

        Dim str As String = ""
        InterfaceLib.WriteReadData(":TRANS:PAR:MEAS?", str, TimeoutDefault, True)
        If CheckCommandErr() Then
            para(0) = Array.IndexOf(paracmd, str)
            para(1) = Array.IndexOf(paracmd, str)
        Else
            MsgBox(My.Resources.ErrGetpara1)
        End If
        InterfaceLib.WriteReadData(":TRANS:PAR?", str, TimeoutDefault, True)
        GetParameter_Trans = CheckCommandErr()
        If GetParameter_Trans Then
            para(2) = Array.IndexOf(paracmd, str)
        Else
            MsgBox(My.Resources.ErrGetpara1)
        End If


    End Function
    ''' <summary>
    ''' Returns the whole label array for the current mode and Model. In Trans mode the choice
    ''' depends on the button number no instead: Trans_ZG and Trans_A share paralabel_TransL. no is
    ''' read only in Trans mode and is not modified even though it is passed ByRef.
    ''' </summary>
    Public Function GetParaStr(ByRef no As Integer) As String()

        Select Case mode
            Case modetype.Meas
                Select Case Model
                    Case modelpar.IM3523
                        GetParaStr = paralabel_IM3523
                    Case modelpar.IM3533
                        GetParaStr = paralabel_IM3533
                    Case modelpar.IM3533_01
                        GetParaStr = paralabel_IM353301
                    Case modelpar.IM3536
                        GetParaStr = paralabel_IM3536
                    Case modelpar.IM3570
                        GetParaStr = paralabel_IM3570
                    Case modelpar.IM3590
                        GetParaStr = paralabel_IM3590
                    Case modelpar.IM7580
                        GetParaStr = paralabel_IM7580
                    Case modelpar.LCR3511
                        '履歴を含めた文字列
                        GetParaStr = paralabel_LCR3511_2
                    Case Else
                        GetParaStr = paralabel_IM3570
                End Select
            Case modetype.Trans
                '通過解析
                Select Case no
                    Case summarybtntype.Trans_ZG
                        GetParaStr = paralabel_TransL
                    Case summarybtntype.Trans_A
                        GetParaStr = paralabel_TransL
                    Case Else
                        GetParaStr = paralabel_Trans
                End Select
            Case modetype.Ana
                '掃引解析
                Select Case Model
                    Case modelpar.IM3570
                        GetParaStr = paralabel_Ana_IM3570
                    Case modelpar.IM3533_01
                        GetParaStr = paralabel_Ana_IM3533S
                    Case modelpar.IM3590
                        GetParaStr = paralabel_Ana_IM3533S
                    Case modelpar.IM7580
                        GetParaStr = paralabel_Ana_IM7580
                    Case Else
                        GetParaStr = paralabel_Ana_IM3570
                End Select
            Case Else
                ' An unexpected mode value falls back to the IM3570 label set, the same fallback
                ' used for an unknown model.
                GetParaStr = paralabel_IM3570
        End Select

    End Function
    ''' <summary>
    ''' Returns the unit text at index no from a table chosen by Model and the application language
    ''' aplilang. Any language other than "ja-JP" uses the US tables. no must lie within the chosen
    ''' table, or the indexing raises IndexOutOfRangeException.
    ''' </summary>
    Public Function GetParaUnitStr(ByRef no As Integer) As String
        '山の図用

        Select Case Model
            Case modelpar.IM3536
                Select Case aplilang
                    Case "ja-JP"
                        GetParaUnitStr = unitStr_IM3536_JP(no)
                    Case "en-US"
                        GetParaUnitStr = unitStr_IM3536_US(no)
                    Case Else
                        GetParaUnitStr = unitStr_IM3536_US(no)
                End Select
            Case modelpar.IM7580
                Select Case aplilang
                    Case "ja-JP"
                        GetParaUnitStr = unitStr_IM7580_JP(no)
                    Case "en-US"
                        GetParaUnitStr = unitStr_IM7580_US(no)
                    Case Else
                        GetParaUnitStr = unitStr_IM7580_US(no)
                End Select
            Case modelpar.LCR3511
                Select Case aplilang
                    Case "ja-JP"
                        GetParaUnitStr = unitStr_LCR3511_JP(no)
                    Case "en-US"
                        GetParaUnitStr = unitStr_LCR3511_US(no)
                    Case Else
                        GetParaUnitStr = unitStr_LCR3511_US(no)
                End Select
            Case Else
                Select Case aplilang
                    Case "ja-JP"
                        GetParaUnitStr = unitStr_JP(no)
                    Case "en-US"
                        GetParaUnitStr = unitStr_US(no)
                    Case Else
                        GetParaUnitStr = unitStr_US(no)
                End Select
        End Select
    End Function
    ''' <summary>
    ''' Mirrors GetParaUnitStr branch for branch, but reads the unitStr2 tables. A new model or
    ''' language needs entries in both functions.
    ''' </summary>
    Public Function GetParaUnitStr2(ByRef no As Integer) As String
        'グラフ用

        Select Case Model
            Case modelpar.IM3536
                Select Case aplilang
                    Case "ja-JP"
                        GetParaUnitStr2 = unitStr2_IM3536_JP(no)
                    Case "en-US"
                        GetParaUnitStr2 = unitStr2_IM3536_US(no)
                    Case Else
                        GetParaUnitStr2 = unitStr2_IM3536_US(no)
                End Select
            Case modelpar.IM7580
                Select Case aplilang
                    Case "ja-JP"
                        GetParaUnitStr2 = unitStr2_IM7580_JP(no)
                    Case "en-US"
                        GetParaUnitStr2 = unitStr2_IM7580_US(no)
                    Case Else
                        GetParaUnitStr2 = unitStr2_IM7580_US(no)
                End Select
            Case modelpar.LCR3511
                Select Case aplilang
                    Case "ja-JP"
                        GetParaUnitStr2 = unitStr2_LCR3511_JP(no)
                    Case "en-US"
                        GetParaUnitStr2 = unitStr2_LCR3511_US(no)
                    Case Else
                        GetParaUnitStr2 = unitStr2_LCR3511_US(no)
                End Select
            Case Else
                Select Case aplilang
                    Case "ja-JP"
                        GetParaUnitStr2 = unitStr2_JP(no)
                    Case "en-US"
                        GetParaUnitStr2 = unitStr2_US(no)
                    Case Else
                        GetParaUnitStr2 = unitStr2_US(no)
                End Select
        End Select

    End Function
    ''' <summary>
    ''' Returns the highest zero-based para slot in use. Meas mode gives 1 for IM3523 and LCR3511
    ''' (two slots) and 3 for other models. Trans gives 2, covering para(0) to para(2). Ana gives 1.
    ''' Any other mode value matches no case, so the function returns its default 0.
    ''' </summary>
    Public Function GetMaxParameter() As Integer
        Select Case mode
            Case modetype.Meas
                Select Case Model
                    Case modelpar.IM3523
                        GetMaxParameter = 1
                    Case modelpar.LCR3511
                        GetMaxParameter = 1
                    Case Else
                        GetMaxParameter = 3
                End Select
            Case modetype.Trans
                GetMaxParameter = 2
            Case modetype.Ana
                GetMaxParameter = 1
        End Select
    End Function
    ''' <summary>
    ''' Compares val with the cached freq by exact Double equality. An equal value returns True
    ''' without sending. The number of decimals sent depends on the model: F2 for IM3570 and IM3536,
    ''' F3 for IM3523, IM3533, IM3533_01 and IM3590, and F0 for IM7580 and LCR3511. A model outside
    ''' the list sends nothing, but CheckCommandErr is still called.
    ''' </summary>
    Public Function SetFreq(ByVal val As Double) As Boolean
        SetFreq = False

        If freq <> val Then
            Select Case Model
                Case modelpar.IM3570, modelpar.IM3536
                    InterfaceLib.WriteData(":FREQ " & StringExtensions.ValueToString(val, "F2"))
                Case modelpar.IM3523, modelpar.IM3533_01, modelpar.IM3533, modelpar.IM3590
                    InterfaceLib.WriteData(":FREQ " & StringExtensions.ValueToString(val, "F3"))
                Case modelpar.IM7580
                    InterfaceLib.WriteData(":FREQ " & StringExtensions.ValueToString(val, "F0"))
                Case modelpar.LCR3511
                    InterfaceLib.WriteData(":FREQ " & StringExtensions.ValueToString(val, "F0"))
            End Select
            ' After an accepted change, freq, level and range are all read back from the
            ' instrument rather than kept from before the change.
            SetFreq = CheckCommandErr()
            If SetFreq Then
                GetFreq()
                GetLevel()
                GetRange()
            Else
                MsgBox(My.Resources.ErrSetfreq)
            End If
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' The reply is parsed into freq with StringToDouble. The err flag is not examined, so an
    ''' unparsable reply stores whatever StringToDouble returns in that case.
    ''' </summary>
    Public Function GetFreq() As Boolean
        Dim str As String = ""

        InterfaceLib.WriteReadData(":FREQ?", str, TimeoutDefault, True)
        GetFreq = CheckCommandErr()
        Dim err As Boolean

        If GetFreq Then
            freq = StringExtensions.StringToDouble(str, err)
        Else
            MsgBox(My.Resources.ErrGetfreq)
        End If

    End Function

    ''' <summary>
    ''' Local check with inclusive bounds that sends nothing. VB names are case-insensitive, so the
    ''' parameter model hides the module-level Model and the check applies to the model passed in.
    ''' Example: for IM3523, 40 and 200,000 pass and 39.9 fails. LCR3511 accepts exactly 120 or
    ''' 1000.
    ''' </summary>
    Public Function CheckFreq(ByVal val As Double, ByVal model As Integer) As Boolean
        CheckFreq = False

        Select Case model
            Case modelpar.IM3570
                If 4 <= val And val <= 5000000 Then
                    CheckFreq = True
                End If
            Case modelpar.IM3523
                If 40 <= val And val <= 200000 Then
                    CheckFreq = True
                End If
            Case modelpar.IM3536
                If 4 <= val And val <= 8000000 Then
                    CheckFreq = True
                End If
            Case modelpar.IM7580
                If 1000000 <= val And val <= 300000000 Then
                    CheckFreq = True
                End If
            Case modelpar.LCR3511
                If 120 = val Or val = 1000 Then
                    CheckFreq = True
                End If
            Case Else
                ' Covers models not listed above, such as IM3533, IM3533_01 and IM3590, which are
                ' accepted from 0.001 up to 200,000.
                If 0.001 <= val And val <= 200000 Then
                    CheckFreq = True
                End If
        End Select

    End Function

    ''' <summary>
    ''' val indexes levelStr_IM7580 for IM7580 and levelStr for other models, the same tables
    ''' GetLevel uses to map the reply back to 0 to 2. An equal value returns True without sending.
    ''' LCR3511 falls into the empty case and returns False.
    ''' </summary>
    Public Function SetLevel(ByVal val As Integer) As Boolean
        SetLevel = False

        Select Case Model
            Case modelpar.IM7580
                If level <> val Then
                    InterfaceLib.WriteData(":LEV " & levelStr_IM7580(val))
                    SetLevel = CheckCommandErr()
                    If SetLevel Then
                        GetLevel()
                    Else
                        MsgBox(My.Resources.ErrSetac)
                    End If
                Else
                    SetLevel = True
                End If
            Case modelpar.LCR3511
                'ACレベル機能なし
            Case Else
                If level <> val Then
                    InterfaceLib.WriteData(":LEV " & levelStr(val))
                    SetLevel = CheckCommandErr()
                    If SetLevel Then
                        GetLevel()
                    Else
                        MsgBox(My.Resources.ErrSetac)
                    End If
                Else
                    SetLevel = True
                End If
        End Select
    End Function

    ''' <summary>
    ''' Converts the reply back to a 0 to 2 index. A reply matching none of the first three entries
    ''' leaves level unchanged. For LCR3511 nothing is queried and False is returned.
    ''' </summary>
    Public Function GetLevel() As Boolean
        GetLevel = False

        Dim str As String = ""

        Select Case Model
            Case modelpar.IM7580
                InterfaceLib.WriteReadData(":LEV?", str, TimeoutDefault, True)
                GetLevel = CheckCommandErr()

                If GetLevel Then
                    Select Case str
                        Case levelStr_IM7580(0)
                            level = 0
                        Case levelStr_IM7580(1)
                            level = 1
                        Case levelStr_IM7580(2)
                            level = 2
                    End Select
                Else
                    MsgBox(My.Resources.ErrGetac)
                End If
            Case modelpar.LCR3511
                'ACレベル機能なし
            Case Else


                InterfaceLib.WriteReadData(":LEV?", str, TimeoutDefault, True)
                GetLevel = CheckCommandErr()

                If GetLevel Then
                    Select Case str
                        Case levelStr(0)
                            level = 0
                        Case levelStr(1)
                            level = 1
                        Case levelStr(2)
                            level = 2
                    End Select
                Else
                    MsgBox(My.Resources.ErrGetac)
                End If
        End Select


    End Function

    ''' <summary>
    ''' Only IM3570 reaches the command. It reuses the levelStr table of the AC level, so level_dc
    ''' indexes the same three words as level.
    ''' </summary>
    Public Function SetLevel_dc(ByVal val As Integer) As Boolean
        SetLevel_dc = False

        If Model <> modelpar.IM3570 Then
            '該当モデルは機能なし
            Return False
        End If

        If level_dc <> val Then
            InterfaceLib.WriteData(":DCR:LEV " & levelStr(val))
            SetLevel_dc = CheckCommandErr()
            If SetLevel_dc Then
                GetLevel_dc()
            Else
                MsgBox(My.Resources.ErrSetdc)
            End If
        Else
            SetLevel_dc = True
        End If
    End Function

    ''' <summary>
    ''' Maps the DC level reply through levelStr into level_dc. An unmatched reply leaves it
    ''' unchanged.
    ''' </summary>
    Public Function GetLevel_dc() As Boolean
        GetLevel_dc = False

        Dim str As String = ""

        If Model <> modelpar.IM3570 Then
            '該当モデルは機能なし
            Return False
        End If

        InterfaceLib.WriteReadData(":DCR:LEV?", str, TimeoutDefault, True)
        GetLevel_dc = CheckCommandErr()

        If GetLevel_dc Then
            Select Case str
                Case levelStr(0)
                    level_dc = 0
                Case levelStr(1)
                    level_dc = 1
                Case levelStr(2)
                    level_dc = 2
            End Select
        Else
            MsgBox(My.Resources.ErrGetdc)
        End If
    End Function

    ''' <summary>
    ''' Which cached value is compared and which command is sent depend on level as chosen by
    ''' SetLevel. IM7580: 0 is power (F1), 1 is voltage (F4), 2 is current (F6). Other models: 0 is
    ''' level_v, 1 is level_cv and 2 is level_cc, all with F5. A level outside 0 to 2 sends nothing
    ''' and returns False.
    ''' </summary>
    Public Function SetLevelVal(ByVal val As Single) As Boolean
        SetLevelVal = False

        Select Case Model
            Case modelpar.IM7580
                Select Case level
                    Case 0
                        If level_p <> val Then
                            InterfaceLib.WriteData(":LEV:POW " & StringExtensions.ValueToString(val, "F1"))
                            SetLevelVal = CheckCommandErr()
                            If SetLevelVal Then
                                ' GetLevelVal re-reads all level values for the model, not just
                                ' the one that changed.
                                GetLevelVal()
                            Else
                                MsgBox(My.Resources.ErrSetacv)
                            End If
                        Else
                            SetLevelVal = True
                        End If
                    Case 1
                        If level_v <> val Then
                            InterfaceLib.WriteData(":LEV:VOLT " & StringExtensions.ValueToString(val, "F4"))
                            SetLevelVal = CheckCommandErr()
                            If SetLevelVal Then
                                GetLevelVal()
                            Else
                                MsgBox(My.Resources.ErrSetaccv)
                            End If
                        Else
                            SetLevelVal = True
                        End If
                    Case 2
                        If level_i <> val Then
                            InterfaceLib.WriteData(":LEV:CURR " & StringExtensions.ValueToString(val, "F6"))
                            SetLevelVal = CheckCommandErr()
                            If SetLevelVal Then
                                GetLevelVal()
                            Else
                                MsgBox(My.Resources.ErrSetaccc)
                            End If
                        Else
                            SetLevelVal = True
                        End If
                End Select
            Case modelpar.LCR3511
                ' LCR3511 ignores level. It sends one value with two decimals and keeps it in
                ' level_v.
                If level_v <> val Then
                    InterfaceLib.WriteData(":LEV " & StringExtensions.ValueToString(val, "F2"))
                    SetLevelVal = CheckCommandErr()
                    If SetLevelVal Then
                        GetLevelVal()
                    Else
                        MsgBox(My.Resources.ErrSetaccv)
                    End If
                Else
                    SetLevelVal = True
                End If
            Case Else
                Select Case level
                    Case 0
                        If level_v <> val Then
                            InterfaceLib.WriteData(":LEV:VOLT " & StringExtensions.ValueToString(val, "F5"))
                            SetLevelVal = CheckCommandErr()
                            If SetLevelVal Then
                                GetLevelVal()
                            Else
                                MsgBox(My.Resources.ErrSetacv)
                            End If
                        Else
                            SetLevelVal = True
                        End If
                    Case 1
                        If level_cv <> val Then
                            InterfaceLib.WriteData(":LEV:CVOLT " & StringExtensions.ValueToString(val, "F5"))
                            SetLevelVal = CheckCommandErr()
                            If SetLevelVal Then
                                GetLevelVal()
                            Else
                                MsgBox(My.Resources.ErrSetaccv)
                            End If
                        Else
                            SetLevelVal = True
                        End If
                    Case 2
                        If level_cc <> val Then
                            InterfaceLib.WriteData(":LEV:CCURR " & StringExtensions.ValueToString(val, "F5"))
                            SetLevelVal = CheckCommandErr()
                            If SetLevelVal Then
                                GetLevelVal()
                            Else
                                MsgBox(My.Resources.ErrSetaccc)
                            End If
                        Else
                            SetLevelVal = True
                        End If
                End Select
        End Select
    End Function

    ''' <summary>
    ''' Reads every level value the model has, whatever level is selected, so the caches stay in
    ''' step after any change. The return reflects only the last query: current for IM7580, constant
    ''' current for most others, voltage for LCR3511. Parse errors are ignored.
    ''' </summary>
    Public Function GetLevelVal() As Boolean
        GetLevelVal = False

        Dim str As String = ""
        Dim err As Boolean

        Select Case Model
            Case modelpar.IM7580
                InterfaceLib.WriteReadData(":LEV:POW?", str, TimeoutDefault, True)
                GetLevelVal = CheckCommandErr()
                If GetLevelVal Then
                    level_p = StringExtensions.StringToSingle(str, err)
                Else
                    MsgBox(My.Resources.ErrGetacv)
                End If

                InterfaceLib.WriteReadData(":LEV:VOLT?", str, TimeoutDefault, True)
                GetLevelVal = CheckCommandErr()
                If GetLevelVal Then
                    level_v = StringExtensions.StringToSingle(str, err)
                Else
                    MsgBox(My.Resources.ErrGetaccv)
                End If

                InterfaceLib.WriteReadData(":LEV:CURR?", str, TimeoutDefault, True)
                GetLevelVal = CheckCommandErr()
                If GetLevelVal Then
                    level_i = StringExtensions.StringToSingle(str, err)
                Else
                    MsgBox(My.Resources.ErrGetaccc)
                End If
            Case modelpar.LCR3511
                InterfaceLib.WriteReadData(":LEV?", str, TimeoutDefault, True)
                GetLevelVal = CheckCommandErr()
                If GetLevelVal Then
                    level_v = StringExtensions.StringToSingle(str, err)
                Else
                    MsgBox(My.Resources.ErrGetacv)
                End If

            Case Else

                InterfaceLib.WriteReadData(":LEV:CVOLT?", str, TimeoutDefault, True)
                GetLevelVal = CheckCommandErr()
                If GetLevelVal Then
                    level_cv = StringExtensions.StringToSingle(str, err)
                Else
                    MsgBox(My.Resources.ErrGetaccv)
                End If

                InterfaceLib.WriteReadData(":LEV:VOLT?", str, TimeoutDefault, True)
                GetLevelVal = CheckCommandErr()
                If GetLevelVal Then
                    level_v = StringExtensions.StringToSingle(str, err)
                Else
                    MsgBox(My.Resources.ErrGetacv)
                End If

                InterfaceLib.WriteReadData(":LEV:CCURR?", str, TimeoutDefault, True)
                GetLevelVal = CheckCommandErr()
                If GetLevelVal Then
                    level_cc = StringExtensions.StringToSingle(str, err)
                Else
                    MsgBox(My.Resources.ErrGetaccc)
                End If
        End Select
    End Function

    ''' <summary>
    ''' Local range check that sends nothing. lev selects the quantity, and the parameter model
    ''' hides the module Model as in CheckFreq. IM3536 accepts 0.01 to 5 for lev 0 and 1, while
    ''' models not listed start at 0.005. Example: 0.007 passes for IM3570 but fails for IM3536.
    ''' LCR3511 accepts exactly 1, 0.5 or 0.05 whatever lev is.
    ''' </summary>
    Public Function CheckLevVal(ByVal val As Double, ByVal lev As Integer, ByVal model As Integer) As Boolean
        CheckLevVal = False

        Select Case model
            Case modelpar.IM3536
                Select Case lev
                    Case 0
                        If 0.01 <= val And val <= 5 Then
                            CheckLevVal = True
                        End If
                    Case 1
                        If 0.01 <= val And val <= 5 Then
                            CheckLevVal = True
                        End If
                    Case 2
                        If 0.00001 <= val And val <= 0.05 Then
                            CheckLevVal = True
                        End If
                End Select
            Case modelpar.IM7580
                Select Case lev
                    Case 0
                        ' IM7580 bounds go through Functions.IsInsideRange. Its power range runs
                        ' from −40 to 7, so negative values are valid here, unlike the other
                        ' cases.
                        If Functions.IsInsideRange(val, -40, 7) Then
                            CheckLevVal = True
                        End If
                    Case 1
                        If Functions.IsInsideRange(val, 0.004, 1.001) Then
                            CheckLevVal = True
                        End If
                    Case 2
                        If Functions.IsInsideRange(val, 0.00009, 0.02002) Then
                            CheckLevVal = True
                        End If
                End Select
            Case modelpar.LCR3511
                If val = 1 Or val = 0.5 Or val = 0.05 Then
                    CheckLevVal = True
                End If
            Case Else
                Select Case lev
                    Case 0
                        If 0.005 <= val And val <= 5 Then
                            CheckLevVal = True
                        End If
                    Case 1
                        If 0.005 <= val And val <= 5 Then
                            CheckLevVal = True
                        End If
                    Case 2
                        If 0.00001 <= val And val <= 0.1 Then
                            CheckLevVal = True
                        End If
                End Select
        End Select
    End Function

    ''' <summary>
    ''' Only IM3570 gets past the guard. level_dc picks voltage, constant voltage or constant
    ''' current, each sent with five decimals, and GetLevelVal_dc then refreshes all three DC
    ''' values. An equal value returns True without sending.
    ''' </summary>
    Public Function SetLevelVal_dc(ByVal val As Single) As Boolean
        SetLevelVal_dc = False

        If Model <> modelpar.IM3570 Then
            '該当モデルは機能なし
            Return False
        End If

        Select Case level_dc
            Case 0
                If level_v_dc <> val Then
                    InterfaceLib.WriteData(":DCR:LEV:VOLT " & StringExtensions.ValueToString(val, "F5"))
                    SetLevelVal_dc = CheckCommandErr()
                    If SetLevelVal_dc Then
                        GetLevelVal_dc()
                    Else
                        MsgBox(My.Resources.ErrSetdcv)
                    End If
                Else
                    SetLevelVal_dc = True
                End If
            Case 1
                If level_cv_dc <> val Then
                    InterfaceLib.WriteData(":DCR:LEV:CVOLT " & StringExtensions.ValueToString(val, "F5"))
                    SetLevelVal_dc = CheckCommandErr()
                    If SetLevelVal_dc Then
                        GetLevelVal_dc()
                    Else
                        MsgBox(My.Resources.ErrSetdccv)
                    End If
                Else
                    SetLevelVal_dc = True
                End If
            Case 2
                If level_cc_dc <> val Then
                    InterfaceLib.WriteData(":DCR:LEV:CCURR " & StringExtensions.ValueToString(val, "F5"))
                    SetLevelVal_dc = CheckCommandErr()
                    If SetLevelVal_dc Then
                        GetLevelVal_dc()
                    Else
                        MsgBox(My.Resources.ErrSetdccc)
                    End If
                Else
                    SetLevelVal_dc = True
                End If
        End Select
    End Function

    ''' <summary>
    ''' Reads the three DC level values in turn. Only the last (constant current) query decides the
    ''' return value, while failures of the first two only show messages.
    ''' </summary>
    Public Function GetLevelVal_dc() As Boolean
        GetLevelVal_dc = False

        Dim str As String = ""
        Dim err As Boolean

        If Model <> modelpar.IM3570 Then
            '該当モデルは機能なし
            Return False
        End If

        InterfaceLib.WriteReadData(":DCR:LEV:VOLT?", str, TimeoutDefault, True)
        If CheckCommandErr() Then
            level_v_dc = StringExtensions.StringToSingle(str, err)
        Else
            MsgBox(My.Resources.ErrGetdcv)
        End If

        InterfaceLib.WriteReadData(":DCR:LEV:CVOLT?", str, TimeoutDefault, True)
        If CheckCommandErr() Then
            level_cv_dc = StringExtensions.StringToSingle(str, err)
        Else
            MsgBox(My.Resources.ErrGetdccv)
        End If

        InterfaceLib.WriteReadData(":DCR:LEV:CCURR?", str, TimeoutDefault, True)
        GetLevelVal_dc = CheckCommandErr()
        If GetLevelVal_dc Then
            level_cc_dc = StringExtensions.StringToSingle(str, err)
        Else
            MsgBox(My.Resources.ErrGetdccc)
        End If
    End Function

    ''' <summary>
    ''' Default DC voltage used by InitDcrSetup: 1 for IM3570, 2 for any other Model value.
    ''' </summary>
    Public Function GetInitVVal_dc() As Single
        Select Case Model
            Case modelpar.IM3570
                GetInitVVal_dc = 1
            Case Else
                GetInitVVal_dc = 2
        End Select
    End Function
    ''' <summary>
    ''' Sends the on/off word from onoffStr(val) only when it differs from the cached limit. An
    ''' equal value, like the IM7580 and LCR3511 exclusion, returns False with nothing sent.
    ''' </summary>
    Public Function SetLimit(ByVal val As Integer) As Boolean
        SetLimit = False

        If Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            '該当モデルは機能なし
            Return False
        End If

        If limit <> val Then
            InterfaceLib.WriteData(":LIM " & onoffStr(val))
            SetLimit = CheckCommandErr()
            If SetLimit Then
                GetLimit()
            Else
                MsgBox(My.Resources.ErrSetaclimit)
            End If
        End If

    End Function

    ''' <summary>
    ''' onoffStr(0) maps to 0 and onoffStr(1) to 1. Any other reply leaves limit unchanged.
    ''' </summary>
    Public Function GetLimit() As Boolean
        GetLimit = False

        Dim str As String = ""

        If Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            '該当モデルは機能なし
            Return False
        End If

        InterfaceLib.WriteReadData(":LIM?", str, TimeoutDefault, True)
        GetLimit = CheckCommandErr()

        If GetLimit Then
            Select Case str
                Case onoffStr(0)
                    limit = 0
                Case onoffStr(1)
                    limit = 1
            End Select
        Else
            MsgBox(My.Resources.ErrGetaclimit)
        End If

    End Function

    ''' <summary>
    ''' DC limit on/off, only for IM3570. Like SetLimit, an equal value returns False with nothing
    ''' sent.
    ''' </summary>
    Public Function SetLimit_dc(ByVal val As Integer) As Boolean
        SetLimit_dc = False

        If Model <> modelpar.IM3570 Then
            '該当モデルは機能なし
            Return False
        End If

        If limit_dc <> val Then
            InterfaceLib.WriteData(":DCR:LIM " & onoffStr(val))
            SetLimit_dc = CheckCommandErr()
            If SetLimit_dc Then
                GetLimit_dc()
            Else
                MsgBox(My.Resources.ErrSetdclimit)
            End If
        End If

    End Function

    ''' <summary>
    ''' Same on/off mapping as GetLimit, into limit_dc.
    ''' </summary>
    Public Function GetLimit_dc() As Boolean
        GetLimit_dc = False

        Dim str As String = ""

        If Model <> modelpar.IM3570 Then
            '該当モデルは機能なし
            Return False
        End If

        InterfaceLib.WriteReadData(":DCR:LIM?", str, TimeoutDefault, True)
        GetLimit_dc = CheckCommandErr()

        If GetLimit_dc Then
            Select Case str
                Case onoffStr(0)
                    limit_dc = 0
                Case onoffStr(1)
                    limit_dc = 1
            End Select
        Else
            MsgBox(My.Resources.ErrGetdclimit)
        End If

    End Function

    ''' <summary>
    ''' The limit sent depends on level. In the SetLevelVal mapping used by these models, level 0 is
    ''' voltage, 1 constant voltage and 2 constant current. So levels 0 and 1 set the current limit
    ''' limit_i, and level 2 sets the voltage limit limit_v. An equal value returns False with
    ''' nothing sent.
    ''' </summary>
    Public Function SetLimitVal(ByVal val As Single) As Boolean
        SetLimitVal = False

        If Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            '該当モデルは機能なし
            Return False
        End If

        Select Case level
            Case 0
                If limit_i <> val Then
                    InterfaceLib.WriteData(":LIM:CURR " & StringExtensions.ValueToString(val, "F5"))
                    SetLimitVal = CheckCommandErr()
                    If SetLimitVal Then
                        GetLimitVal()
                    Else
                        MsgBox(My.Resources.ErrSetaclimitcc)
                    End If
                End If
            Case 1
                If limit_i <> val Then
                    InterfaceLib.WriteData(":LIM:CURR " & StringExtensions.ValueToString(val, "F5"))
                    SetLimitVal = CheckCommandErr()
                    If SetLimitVal Then
                        GetLimitVal()
                    Else
                        MsgBox(My.Resources.ErrSetaclimitcc)
                    End If
                End If
            Case 2
                If limit_v <> val Then
                    InterfaceLib.WriteData(":LIM:VOLT " & StringExtensions.ValueToString(val, "F5"))
                    SetLimitVal = CheckCommandErr()
                    If SetLimitVal Then
                        GetLimitVal()
                    Else
                        MsgBox(My.Resources.ErrSetaclimitv)
                    End If
                End If
        End Select

    End Function

    ''' <summary>
    ''' Refreshes limit_i and limit_v. The return value comes from the voltage query alone.
    ''' </summary>
    Public Function GetLimitVal() As Boolean
        GetLimitVal = False

        Dim str As String = ""
        Dim err As Boolean

        If Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            '該当モデルは機能なし
            Return False
        End If

        InterfaceLib.WriteReadData(":LIM:CURR?", str, TimeoutDefault, True)
        If CheckCommandErr() Then
            limit_i = StringExtensions.StringToSingle(str, err)
        Else
            MsgBox(My.Resources.ErrGetaclimitcc)
        End If

        InterfaceLib.WriteReadData(":LIM:CURR?", str, TimeoutDefault, True)
        If CheckCommandErr() Then
            limit_i = StringExtensions.StringToSingle(str, err)
        Else
            MsgBox(My.Resources.ErrGetaclimitcc)
        End If

        InterfaceLib.WriteReadData(":LIM:VOLT?", str, TimeoutDefault, True)
        GetLimitVal = CheckCommandErr()
        If GetLimitVal Then
            limit_v = StringExtensions.StringToSingle(str, err)
        Else
            MsgBox(My.Resources.ErrGetaclimitv)
        End If

    End Function

    ''' <summary>
    ''' DC version with the same pairing as SetLimitVal, following SetLevelVal_dc: level_dc 0 and 1
    ''' set the current limit, and 2 sets the voltage limit.
    ''' </summary>
    Public Function SetLimitVal_dc(ByVal val As Single) As Boolean
        SetLimitVal_dc = False

        If Model <> modelpar.IM3570 Then
            '該当モデルは機能なし
            Return False
        End If

        Select Case level_dc
            Case 0
                If limit_i_dc <> val Then
                    InterfaceLib.WriteData(":DCR:LIM:CURR " & StringExtensions.ValueToString(val, "F5"))
                    SetLimitVal_dc = CheckCommandErr()
                    If SetLimitVal_dc Then
                        GetLimitVal_dc()
                    Else
                        MsgBox(My.Resources.ErrSetdclimitcc)
                    End If
                End If
            Case 1
                If limit_i_dc <> val Then
                    InterfaceLib.WriteData(":DCR:LIM:CURR " & StringExtensions.ValueToString(val, "F5"))
                    SetLimitVal_dc = CheckCommandErr()
                    If SetLimitVal_dc Then
                        GetLimitVal_dc()
                    Else
                        MsgBox(My.Resources.ErrSetdclimitcc)
                    End If
                End If
            Case 2
                If limit_v_dc <> val Then
                    InterfaceLib.WriteData(":DCR:LIM:VOLT " & StringExtensions.ValueToString(val, "F5"))
                    SetLimitVal_dc = CheckCommandErr()
                    If SetLimitVal_dc Then
                        GetLimitVal_dc()
                    Else
                        MsgBox(My.Resources.ErrSetdclimitv)
                    End If
                End If
        End Select

    End Function

    ''' <summary>
    ''' Refreshes limit_i_dc and limit_v_dc for IM3570. Only the final voltage query decides the
    ''' return.
    ''' </summary>
    Public Function GetLimitVal_dc() As Boolean
        GetLimitVal_dc = False

        Dim str As String = ""
        Dim err As Boolean

        If Model <> modelpar.IM3570 Then
            '該当モデルは機能なし
            Return False
        End If

        InterfaceLib.WriteReadData(":DCR:LIM:CURR?", str, TimeoutDefault, True)
        If CheckCommandErr() Then
            limit_i_dc = StringExtensions.StringToSingle(str, err)
        Else
            MsgBox(My.Resources.ErrGetdclimitcc)
        End If

        InterfaceLib.WriteReadData(":DCR:LIM:CURR?", str, TimeoutDefault, True)
        If CheckCommandErr() Then
            limit_i_dc = StringExtensions.StringToSingle(str, err)
        Else
            MsgBox(My.Resources.ErrGetdclimitcc)
        End If

        InterfaceLib.WriteReadData(":DCR:LIM:VOLT?", str, TimeoutDefault, True)
        GetLimitVal_dc = CheckCommandErr()
        If GetLimitVal_dc Then
            limit_v_dc = StringExtensions.StringToSingle(str, err)
        Else
            MsgBox(My.Resources.ErrGetdclimitv)
        End If
    End Function

    ''' <summary>
    ''' Excludes only IM7580, so LCR3511 receives the auto-range command, unlike SetRangeAuto_dc. An
    ''' equal value returns False without sending.
    ''' </summary>
    Public Function SetRangeAuto(ByVal val As Integer) As Boolean
        SetRangeAuto = False

        If Model = modelpar.IM7580 Then
            '該当モデルは機能なし
            Return False
        End If

        If range_auto <> val Then
            InterfaceLib.WriteData(":RANG:AUTO " & onoffStr(val))
            SetRangeAuto = CheckCommandErr()
            If SetRangeAuto Then
                GetRangeAuto()
            Else
                MsgBox(My.Resources.ErrSetacautorange)
            End If
        End If

    End Function

    ''' <summary>
    ''' Maps the on/off reply into range_auto. IM7580 returns False with no query.
    ''' </summary>
    Public Function GetRangeAuto() As Boolean
        GetRangeAuto = False

        Dim str As String = ""

        If Model = modelpar.IM7580 Then
            '該当モデルは機能なし
            Return False
        End If

        InterfaceLib.WriteReadData(":RANG:AUTO?", str, TimeoutDefault, True)
        GetRangeAuto = CheckCommandErr()

        If GetRangeAuto Then
            Select Case str
                Case onoffStr(0)
                    range_auto = 0
                Case onoffStr(1)
                    range_auto = 1
            End Select
        Else
            MsgBox(My.Resources.ErrGetacautorange)
        End If

    End Function

    ''' <summary>
    ''' DC auto range for models other than IM7580 and LCR3511, with the same compare, send and
    ''' read-back steps as SetRangeAuto.
    ''' </summary>
    Public Function SetRangeAuto_dc(ByVal val As Integer) As Boolean
        SetRangeAuto_dc = False

        If Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            '該当モデルは機能なし
            Return False
        End If

        If range_auto_dc <> val Then
            InterfaceLib.WriteData(":DCR:RANG:AUTO " & onoffStr(val))
            SetRangeAuto_dc = CheckCommandErr()
            If SetRangeAuto_dc Then
                GetRangeAuto_dc()
            Else
                MsgBox(My.Resources.ErrSetdcautorange)
            End If
        End If

    End Function

    ''' <summary>
    ''' Maps the DC on/off reply into range_auto_dc.
    ''' </summary>
    Public Function GetRangeAuto_dc() As Boolean
        GetRangeAuto_dc = False

        Dim str As String = ""

        If Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            '該当モデルは機能なし
            Return False
        End If

        InterfaceLib.WriteReadData(":DCR:RANG:AUTO?", str, TimeoutDefault, True)
        GetRangeAuto_dc = CheckCommandErr()

        If GetRangeAuto_dc Then
            Select Case str
                Case onoffStr(0)
                    range_auto_dc = 0
                Case onoffStr(1)
                    range_auto_dc = 1
            End Select
        Else
            MsgBox(My.Resources.ErrGetdcautorange)
        End If

    End Function

    ''' <summary>
    ''' Unlike most setters, this one does not compare with the cache, so the command goes out on
    ''' every call. val indexes rangecmd, the same table that IM3523's range-specific queries use
    ''' with range.
    ''' </summary>
    Public Function SetRange(ByVal val As Integer) As Boolean
        SetRange = False

        If Model = modelpar.IM7580 Then
            Return False
        End If

        InterfaceLib.WriteData(":RANG " & rangecmd(val))

        SetRange = CheckCommandErr()
        If SetRange Then
            '手動レンジを設定したらレンジと測定値を更新
            GetRange()
            GetLevelVal()
        Else
            MsgBox(My.Resources.ErrSetacrange)
        End If

    End Function

    Public Function GetRange() As Boolean
        GetRange = False

        Dim str As String = ""
        Dim err As Boolean

        If Model = modelpar.IM7580 Then
            Return False
        End If

        ' Example: a reply of "4" stores range = 3, the zero-based index used with rangecmd and
        ' the range label arrays. The err flag is ignored.
        InterfaceLib.WriteReadData(":RANG?", str, TimeoutDefault, True)
        GetRange = CheckCommandErr()

        If GetRange Then
            'レンジはindex番号+1を表す
            range = StringExtensions.StringToInteger(str, err) - 1
        Else
            MsgBox(My.Resources.ErrGetacrange)
        End If

    End Function

    ''' <summary>
    ''' DC range for models other than IM7580 and LCR3511. It is sent on every call and then
    ''' refreshed through GetRange_dc and GetLevelVal_dc.
    ''' </summary>
    Public Function SetRange_dc(ByVal val As Integer) As Boolean
        SetRange_dc = False

        If Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            Return False
        End If

        InterfaceLib.WriteData(":DCR:RANG " & rangecmd(val))
        SetRange_dc = CheckCommandErr()
        If SetRange_dc Then
            GetRange_dc()
            GetLevelVal_dc()
        Else
            MsgBox(My.Resources.ErrSetdcrange)
        End If

    End Function

    Public Function GetRange_dc() As Boolean
        GetRange_dc = False

        Dim str As String = ""
        Dim err As Boolean

        If Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            Return False
        End If

        ' Same one-based reply conversion as GetRange, into range_dc, which IM3523's DC speed and
        ' averaging queries use as their range key.
        InterfaceLib.WriteReadData(":DCR:RANG?", str, TimeoutDefault, True)
        GetRange_dc = CheckCommandErr()

        If GetRange_dc Then
            'レンジはindex番号+1を表す
            range_dc = StringExtensions.StringToInteger(str, err) - 1
        Else
            MsgBox(My.Resources.ErrGetdcrange)
        End If

    End Function

    ''' <summary>
    ''' Default range index for InitBasicSetup and InitDcrSetup: 0 for IM7580, 4 for LCR3511 and 3
    ''' for other models, IM3570 included.
    ''' </summary>
    Public Function GetInitRange() As Integer
        If Model = modelpar.IM7580 Then
            GetInitRange = 0
        Else
            Select Case Model
                Case modelpar.IM3570
                    GetInitRange = 3
                Case modelpar.LCR3511
                    GetInitRange = 4
                Case Else
                    GetInitRange = 3
            End Select
        End If
    End Function

    ''' <summary>
    ''' Picks the LCR3511 range label table from para(0) and the frequency. A freq_force of 0 means
    ''' the cached freq, and each caller in this module passes 0. para(0) is 3 after GetParameter
    ''' reads reply "2", and 5 after "3" or "4". Example: para(0) = 5 at 1000 Hz gives the L 1 kHz
    ''' table. Other pairs get the generic table, and any language but "ja-JP" gets US labels.
    ''' </summary>
    Public Function GetRangeStrLCR3511(Optional ByVal freq_force As Double = 0) As String()
        If freq_force = 0 Then
            freq_force = freq
        End If
        If para(0) = 3 And freq_force = 120 Then ' LCR3511 C 120Hz
            If aplilang = "ja-JP" Then
                GetRangeStrLCR3511 = rangeStr_JP_LCR3511_C_120Hz
            Else
                GetRangeStrLCR3511 = rangeStr_US_LCR3511_C_120Hz
            End If
        ElseIf para(0) = 3 And freq_force = 1000 Then ' LCR3511 C 1kHz
            If aplilang = "ja-JP" Then
                GetRangeStrLCR3511 = rangeStr_JP_LCR3511_C_1kHz
            Else
                GetRangeStrLCR3511 = rangeStr_US_LCR3511_C_1kHz
            End If
        ElseIf para(0) = 5 And freq_force = 120 Then ' LCR3511 L 120Hz
            If aplilang = "ja-JP" Then
                GetRangeStrLCR3511 = rangeStr_JP_LCR3511_L_120Hz
            Else
                GetRangeStrLCR3511 = rangeStr_US_LCR3511_L_120Hz
            End If
        ElseIf para(0) = 5 And freq_force = 1000 Then ' LCR3511 L 1kHz
            If aplilang = "ja-JP" Then
                GetRangeStrLCR3511 = rangeStr_JP_LCR3511_L_1kHz
            Else
                GetRangeStrLCR3511 = rangeStr_US_LCR3511_L_1kHz
            End If
        Else
            If aplilang = "ja-JP" Then
                GetRangeStrLCR3511 = rangeStr_JP_LCR3511
            Else
                GetRangeStrLCR3511 = rangeStr_US_LCR3511
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns the label for range index no. IM7580 gets an empty string. LCR3511's label depends
    ''' on its current para(0) and freq through GetRangeStrLCR3511. IM3570 has its own tables, and
    ''' other models use the IM3523S tables.
    ''' </summary>
    Public Function GetRangeStr(ByVal no As Integer) As String
        'レンジの文字列を返す

        If Model = modelpar.IM7580 Then
            Return ""
        End If

        Select Case aplilang
            Case "ja-JP"
                Select Case Model
                    Case modelpar.IM3570
                        GetRangeStr = rangeStr_JP_IM3570(no)
                    Case modelpar.LCR3511
                        ' Selects the LCR3511 table first, then indexes it with no.
                        GetRangeStr = GetRangeStrLCR3511(0)(no)
                    Case Else
                        GetRangeStr = rangeStr_JP_IM3523S(no)
                End Select
            Case "en-US"
                Select Case Model
                    Case modelpar.IM3570
                        GetRangeStr = rangeStr_US_IM3570(no)
                    Case modelpar.LCR3511
                        GetRangeStr = GetRangeStrLCR3511(0)(no)
                    Case Else
                        GetRangeStr = rangeStr_US_IM3523S(no)
                End Select
            Case Else
                Select Case Model
                    Case modelpar.IM3570
                        GetRangeStr = rangeStr_US_IM3570(no)
                    Case modelpar.LCR3511
                        GetRangeStr = GetRangeStrLCR3511(0)(no)
                    Case Else
                        GetRangeStr = rangeStr_US_IM3523S(no)
                End Select
        End Select


    End Function
    ''' <summary>
    ''' Returns the whole label array for the current Model and language. For IM7580 it returns
    ''' Nothing, so callers must test for Nothing before indexing or enumerating.
    ''' </summary>
    Public Function GetAllRangeStr() As String()

        If Model = modelpar.IM7580 Then
            Return Nothing
        End If

        Select Case aplilang
            Case "ja-JP"
                Select Case Model
                    Case modelpar.IM3570
                        GetAllRangeStr = rangeStr_JP_IM3570
                    Case modelpar.LCR3511
                        GetAllRangeStr = GetRangeStrLCR3511(0)
                    Case Else
                        GetAllRangeStr = rangeStr_JP_IM3523S
                End Select
            Case "en-US"
                Select Case Model
                    Case modelpar.IM3570
                        GetAllRangeStr = rangeStr_US_IM3570
                    Case modelpar.LCR3511
                        GetAllRangeStr = GetRangeStrLCR3511(0)
                    Case Else
                        GetAllRangeStr = rangeStr_US_IM3523S
                End Select
            Case Else
                Select Case Model
                    Case modelpar.IM3570
                        GetAllRangeStr = rangeStr_US_IM3570
                    Case modelpar.LCR3511
                        GetAllRangeStr = GetRangeStrLCR3511(0)
                    Case Else
                        GetAllRangeStr = rangeStr_US_IM3523S
                End Select
        End Select


    End Function

    ''' <summary>
    ''' Same as GetAllRangeStr but keyed on the model m passed in. The LCR3511 branch still uses the
    ''' current para(0) and freq, not values belonging to m.
    ''' </summary>
    Public Function GetAllRangeStr2(ByVal m As Integer) As String()
        If m = modelpar.IM7580 Then
            Return Nothing
        End If

        Select Case aplilang
            Case "ja-JP"
                Select Case m
                    Case modelpar.IM3570
                        GetAllRangeStr2 = rangeStr_JP_IM3570
                    Case modelpar.LCR3511
                        GetAllRangeStr2 = GetRangeStrLCR3511(0)
                    Case Else
                        GetAllRangeStr2 = rangeStr_JP_IM3523S
                End Select
            Case "en-US"
                Select Case m
                    Case modelpar.IM3570
                        GetAllRangeStr2 = rangeStr_US_IM3570
                    Case modelpar.LCR3511
                        GetAllRangeStr2 = GetRangeStrLCR3511(0)
                    Case Else
                        GetAllRangeStr2 = rangeStr_US_IM3523S
                End Select
            Case Else
                Select Case m
                    Case modelpar.IM3570
                        GetAllRangeStr2 = rangeStr_US_IM3570
                    Case modelpar.LCR3511
                        GetAllRangeStr2 = GetRangeStrLCR3511(0)
                    Case Else
                        GetAllRangeStr2 = rangeStr_US_IM3523S
                End Select
        End Select
    End Function

    ''' <summary>
    ''' Low-Z on/off for models other than IM3523, IM7580 and LCR3511. After success both the flag
    ''' and the level values are read back.
    ''' </summary>
    Public Function SetLowZ(ByVal val As Integer) As Boolean
        SetLowZ = False

        If Model = modelpar.IM3523 Or Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            '該当モデルは機能なし
            Return False
        End If

        If lo0 <> val Then
            InterfaceLib.WriteData(":RANG:LOWZ " & onoffStr(val))
            SetLowZ = CheckCommandErr()
            If SetLowZ Then
                GetLowZ()
                GetLevelVal()
            Else
                MsgBox(My.Resources.ErrSetaclowz)
            End If
        End If

    End Function

    ''' <summary>
    ''' Maps the on/off reply into lo0.
    ''' </summary>
    Public Function GetLowZ() As Boolean
        GetLowZ = False

        Dim str As String = ""

        If Model = modelpar.IM3523 Or Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            '該当モデルは機能なし
            Return False
        End If

        InterfaceLib.WriteReadData(":RANG:LOWZ?", str, TimeoutDefault, True)
        GetLowZ = CheckCommandErr()

        If GetLowZ Then
            Select Case str
                Case onoffStr(0)
                    lo0 = 0
                Case onoffStr(1)
                    lo0 = 1
            End Select
        Else
            MsgBox(My.Resources.ErrGetaclowz)
        End If

    End Function

    ''' <summary>
    ''' DC low-Z, excluding the same three models. After success lo0_dc and the DC level values are
    ''' refreshed.
    ''' </summary>
    Public Function SetLowZ_dc(ByVal val As Integer) As Boolean
        SetLowZ_dc = False

        If Model = modelpar.IM3523 Or Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            '該当モデルは機能なし
            Return False
        End If

        If lo0_dc <> val Then
            InterfaceLib.WriteData(":DCR:RANG:LOWZ " & onoffStr(val))
            SetLowZ_dc = CheckCommandErr()
            If SetLowZ_dc Then
                GetLowZ_dc()
                GetLevelVal_dc()
            Else
                MsgBox(My.Resources.ErrSetdclowz)
            End If
        End If

    End Function

    ''' <summary>
    ''' Maps the DC low-Z reply into lo0_dc.
    ''' </summary>
    Public Function GetLowZ_dc() As Boolean
        GetLowZ_dc = False

        Dim str As String = ""

        If Model = modelpar.IM3523 Or Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            '該当モデルは機能なし
            Return False
        End If

        InterfaceLib.WriteReadData(":DCR:RANG:LOWZ?", str, TimeoutDefault, True)
        GetLowZ_dc = CheckCommandErr()

        If GetLowZ_dc Then
            Select Case str
                Case onoffStr(0)
                    lo0_dc = 0
                Case onoffStr(1)
                    lo0_dc = 1
            End Select
        Else
            MsgBox(My.Resources.ErrGetdclowz)
        End If

    End Function

    ''' <summary>
    ''' IM3523 sends the range-synchronised form with "ALL, ", while its getter reads back the entry
    ''' for the cached range only. IM7580 and LCR3511 have their own speed tables, and other models
    ''' use speedStr. An equal value sends nothing and returns False.
    ''' </summary>
    Public Function SetSpeed(ByVal val As Integer) As Boolean
        SetSpeed = False

        If speed <> val Then
            Select Case Model
                Case modelpar.IM3523
                    InterfaceLib.WriteData(":RANG:SYNC:SPEE " & "ALL, " & speedStr(val))
                Case modelpar.IM7580
                    InterfaceLib.WriteData(":SPEE " & speedStr_IM7580(val))
                Case modelpar.LCR3511
                    InterfaceLib.WriteData(":SPEE " & speedStr_LCR3511(val))
                Case Else
                    InterfaceLib.WriteData(":SPEE " & speedStr(val))
            End Select

            SetSpeed = CheckCommandErr()
            If SetSpeed Then
                GetSpeed()
            Else
                MsgBox(My.Resources.ErrSetacspeed)
            End If
        End If

    End Function

    ''' <summary>
    ''' For IM3523 the query names the current range through rangecmd(range), so range must be up to
    ''' date before this runs. IM7580 maps five replies, LCR3511 three and other models four. An
    ''' unmatched reply leaves speed unchanged.
    ''' </summary>
    Public Function GetSpeed() As Boolean
        GetSpeed = False

        Dim str As String = ""

        Select Case Model
            Case modelpar.IM3523
                InterfaceLib.WriteReadData(":RANG:SYNC:SPEE? " & rangecmd(range), str, TimeoutDefault, True)
            Case Else
                InterfaceLib.WriteReadData(":SPEE?", str, TimeoutDefault, True)
        End Select

        GetSpeed = CheckCommandErr()

        If GetSpeed Then
            If Model = modelpar.IM7580 Then
                Select Case str
                    Case speedStr_IM7580(0)
                        speed = 0
                    Case speedStr_IM7580(1)
                        speed = 1
                    Case speedStr_IM7580(2)
                        speed = 2
                    Case speedStr_IM7580(3)
                        speed = 3
                    Case speedStr_IM7580(4)
                        speed = 4
                End Select
            ElseIf Model = modelpar.LCR3511 Then
                Select Case str
                    Case speedStr_LCR3511(0)
                        speed = 0
                    Case speedStr_LCR3511(1)
                        speed = 1
                    Case speedStr_LCR3511(2)
                        speed = 2
                End Select
            Else
                Select Case str
                    Case speedStr(0)
                        speed = 0
                    Case speedStr(1)
                        speed = 1
                    Case speedStr(2)
                        speed = 2
                    Case speedStr(3)
                        speed = 3
                End Select
            End If
        Else
            MsgBox(My.Resources.ErrGetacspeed)
        End If

    End Function

    ''' <summary>
    ''' Only IM7580 gets past the guard. The wave count is sent as a plain integer.
    ''' </summary>
    Public Function SetWave(ByVal val As Integer) As Boolean
        SetWave = False

        If Model <> modelpar.IM7580 Then
            '該当モデル以外は機能なし
            Return False
        End If

        If wave <> val Then
            InterfaceLib.WriteData(":SPEE:WAVE " & StringExtensions.ValueToString(val, "D"))
            SetWave = CheckCommandErr()
            If SetWave Then
                GetWave()
            Else
                MsgBox(My.Resources.ErrSetacwave)
            End If
        End If

    End Function

    ''' <summary>
    ''' Parses the IM7580 wave count as an integer, ignoring the parse error flag.
    ''' </summary>
    Public Function GetWave() As Boolean
        GetWave = False

        Dim str As String = ""
        Dim err As Boolean

        If Model <> modelpar.IM7580 Then
            '該当モデル以外は機能なし
            Return False
        End If

        InterfaceLib.WriteReadData(":SPEE:WAVE?", str, TimeoutDefault, True)
        GetWave = CheckCommandErr()

        If GetWave Then
            wave = StringExtensions.StringToInteger(str, err)
        Else
            MsgBox(My.Resources.ErrGetacwave)
        End If

    End Function

    ''' <summary>
    ''' DC speed for models other than IM7580 and LCR3511, with IM3523 using the ALL form. All of
    ''' these models share the speedStr table.
    ''' </summary>
    Public Function SetSpeed_dc(ByVal val As Integer) As Boolean
        SetSpeed_dc = False

        If Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            Return False
        End If

        If speed_dc <> val Then
            Select Case Model
                Case modelpar.IM3523
                    InterfaceLib.WriteData(":DCR:RANG:SYNC:SPEE " & "ALL, " & speedStr(val))
                Case Else
                    InterfaceLib.WriteData(":DCR:SPEE " & speedStr(val))
            End Select
            SetSpeed_dc = CheckCommandErr()
            If SetSpeed_dc Then
                GetSpeed_dc()
            Else
                MsgBox(My.Resources.ErrSetdcspeed)
            End If
        End If

    End Function

    ''' <summary>
    ''' For IM3523 the DC query names range_dc through rangecmd, so range_dc must be refreshed
    ''' first.
    ''' </summary>
    Public Function GetSpeed_dc() As Boolean
        GetSpeed_dc = False

        Dim str As String = ""

        If Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            Return False
        End If

        Select Case Model
            Case modelpar.IM3523
                InterfaceLib.WriteReadData(":DCR:RANG:SYNC:SPEE? " & rangecmd(range_dc), str, TimeoutDefault, True)
            Case Else
                InterfaceLib.WriteReadData(":DCR:SPEE?", str, TimeoutDefault, True)
        End Select

        GetSpeed_dc = CheckCommandErr()

        If GetSpeed_dc Then

            Select Case str
                Case speedStr(0)
                    speed_dc = 0
                Case speedStr(1)
                    speed_dc = 1
                Case speedStr(2)
                    speed_dc = 2
                Case speedStr(3)
                    speed_dc = 3
            End Select

        Else
            MsgBox(My.Resources.ErrGetdcspeed)
        End If

    End Function

    ''' <summary>
    ''' Has no model guard. val indexes trigStr, whose entries 0 and 1 GetTrig maps back. An equal
    ''' value returns False with nothing sent.
    ''' </summary>
    Public Function SetTrig(ByVal val As Integer) As Boolean
        SetTrig = False

        If trig <> val Then
            InterfaceLib.WriteData(":TRIG " & trigStr(val))
            SetTrig = CheckCommandErr()
            If SetTrig Then
                GetTrig()
            Else
                MsgBox(My.Resources.ErrSettrig)
            End If
        End If
    End Function

    ''' <summary>
    ''' Maps the trigger reply to 0 or 1. Any other reply leaves trig unchanged.
    ''' </summary>
    Public Function GetTrig() As Boolean
        GetTrig = False

        Dim str As String = ""

        InterfaceLib.WriteReadData(":TRIG?", str, TimeoutDefault, True)
        GetTrig = CheckCommandErr()

        If GetTrig Then
            Select Case str
                Case trigStr(0)
                    trig = 0
                Case trigStr(1)
                    trig = 1
            End Select
        Else
            MsgBox(My.Resources.ErrGettrig)
        End If
    End Function

    ''' <summary>
    ''' val is a Decimal compared with ave_num and sent with no decimals through F0. IM3523 uses the
    ''' ALL form. LCR3511 returns False without sending.
    ''' </summary>
    Public Function SetAveNum(ByVal val As Decimal) As Boolean
        SetAveNum = False

        If Model = modelpar.LCR3511 Then
            Return False
        End If

        If ave_num <> val Then
            Select Case Model
                Case modelpar.IM3523
                    InterfaceLib.WriteData(":RANG:SYNC:AVER " & "ALL, " & StringExtensions.ValueToString(val, "F0"))
                Case Else
                    InterfaceLib.WriteData(":AVER " & StringExtensions.ValueToString(val, "F0"))
            End Select

            SetAveNum = CheckCommandErr()
            If SetAveNum Then
                GetAveNum()
            Else
                MsgBox(My.Resources.ErrSetacaverage)
            End If
        End If
    End Function

    ''' <summary>
    ''' For IM3523 the averaging query carries the cached range through rangecmd(range).
    ''' </summary>
    Public Function GetAveNum() As Boolean
        GetAveNum = False

        Dim str As String = ""
        Dim err As Boolean

        If Model = modelpar.LCR3511 Then
            Return False
        End If

        Select Case Model
            Case modelpar.IM3523
                InterfaceLib.WriteReadData(":RANG:SYNC:AVER? " & rangecmd(range), str, TimeoutDefault, True)
            Case Else
                InterfaceLib.WriteReadData(":AVER?", str, TimeoutDefault, True)
        End Select

        GetAveNum = CheckCommandErr()

        If GetAveNum Then
            If str = onoffStr(0) Then
                'OFFは平均化なしと同じなので1にしておく
                ave_num = 1
            Else
                ave_num = StringExtensions.StringToInteger(str, err)
            End If
        Else
            MsgBox(My.Resources.ErrGetacaverage)
        End If
    End Function

    ''' <summary>
    ''' DC averaging for models other than IM7580 and LCR3511. The pattern matches SetAveNum, with
    ''' the ALL form for IM3523.
    ''' </summary>
    Public Function SetAveNum_dc(ByVal val As Decimal) As Boolean
        SetAveNum_dc = False

        If Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            Return False
        End If

        If ave_num_dc <> val Then
            Select Case Model
                Case modelpar.IM3523
                    InterfaceLib.WriteData(":DCR:RANG:SYNC:AVER " & "ALL, " & StringExtensions.ValueToString(val, "F0"))
                Case Else
                    InterfaceLib.WriteData(":DCR:AVER " & StringExtensions.ValueToString(val, "F0"))
            End Select
            SetAveNum_dc = CheckCommandErr()
            If SetAveNum_dc Then
                GetAveNum_dc()
            Else
                MsgBox(My.Resources.ErrSetdcaverage)
            End If
        End If
    End Function

    ''' <summary>
    ''' For IM3523 the query uses range_dc. An OFF reply is turned into 1 in the same way as in
    ''' GetAveNum.
    ''' </summary>
    Public Function GetAveNum_dc() As Boolean
        GetAveNum_dc = False

        Dim str As String = ""
        Dim err As Boolean

        If Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            Return False
        End If

        Select Case Model
            Case modelpar.IM3523
                InterfaceLib.WriteReadData(":DCR:RANG:SYNC:AVER? " & rangecmd(range_dc), str, TimeoutDefault, True)
            Case Else
                InterfaceLib.WriteReadData(":DCR:AVER?", str, TimeoutDefault, True)
        End Select

        GetAveNum_dc = CheckCommandErr()

        If GetAveNum_dc Then
            If str = onoffStr(0) Then
                'OFFは平均化なしと同じなので1にしておく
                ave_num_dc = 1
            Else
                ave_num_dc = StringExtensions.StringToInteger(str, err)
            End If
        Else
            MsgBox(My.Resources.ErrGetdcaverage)
        End If
    End Function

    ''' <summary>
    ''' The delay is sent with five decimals, with the ALL form for IM3523. LCR3511 returns False.
    ''' An equal value sends nothing.
    ''' </summary>
    Public Function SetTrigDelayTime(ByVal val As Single) As Boolean
        SetTrigDelayTime = False

        If Model = modelpar.LCR3511 Then
            Return False
        End If

        If trig_delay_time <> val Then
            Select Case Model
                Case modelpar.IM3523
                    InterfaceLib.WriteData(":RANG:SYNC:TRIG:DEL " & "ALL, " & StringExtensions.ValueToString(val, "F5"))
                Case Else
                    InterfaceLib.WriteData(":TRIG:DEL " & StringExtensions.ValueToString(val, "F5"))
            End Select

            SetTrigDelayTime = CheckCommandErr()
            If SetTrigDelayTime Then
                GetTrigDelayTime()
            Else
                MsgBox(My.Resources.ErrSetactrigdelay)
            End If
        End If
    End Function

    ''' <summary>
    ''' For IM3523 the delay query names the cached range. The reply is parsed to Single with errors
    ''' ignored.
    ''' </summary>
    Public Function GetTrigDelayTime() As Boolean
        GetTrigDelayTime = False

        Dim str As String = ""
        Dim err As Boolean

        If Model = modelpar.LCR3511 Then
            Return False
        End If

        Select Case Model
            Case modelpar.IM3523
                InterfaceLib.WriteReadData(":RANG:SYNC:TRIG:DEL? " & rangecmd(range), str, TimeoutDefault, True)
            Case Else
                InterfaceLib.WriteReadData(":TRIG:DEL?", str, TimeoutDefault, True)
        End Select

        GetTrigDelayTime = CheckCommandErr()

        If GetTrigDelayTime Then
            trig_delay_time = StringExtensions.StringToSingle(str, err)
        Else
            MsgBox(My.Resources.ErrGetactrigdelay)
        End If
    End Function

    ''' <summary>
    ''' Only IM3570 uses this DC delay command. Other models get their DC delays through SetDcDelay
    ''' and SetAdjDelay, which exclude IM3570.
    ''' </summary>
    Public Function SetTrigDelayTime_dc(ByVal val As Single) As Boolean
        SetTrigDelayTime_dc = False

        If Model <> modelpar.IM3570 Then
            Return False
        End If

        If trig_delay_time_dc <> val Then
            InterfaceLib.WriteData(":DCR:DEL " & StringExtensions.ValueToString(val, "F5"))
            SetTrigDelayTime_dc = CheckCommandErr()
            If SetTrigDelayTime_dc Then
                GetTrigDelayTime_dc()
            Else
                MsgBox(My.Resources.ErrSetdctrigdelay)
            End If
        End If
    End Function

    ''' <summary>
    ''' Reads the IM3570 DC delay into trig_delay_time_dc.
    ''' </summary>
    Public Function GetTrigDelayTime_dc() As Boolean
        GetTrigDelayTime_dc = False

        Dim str As String = ""
        Dim err As Boolean

        If Model <> modelpar.IM3570 Then
            Return False
        End If

        InterfaceLib.WriteReadData(":DCR:DEL?", str, TimeoutDefault, True)
        GetTrigDelayTime_dc = CheckCommandErr()

        If GetTrigDelayTime_dc Then
            trig_delay_time_dc = StringExtensions.StringToSingle(str, err)
        Else
            MsgBox(My.Resources.ErrGetdctrigdelay)
        End If
    End Function

    ''' <summary>
    ''' Excludes IM3570 and LCR3511. IM3523 uses the range-synchronised ALL form, other models the
    ''' plain form.
    ''' </summary>
    Public Function SetTrigSync(ByVal val As Integer) As Boolean
        SetTrigSync = False

        If Model = modelpar.IM3570 Or Model = modelpar.LCR3511 Then
            Return False
        End If

        If trig_sync <> val Then
            Select Case Model
                Case modelpar.IM3523
                    InterfaceLib.WriteData(":RANG:SYNC:SSO " & "ALL, " & onoffStr(val))
                Case Else
                    InterfaceLib.WriteData(":SSO " & onoffStr(val))
            End Select
            SetTrigSync = CheckCommandErr()
            If SetTrigSync Then
                GetTrigSync()
            Else
                MsgBox(My.Resources.ErrSetAcTrigSync)
            End If
        End If
    End Function

    ''' <summary>
    ''' For IM3523 the query carries the cached range. The on/off reply maps to 0 or 1.
    ''' </summary>
    Public Function GetTrigSync() As Boolean
        GetTrigSync = False

        Dim str As String = ""

        If Model = modelpar.IM3570 Or Model = modelpar.LCR3511 Then
            Return False
        End If

        Select Case Model
            Case modelpar.IM3523
                InterfaceLib.WriteReadData(":RANG:SYNC:SSO? " & rangecmd(range), str, TimeoutDefault, True)
            Case Else
                InterfaceLib.WriteReadData(":SSO?", str, TimeoutDefault, True)
        End Select

        GetTrigSync = CheckCommandErr()

        If GetTrigSync Then
            Select Case str
                Case onoffStr(0)
                    trig_sync = 0
                Case onoffStr(1)
                    trig_sync = 1
            End Select
        Else
            MsgBox(My.Resources.ErrGetAcTrigSync)
        End If
    End Function

    ''' <summary>
    ''' Shares its failure message with SetTrigSync. As in SetTrigSync, IM3523 uses the ALL form.
    ''' </summary>
    Public Function SetTrigSyncTime(ByVal val As Single) As Boolean
        SetTrigSyncTime = False

        If Model = modelpar.IM3570 Or Model = modelpar.LCR3511 Then
            Return False
        End If

        If trig_sync_time <> val Then
            Select Case Model
                Case modelpar.IM3523
                    InterfaceLib.WriteData(":RANG:SYNC:SSO:WAIT " & "ALL, " & StringExtensions.ValueToString(val, "F5"))
                Case Else
                    InterfaceLib.WriteData(":SSO:WAIT " & StringExtensions.ValueToString(val, "F5"))
            End Select
            SetTrigSyncTime = CheckCommandErr()
            If SetTrigSyncTime Then
                GetTrigSyncTime()
            Else
                MsgBox(My.Resources.ErrSetAcTrigSync)
            End If
        End If
    End Function

    ''' <summary>
    ''' For IM3523 the wait time is read for the cached range only.
    ''' </summary>
    Public Function GetTrigSyncTime() As Boolean
        GetTrigSyncTime = False

        Dim str As String = ""
        Dim err As Boolean

        If Model = modelpar.IM3570 Or Model = modelpar.LCR3511 Then
            Return False
        End If

        Select Case Model
            Case modelpar.IM3523
                InterfaceLib.WriteReadData(":RANG:SYNC:SSO:WAIT? " & rangecmd(range), str, TimeoutDefault, True)
            Case Else
                InterfaceLib.WriteReadData(":SSO:WAIT?", str, TimeoutDefault, True)
        End Select

        GetTrigSyncTime = CheckCommandErr()

        If GetTrigSyncTime Then
            trig_sync_time = StringExtensions.StringToSingle(str, err)
        Else
            MsgBox(My.Resources.ErrGetAcTrigSync)
        End If
    End Function

    ''' <summary>
    ''' DC bias on/off for models other than IM3523, IM7580 and LCR3511. An equal value returns
    ''' False without sending.
    ''' </summary>
    Public Function SetDcBias(ByVal val As Integer) As Boolean
        SetDcBias = False

        If Model = modelpar.IM3523 Or Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            Return False
        End If

        If dc_bias <> val Then
            InterfaceLib.WriteData("DCB " & onoffStr(val))
            SetDcBias = CheckCommandErr()
            If SetDcBias Then
                GetDcBias()
            Else
                MsgBox(My.Resources.ErrSetdcbias)
            End If
        End If
    End Function

    ''' <summary>
    ''' Maps the bias on/off reply into dc_bias.
    ''' </summary>
    Public Function GetDcBias() As Boolean
        GetDcBias = False

        Dim str As String = ""

        If Model = modelpar.IM3523 Or Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            Return False
        End If

        InterfaceLib.WriteReadData("DCB?", str, TimeoutDefault, True)
        GetDcBias = CheckCommandErr()

        If GetDcBias Then
            Select Case str
                Case onoffStr(0)
                    dc_bias = 0
                Case onoffStr(1)
                    dc_bias = 1
            End Select
        Else
            MsgBox(My.Resources.ErrGetdcbias)
        End If
    End Function

    ''' <summary>
    ''' Sends the bias level with five decimals when it differs from dc_bias_level, then reads it
    ''' back.
    ''' </summary>
    Public Function SetDcBiasLevel(ByVal val As Single) As Boolean
        SetDcBiasLevel = False

        If Model = modelpar.IM3523 Or Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            Return False
        End If

        If dc_bias_level <> val Then
            InterfaceLib.WriteData("DCB:LEV " & StringExtensions.ValueToString(val, "F5"))
            SetDcBiasLevel = CheckCommandErr()
            If SetDcBiasLevel Then
                GetDcBiasLevel()
            Else
                MsgBox(My.Resources.ErrSetdcbiaslevel)
            End If
        End If
    End Function

    ''' <summary>
    ''' Parses the bias level reply to Single, ignoring the error flag.
    ''' </summary>
    Public Function GetDcBiasLevel() As Boolean
        GetDcBiasLevel = False

        Dim str As String = ""
        Dim err As Boolean

        If Model = modelpar.IM3523 Or Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            Return False
        End If

        InterfaceLib.WriteReadData("DCB:LEV?", str, TimeoutDefault, True)
        GetDcBiasLevel = CheckCommandErr()

        If GetDcBiasLevel Then
            dc_bias_level = StringExtensions.StringToSingle(str, err)
        Else
            MsgBox(My.Resources.ErrGetdcbiaslevel)
        End If
    End Function

    ''' <summary>
    ''' With two &lt;&gt; tests joined by And, the early return happens only when Model is neither
    ''' IM3570 nor IM3536, so those two models reach the command.
    ''' </summary>
    Public Function SetDCAdj_dc(ByVal val As Integer) As Boolean
        SetDCAdj_dc = False

        If Model <> modelpar.IM3570 And Model <> modelpar.IM3536 Then
            '該当モデルのみ
            Return False
        End If

        If meas_offset_dc <> val Then
            InterfaceLib.WriteData(":DCR:ADJ " & onoffStr(val))
            SetDCAdj_dc = CheckCommandErr()
            If SetDCAdj_dc Then
                GetDCAdj_dc()
            Else
                MsgBox(My.Resources.ErrSetdcadjust)
            End If
        End If
    End Function

    ''' <summary>
    ''' Maps the adjustment on/off reply into meas_offset_dc.
    ''' </summary>
    Public Function GetDCAdj_dc() As Boolean
        GetDCAdj_dc = False

        Dim str As String = ""

        If Model <> modelpar.IM3570 And Model <> modelpar.IM3536 Then
            '該当モデルのみ
            Return False
        End If

        InterfaceLib.WriteReadData(":DCR:ADJ?", str, TimeoutDefault, True)
        GetDCAdj_dc = CheckCommandErr()

        If GetDCAdj_dc Then
            Select Case str
                Case onoffStr(0)
                    meas_offset_dc = 0
                Case onoffStr(1)
                    meas_offset_dc = 1
            End Select
        Else
            MsgBox(My.Resources.ErrGetdcadjust)
        End If
    End Function

    ''' <summary>
    ''' val is parsed only to compare it with the cached delay, ignoring parse errors, and is then
    ''' sent verbatim as text. The value stored afterwards comes from GetDcDelay's reply, not from
    ''' val.
    ''' </summary>
    Public Function SetDcDelay(ByVal val As String) As Boolean
        SetDcDelay = False

        Dim err As Boolean

        If Model = modelpar.IM3570 Or Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            Return False
        End If

        If dc_delay_time_dc <> StringExtensions.StringToSingle(val, err) Then
            InterfaceLib.WriteData(":DCR:DCD " & val)
            SetDcDelay = CheckCommandErr()
            If SetDcDelay Then
                GetDcDelay()
            Else
                MsgBox(My.Resources.ErrSetDcDelay)
            End If
        End If

    End Function
    ''' <summary>
    ''' Excludes the same three models as SetDcDelay and parses the reply into dc_delay_time_dc.
    ''' </summary>
    Public Function GetDcDelay() As Boolean
        GetDcDelay = False

        Dim str As String = ""

        If Model = modelpar.IM3570 Or Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            Return False
        End If

        InterfaceLib.WriteReadData(":DCR:DCD?", str, TimeoutDefault, True)
        Dim err As Boolean
        GetDcDelay = CheckCommandErr()

        If GetDcDelay Then
            dc_delay_time_dc = StringExtensions.StringToSingle(str, err)
        Else
            MsgBox(My.Resources.ErrGetDcDelay)
        End If
    End Function
    ''' <summary>
    ''' Same pattern as SetDcDelay for the adjustment delay: a text value, compared as Single and
    ''' sent as given.
    ''' </summary>
    Public Function SetAdjDelay(ByVal val As String) As Boolean
        SetAdjDelay = False

        Dim err As Boolean

        If Model = modelpar.IM3570 Or Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            Return False
        End If

        If adj_delay_time_dc <> StringExtensions.StringToSingle(val, err) Then
            InterfaceLib.WriteData(":DCR:ADJD " & val)
            SetAdjDelay = CheckCommandErr()
            If SetAdjDelay Then
                GetAdjDelay()
            Else
                MsgBox(My.Resources.ErrSetAdjDelay)
            End If
        End If
    End Function
    ''' <summary>
    ''' Parses the adjustment delay reply into adj_delay_time_dc.
    ''' </summary>
    Public Function GetAdjDelay() As Boolean
        GetAdjDelay = False

        Dim str As String = ""

        If Model = modelpar.IM3570 Or Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            Return False
        End If

        InterfaceLib.WriteReadData(":DCR:ADJD?", str, TimeoutDefault, True)
        Dim err As Boolean
        GetAdjDelay = CheckCommandErr()

        If GetAdjDelay Then
            adj_delay_time_dc = StringExtensions.StringToSingle(str, err)
        Else
            MsgBox(My.Resources.ErrGetAdjDelay)
        End If
    End Function
    ''' <summary>
    ''' val indexes LineFreqCmdStr, whose entries 0 and 1 GetLineFreq maps back. IM3570, IM7580 and
    ''' LCR3511 return False.
    ''' </summary>
    Public Function SetLineFreq(ByVal val As Integer) As Boolean
        SetLineFreq = False

        If Model = modelpar.IM3570 Or Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            Return False
        End If

        If line_freq_dc <> val Then
            InterfaceLib.WriteData(":DCR:LFR " & LineFreqCmdStr(val))
            SetLineFreq = CheckCommandErr()
            If SetLineFreq Then
                GetLineFreq()
            Else
                MsgBox(My.Resources.ErrSetLineFreq)
            End If
        End If
    End Function
    ''' <summary>
    ''' A reply equal to neither entry leaves line_freq_dc unchanged while the function returns
    ''' True.
    ''' </summary>
    Public Function GetLineFreq() As Boolean
        GetLineFreq = False

        Dim str As String = ""

        If Model = modelpar.IM3570 Or Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            Return False
        End If

        InterfaceLib.WriteReadData(":DCR:LFR?", str, TimeoutDefault, True)
        GetLineFreq = CheckCommandErr()

        If GetLineFreq Then
            If str = LineFreqCmdStr(0) Then
                line_freq_dc = 0
            ElseIf str = LineFreqCmdStr(1) Then
                line_freq_dc = 1
            End If
        Else
            MsgBox(My.Resources.ErrGetLineFreq)
        End If

    End Function

    ''' <summary>
    ''' Five models are excluded, so among the named models only IM3533, IM3533_01 and IM3590 send
    ''' the temperature correction switch.
    ''' </summary>
    Public Function SetTempAdj(ByVal val As Integer) As Boolean
        SetTempAdj = False

        If Model = modelpar.IM3523 Or Model = modelpar.IM3536 Or Model = modelpar.IM3570 Or Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            Return False
        End If

        If temp_dc <> val Then
            InterfaceLib.WriteData(":DCR:TCOR " & onoffStr(val))
            SetTempAdj = CheckCommandErr()
            If SetTempAdj Then
                GetTempAdj()
            Else
                MsgBox(My.Resources.ErrSetTempAdj)
            End If
        End If
    End Function
    ''' <summary>
    ''' Maps the temperature correction on/off reply into temp_dc.
    ''' </summary>
    Public Function GetTempAdj() As Boolean
        GetTempAdj = False

        Dim str As String = ""

        If Model = modelpar.IM3523 Or Model = modelpar.IM3536 Or Model = modelpar.IM3570 Or Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            Return False
        End If

        InterfaceLib.WriteReadData(":DCR:TCOR?", str, TimeoutDefault, True)
        GetTempAdj = CheckCommandErr()

        If GetTempAdj Then
            Select Case str
                Case onoffStr(0)
                    temp_dc = 0
                Case onoffStr(1)
                    temp_dc = 1
            End Select
        Else
            MsgBox(My.Resources.ErrGetTempAdj)
        End If
    End Function
    ''' <summary>
    ''' Has no cache comparison. base and coe are joined with a comma and sent as given, then the
    ''' stored values come from GetTempPara.
    ''' </summary>
    Public Function SetTempPara(ByVal base As String, ByVal coe As String) As Boolean
        SetTempPara = False

        If Model = modelpar.IM3523 Or Model = modelpar.IM3536 Or Model = modelpar.IM3570 Or Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            Return False
        End If

        InterfaceLib.WriteData(":DCR:TCOR:PAR " & base & "," & coe)
        SetTempPara = CheckCommandErr()
        If SetTempPara Then
            GetTempPara()
        Else
            MsgBox(My.Resources.ErrSetTempPara)
        End If
    End Function
    ''' <summary>
    ''' The reply is split at commas. The first field becomes temp_base_dc as a Single and the
    ''' second temp_coe_dc as an Integer. A reply with no comma leaves str2 with one element, so
    ''' reading str2(1) raises IndexOutOfRangeException.
    ''' </summary>
    Public Function GetTempPara() As Boolean
        GetTempPara = False

        Dim str As String = ""

        If Model = modelpar.IM3523 Or Model = modelpar.IM3536 Or Model = modelpar.IM3570 Or Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            Return False
        End If

        InterfaceLib.WriteReadData(":DCR:TCOR:PAR?", str, TimeoutDefault, True)
        GetTempPara = CheckCommandErr()

        If GetTempPara Then
            Dim str2() As String = str.Split(","c)
            Dim err As Boolean
            temp_base_dc = StringExtensions.StringToSingle(str2(0), err)
            temp_coe_dc = StringExtensions.StringToInteger(str2(1), err)
        Else
            MsgBox(My.Resources.ErrGetTempPara)
        End If
    End Function
    ''' <summary>
    ''' Only LCR3511 sends. After success it reads back both circuit_auto and circuit, so the cached
    ''' circuit reflects the instrument after the auto setting changes.
    ''' </summary>
    Public Function SetCircuitAuto(ByVal val As Integer) As Boolean
        SetCircuitAuto = False

        If Model <> modelpar.LCR3511 Then
            Return False
        End If

        If circuit_auto <> val Then
            InterfaceLib.WriteData(":CIRC:AUTO " & onoffStr(val))
            SetCircuitAuto = CheckCommandErr()
            If SetCircuitAuto Then
                GetCircuitAuto()
                GetCircuit()
            Else
                MsgBox(My.Resources.ErrSetcircuitauto)
            End If
        End If
    End Function
    ''' <summary>
    ''' Maps the LCR3511 auto-circuit reply into circuit_auto.
    ''' </summary>
    Public Function GetCircuitAuto() As Boolean
        GetCircuitAuto = False

        Dim str As String = ""

        If Model <> modelpar.LCR3511 Then
            Return False
        End If

        InterfaceLib.WriteReadData(":CIRC:AUTO?", str, TimeoutDefault, True)
        GetCircuitAuto = CheckCommandErr()

        If GetCircuitAuto Then
            Select Case str
                Case onoffStr(0)
                    circuit_auto = 0
                Case onoffStr(1)
                    circuit_auto = 1
            End Select
        Else
            MsgBox(My.Resources.ErrGetcircuitauto)
        End If
    End Function
    ''' <summary>
    ''' val indexes circuitStr, and GetCircuit maps entries 0 and 1 back. An equal value sends
    ''' nothing.
    ''' </summary>
    Public Function SetCircuit(ByVal val As Integer) As Boolean
        SetCircuit = False

        If Model <> modelpar.LCR3511 Then
            Return False
        End If

        If circuit <> val Then
            InterfaceLib.WriteData(":CIRC " & circuitStr(val))
            SetCircuit = CheckCommandErr()
            If SetCircuit Then
                GetCircuit()
            Else
                MsgBox(My.Resources.ErrSetcircuit)
            End If
        End If
    End Function
    ''' <summary>
    ''' Maps the circuit reply to 0 or 1, leaving circuit unchanged for any other text.
    ''' </summary>
    Public Function GetCircuit() As Boolean
        GetCircuit = False

        Dim str As String = ""

        If Model <> modelpar.LCR3511 Then
            Return False
        End If

        InterfaceLib.WriteReadData(":CIRC?", str, TimeoutDefault, True)
        GetCircuit = CheckCommandErr()

        If GetCircuit Then
            Select Case str
                Case circuitStr(0)
                    circuit = 0
                Case circuitStr(1)
                    circuit = 1
            End Select
        Else
            MsgBox(My.Resources.ErrGetcircuit)
        End If
    End Function
    ''' <summary>
    ''' val is sent verbatim. MeasureValid is then set from the instrument's reply by GetMeasVal,
    ''' not from val. LCR3511 returns True without sending.
    ''' </summary>
    Public Function SetMeasVal(ByVal val As String) As Boolean
        SetMeasVal = False

        If Model = modelpar.LCR3511 Then
            Return True
        End If

        InterfaceLib.WriteData(":MEAS:VAL " & val)
        SetMeasVal = CheckCommandErr()
        If SetMeasVal Then
            GetMeasVal()
        Else
            MsgBox(My.Resources.ErrSetmeasvalid)
        End If

    End Function
    ''' <summary>
    ''' Stores the raw reply text in MeasureValid. For LCR3511 it stores an empty string and returns
    ''' True without querying.
    ''' </summary>
    Public Function GetMeasVal() As Boolean
        GetMeasVal = False

        Dim str As String = ""

        If Model = modelpar.LCR3511 Then
            MeasureValid = ""
            Return True
        End If

        InterfaceLib.WriteReadData(":MEAS:VAL?", str, TimeoutDefault, True)
        GetMeasVal = CheckCommandErr()

        If GetMeasVal Then
            MeasureValid = str
        Else
            MessageBox.Show(My.Resources.ErrGetmeasvalid)
        End If
    End Function

    ''' <summary>
    ''' Handles four cases. Both "OFF" sends only the comparator off command. Both "ON" sends
    ''' nothing and returns True. comp "ON" alone turns the comparator on, and bin "ON" alone turns
    ''' BIN on. Any other pair falls through and returns False with nothing sent. Each accepted
    ''' command is followed by GetCompBin.
    ''' </summary>
    Public Function SetComp(ByVal comp As String, ByVal bin As String) As Boolean
        SetComp = False

        If comp = "OFF" And bin = "OFF" Then
            '両方OFF
            InterfaceLib.WriteData(":COMP " & comp)
            SetComp = CheckCommandErr()
            If SetComp Then
                GetCompBin()
            Else
                MsgBox(My.Resources.ErrSetcomp)
            End If
        ElseIf comp = "ON" And bin = "ON" Then
            '両方ON→何もしない
            Return True
        ElseIf comp = "ON" Then
            'Comp ON
            InterfaceLib.WriteData(":COMP " & comp)
            SetComp = CheckCommandErr()
            If SetComp Then
                GetCompBin()
            Else
                MsgBox(My.Resources.ErrSetcomp)
            End If
        ElseIf bin = "ON" Then
            'Bin ON
            InterfaceLib.WriteData(":BIN " & bin)
            SetComp = CheckCommandErr()
            If SetComp Then
                GetCompBin()
            Else
                MsgBox(My.Resources.ErrSetbin)
            End If
        End If

    End Function
    ''' <summary>
    ''' Stores the raw replies in Comp and Bin. For LCR3511 no BIN query is made: Bin becomes empty
    ''' and the return is set True, whatever the COMP query returned.
    ''' </summary>
    Public Function GetCompBin() As Boolean
        GetCompBin = False

        Dim str As String = ""

        InterfaceLib.WriteReadData(":COMP?", str, TimeoutDefault, True)
        GetCompBin = CheckCommandErr()

        If GetCompBin Then
            Comp = str
        Else
            MessageBox.Show(My.Resources.ErrGetcomp)
        End If

        If Model <> modelpar.LCR3511 Then
            InterfaceLib.WriteReadData(":BIN?", str, TimeoutDefault, True)
            GetCompBin = CheckCommandErr()

            If GetCompBin Then
                Bin = str
            Else
                MessageBox.Show(My.Resources.ErrGetbin)
            End If
        Else
            Bin = ""
            GetCompBin = True
        End If
    End Function

    ''' <summary>
    ''' Not binds more loosely than =, so each term reads Not (Model = x), and the early return
    ''' covers every model except IM3570, IM3590 and IM7580. IM7580 uses its own source table.
    ''' </summary>
    Public Function SetSource(ByVal val As Integer) As Boolean
        SetSource = False

        If Not Model = modelpar.IM3570 And Not Model = modelpar.IM3590 And Not Model = modelpar.IM7580 Then
            '該当モデル以外は機能なし
            Return False
        End If

        If Sweep.main_source <> val Then
            If Model = modelpar.IM7580 Then 'IM7580
                InterfaceLib.WriteData(":SWE:MAIN:SOUR " & sweepmainStr_IM7580(val))
            Else
                InterfaceLib.WriteData(":SWE:MAIN:SOUR " & sweepmainStr(val))
            End If

            SetSource = CheckCommandErr()
            If SetSource Then
                GetSource()
            Else
                MsgBox(My.Resources.ErrSetsweepmainsource)
            End If
        End If
    End Function

    ''' <summary>
    ''' IM7580 maps four source replies and the others five, matching the source cases that
    ''' InitSweepPoint fills for each model.
    ''' </summary>
    Public Function GetSource() As Boolean
        GetSource = False

        Dim str As String = ""

        If Not Model = modelpar.IM3570 And Not Model = modelpar.IM3590 And Not Model = modelpar.IM7580 Then
            '該当モデル以外は機能なし
            Return False
        End If

        InterfaceLib.WriteReadData(":SWE:MAIN:SOUR?", str, TimeoutDefault, True)
        GetSource = CheckCommandErr()

        If GetSource Then
            If Model = modelpar.IM7580 Then 'IM7580
                Select Case str
                    Case sweepmainStr_IM7580(0)
                        Sweep.main_source = 0
                    Case sweepmainStr_IM7580(1)
                        Sweep.main_source = 1
                    Case sweepmainStr_IM7580(2)
                        Sweep.main_source = 2
                    Case sweepmainStr_IM7580(3)
                        Sweep.main_source = 3
                End Select
            Else
                Select Case str
                    Case sweepmainStr(0)
                        Sweep.main_source = 0
                    Case sweepmainStr(1)
                        Sweep.main_source = 1
                    Case sweepmainStr(2)
                        Sweep.main_source = 2
                    Case sweepmainStr(3)
                        Sweep.main_source = 3
                    Case sweepmainStr(4)
                        Sweep.main_source = 4
                End Select
            End If
        Else
            MsgBox(My.Resources.ErrGetsweepmainsource)
        End If

    End Function

    ''' <summary>
    ''' Returns the source label array. IM3570 and IM7580 have their own arrays, and other models
    ''' get sweepmainStr.
    ''' </summary>
    Public Function GetSourceAllStr() As String()
        Select Case Model
            Case modelpar.IM3570
                Return sweepmainStr_IM3570
            Case modelpar.IM7580
                Return sweepmainStr_IM7580
            Case Else
                Return sweepmainStr
        End Select
    End Function
    ''' <summary>
    ''' Because of the exclusion list, among the named models only IM3533_01, IM3570 and IM3590 send
    ''' the draw setting. An equal value returns False with nothing sent.
    ''' </summary>
    Public Function SetDraw(ByVal val As Integer) As Boolean
        SetDraw = False

        If Model = modelpar.IM3523 Or Model = modelpar.IM3533 Or Model = modelpar.IM3536 Or Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            '該当モデル以外は機能なし
            Return False
        End If

        If Sweep.draw <> val Then
            InterfaceLib.WriteData(":SWE:DRAW " & sweepdrawStr(val))
            SetDraw = CheckCommandErr()
            If SetDraw Then
                GetDraw()
            Else
                MsgBox(My.Resources.ErrSetsweepdraw)
            End If
        End If
    End Function

    ''' <summary>
    ''' Maps the draw reply to 0 or 1 in Sweep.draw.
    ''' </summary>
    Public Function GetDraw() As Boolean
        GetDraw = False

        Dim str As String = ""

        If Model = modelpar.IM3523 Or Model = modelpar.IM3533 Or Model = modelpar.IM3536 Or Model = modelpar.IM7580 Or Model = modelpar.LCR3511 Then
            '該当モデル以外は機能なし
            Return False
        End If

        InterfaceLib.WriteReadData(":SWE:DRAW?", str, TimeoutDefault, True)
        GetDraw = CheckCommandErr()

        If GetDraw Then
            Select Case str
                Case sweepdrawStr(1)
                    Sweep.draw = 1
                Case sweepdrawStr(0)
                    Sweep.draw = 0
            End Select
        Else
            MsgBox(My.Resources.ErrGetsweepdraw)
        End If
    End Function

    ''' <summary>
    ''' The excluded models are IM3523, IM3533, IM3536 and LCR3511, so IM7580 can set the point
    ''' delay. sweep_set_mode is the value SetSweepPoint records after its last accepted command.
    ''' </summary>
    Public Function SetPointDelayTime(ByVal val As Single) As Boolean
        SetPointDelayTime = False

        If Model = modelpar.IM3523 Or Model = modelpar.IM3533 Or Model = modelpar.IM3536 Or Model = modelpar.LCR3511 Then
            '該当モデル以外は機能なし
            Return False
        End If

        If Sweep.sweep_set_mode <> 3 Then
            If Sweep.delay_time <> val Then
                InterfaceLib.WriteData("SWE:PDEL " & StringExtensions.ValueToString(val, "F5"))
                SetPointDelayTime = CheckCommandErr()
                If SetPointDelayTime Then
                    GetPointDelayTime()
                Else
                    MsgBox(My.Resources.ErrSetsweeppointdelay)
                End If
            End If
        Else
            '可変ポイントが指定されている場合、本コマンドは無視されます。
            Return True
        End If
    End Function
    ''' <summary>
    ''' Reads the point delay into Sweep.delay_time, the value SyncANAset passes back to
    ''' SetPointDelayTime for IM7580.
    ''' </summary>
    Public Function GetPointDelayTime() As Boolean
        GetPointDelayTime = False

        Dim str As String = ""
        Dim err As Boolean

        If Model = modelpar.IM3523 Or Model = modelpar.IM3533 Or Model = modelpar.IM3536 Or Model = modelpar.LCR3511 Then
            '該当モデル以外は機能なし
            Return False
        End If

        InterfaceLib.WriteReadData("SWE:PDEL?", str, TimeoutDefault, True)

        GetPointDelayTime = CheckCommandErr()

        If GetPointDelayTime Then
            Sweep.delay_time = StringExtensions.StringToSingle(str, err)
        Else
            MsgBox(My.Resources.ErrGetsweeppointdelay)
        End If
    End Function

    ''' <summary>
    ''' The parameter mode hides the module-level mode, since VB names are case-insensitive, so the
    ''' global measurement mode is neither read nor changed here. mode 0 sends start, stop, count
    ''' and scale via log_linStr(scale). Modes 1, 2 and 3 send two values and a count for center,
    ''' step and interval lists. Values use six decimals.
    ''' </summary>
    Public Function SetSweepPoint(ByVal mode As Integer, ByVal val1 As Double, ByVal val2 As Double, ByVal num As Integer, ByVal scale As Integer) As Boolean
        SetSweepPoint = False

        If Model = modelpar.IM3523 Or Model = modelpar.IM3533 Or Model = modelpar.IM3536 Or Model = modelpar.LCR3511 Then
            '該当モデル以外は機能なし
            Return False
        End If

        Select Case mode
            Case 0
                InterfaceLib.WriteData(":LIST:STAR:STOP " & StringExtensions.ValueToString(val1, "F6") & "," & StringExtensions.ValueToString(val2, "F6") & "," & StringExtensions.ValueToString(num, "D") & "," & log_linStr(scale))
            Case 1
                InterfaceLib.WriteData(":LIST:CENT " & StringExtensions.ValueToString(val1, "F6") & "," & StringExtensions.ValueToString(val2, "F6") & "," & StringExtensions.ValueToString(num, "D"))
            Case 2
                InterfaceLib.WriteData(":LIST:STAR:STEP " & StringExtensions.ValueToString(val1, "F6") & "," & StringExtensions.ValueToString(val2, "F6") & "," & StringExtensions.ValueToString(num, "D"))
            Case 3
                InterfaceLib.WriteData(":LIST:INT " & StringExtensions.ValueToString(val1, "F6") & "," & StringExtensions.ValueToString(val2, "F6") & "," & StringExtensions.ValueToString(num, "D"))
        End Select

        SetSweepPoint = CheckCommandErr()
        If SetSweepPoint Then
            ' The form is recorded only after success, so SetPointDelayTime and CheckMinus see the
            ' last accepted one. A mode outside 0 to 3 sends nothing but is still recorded if
            ' CheckCommandErr passes.
            Sweep.sweep_set_mode = mode
            GetSweepPoint()
        Else
            MsgBox(My.Resources.ErrSetsweeppoint)
        End If

    End Function
    ''' <summary>
    ''' Reads each sweep representation in turn into Sweep_IM7580(Sweep.main_source) for IM7580, or
    ''' into Sweep otherwise, so main_source must be current first. Fields are taken by comma
    ''' position. The return reflects only the last query made.
    ''' </summary>
    Public Function GetSweepPoint() As Boolean
        GetSweepPoint = False

        Dim str As String = ""
        Dim str2() As String
        Dim err As Boolean

        If Model = modelpar.IM3523 Or Model = modelpar.IM3533 Or Model = modelpar.IM3536 Or Model = modelpar.LCR3511 Then
            '該当モデル以外は機能なし
            Return False
        End If

        InterfaceLib.WriteReadData(":LIST:STAR:STOP?", str, TimeoutDefault, True)
        GetSweepPoint = CheckCommandErr()

        If GetSweepPoint Then
            str2 = str.Split(","c)
            ' IM7580's start/stop reply gives start, stop and count, and the scale is read from
            ' the graph scale query. Other models take the scale from the fourth field of the same
            ' reply.
            If Model = modelpar.IM7580 Then
                Sweep_IM7580(Sweep.main_source).sweep1_start = StringExtensions.StringToDouble(str2(0), err)
                Sweep_IM7580(Sweep.main_source).sweep1_stop = StringExtensions.StringToDouble(str2(1), err)
                Sweep_IM7580(Sweep.main_source).sweep_num = StringExtensions.StringToInteger(str2(2), err)

                InterfaceLib.WriteReadData(":GRAP:SCAL?", str, TimeoutDefault, True)
                GetSweepPoint = CheckCommandErr()
                If GetSweepPoint Then
                    Select Case str
                        Case log_linStr(1)
                            Sweep_IM7580(Sweep.main_source).sweep1_scale = 1
                        Case log_linStr(0)
                            Sweep_IM7580(Sweep.main_source).sweep1_scale = 0
                    End Select
                Else
                    MsgBox(My.Resources.ErrGetsweeppoint)
                End If
            Else
                Sweep.sweep1_start = StringExtensions.StringToDouble(str2(0), err)
                Sweep.sweep1_stop = StringExtensions.StringToSingle(str2(1), err)
                Sweep.sweep_num = StringExtensions.StringToInteger(str2(2), err)

                Select Case str2(3)
                    Case log_linStr(1)
                        Sweep.sweep1_scale = 1
                    Case log_linStr(0)
                        Sweep.sweep1_scale = 0
                End Select
            End If
        Else
            MsgBox(My.Resources.ErrGetsweeppoint)
        End If


        ' ForceANAset fixes IM3533_01 to source 0 and form 0, so for this model only the
        ' start/stop form read above is cached.
        If Model = modelpar.IM3533_01 Then
            '基準データがないので取得側で注意喚起
            Return GetSweepPoint
        End If

        ' True for every model other than IM7580, and for IM7580 when the source is 0 or 1. IM7580
        ' sources 2 and 3 skip the center and step reads, keeping the zeros InitSweepPoint gave
        ' them.
        If Model <> modelpar.IM7580 Or (Sweep.main_source = 0 OrElse Sweep.main_source = 1) Then
            InterfaceLib.WriteReadData(":LIST:CENT?", str, TimeoutDefault, True)
            GetSweepPoint = CheckCommandErr()
            If GetSweepPoint Then
                str2 = str.Split(","c)
                If Model = modelpar.IM7580 Then
                    Sweep_IM7580(Sweep.main_source).sweep2_center = StringExtensions.StringToDouble(str2(0), err)
                    Sweep_IM7580(Sweep.main_source).sweep2_span = StringExtensions.StringToDouble(str2(1), err)
                    ' For IM7580 each of these replies also overwrites sweep_num, so the count
                    ' from the last reply read wins.
                    Sweep_IM7580(Sweep.main_source).sweep_num = StringExtensions.StringToInteger(str2(2), err)
                Else
                    Sweep.sweep2_center = StringExtensions.StringToDouble(str2(0), err)
                    Sweep.sweep2_span = StringExtensions.StringToDouble(str2(1), err)
                End If
            Else
                MsgBox(My.Resources.ErrSetsweeppoint)
            End If
        End If

        If Model <> modelpar.IM7580 Or (Sweep.main_source = 0 OrElse Sweep.main_source = 1) Then
            InterfaceLib.WriteReadData(":LIST:STAR:STEP?", str, TimeoutDefault, True)
            GetSweepPoint = CheckCommandErr()
            If GetSweepPoint Then
                str2 = str.Split(","c)
                If Model = modelpar.IM7580 Then
                    Sweep_IM7580(Sweep.main_source).sweep3_start = StringExtensions.StringToDouble(str2(0), err)
                    Sweep_IM7580(Sweep.main_source).sweep3_step = StringExtensions.StringToDouble(str2(1), err)
                    Sweep_IM7580(Sweep.main_source).sweep_num = StringExtensions.StringToInteger(str2(2), err)
                Else
                    Sweep.sweep3_start = StringExtensions.StringToDouble(str2(0), err)
                    Sweep.sweep3_step = StringExtensions.StringToDouble(str2(1), err)
                End If
            Else
                MsgBox(My.Resources.ErrGetsweeppoint)
            End If
        End If

        ' The interval list is read for every model that gets this far. InitSweepPoint does not
        ' set sweep4_interval, so this read is the only source of that field in this module.
        InterfaceLib.WriteReadData(":LIST:INT?", str, TimeoutDefault, True)
        GetSweepPoint = CheckCommandErr()
        If GetSweepPoint Then
            str2 = str.Split(","c)
            If Model = modelpar.IM7580 Then
                Sweep_IM7580(Sweep.main_source).sweep4_point = StringExtensions.StringToDouble(str2(0), err)
                Sweep_IM7580(Sweep.main_source).sweep4_interval = StringExtensions.StringToSingle(str2(1), err)
                Sweep_IM7580(Sweep.main_source).sweep_num = StringExtensions.StringToInteger(str2(2), err)
            Else
                Sweep.sweep4_point = StringExtensions.StringToDouble(str2(0), err)
                Sweep.sweep4_interval = StringExtensions.StringToSingle(str2(1), err)
            End If
        Else
            MsgBox(My.Resources.ErrGetsweeppoint)
        End If

    End Function

    ''' <summary>
    ''' val is both compared with Sweep.trig and used as the index into sweeptrigStr. The models
    ''' excluded are the same as for the sweep point functions.
    ''' </summary>
    Public Function SetSweepTrig(ByVal val As _SWEEPTRIG) As Boolean
        SetSweepTrig = False

        If Model = modelpar.IM3523 Or Model = modelpar.IM3533 Or Model = modelpar.IM3536 Or Model = modelpar.LCR3511 Then
            '該当モデル以外は機能なし
            Return False
        End If

        If Sweep.trig <> val Then
            InterfaceLib.WriteData(":SWE:TRIG " & sweeptrigStr(val))
            SetSweepTrig = CheckCommandErr()
            If SetSweepTrig Then
                GetSweepTrig()
            Else
                MsgBox(My.Resources.ErrSetsweeptrig)
            End If
        End If
    End Function
    ''' <summary>
    ''' Maps the sweep trigger reply to 0, 1 or 2. Any other reply leaves Sweep.trig unchanged.
    ''' </summary>
    Public Function GetSweepTrig() As Boolean
        GetSweepTrig = False

        Dim str As String = ""

        If Model = modelpar.IM3523 Or Model = modelpar.IM3533 Or Model = modelpar.IM3536 Or Model = modelpar.LCR3511 Then
            '該当モデル以外は機能なし
            Return False
        End If

        InterfaceLib.WriteReadData(":SWE:TRIG?", str, TimeoutDefault, True)
        GetSweepTrig = CheckCommandErr()

        If GetSweepTrig Then
            Select Case str
                Case sweeptrigStr(1)
                    Sweep.trig = 1
                Case sweeptrigStr(0)
                    Sweep.trig = 0
                Case sweeptrigStr(2)
                    Sweep.trig = 2
            End Select
        Else
            MsgBox(My.Resources.ErrGetsweeptrig)
        End If
    End Function
    ''' <summary>
    ''' Only IM7580 sends. val indexes segmentsweepStr, whose entries 0 to 2 GetSegmentSweep maps
    ''' back.
    ''' </summary>
    Public Function SetSegmentSweep(ByVal val As Integer) As Boolean
        SetSegmentSweep = False

        If Model <> modelpar.IM7580 Then
            '該当モデル以外は機能なし
            Return False
        End If

        If segmentsweep <> val Then
            InterfaceLib.WriteData(":SEGM " & segmentsweepStr(val))
            SetSegmentSweep = CheckCommandErr()
            If SetSegmentSweep Then
                GetSegmentSweep()
            Else
                MsgBox(My.Resources.ErrSetsegmentsweep)
            End If
        End If
    End Function
    ''' <summary>
    ''' Maps the IM7580 segment reply into segmentsweep, which SyncANAset tests to decide whether to
    ''' switch segment sweep off.
    ''' </summary>
    Public Function GetSegmentSweep() As Boolean
        GetSegmentSweep = False

        Dim str As String = ""

        If Model <> modelpar.IM7580 Then
            '該当モデル以外は機能なし
            Return False
        End If

        InterfaceLib.WriteReadData(":SEGM?", str, TimeoutDefault, True)
        GetSegmentSweep = CheckCommandErr()

        If GetSegmentSweep Then
            Select Case str
                Case segmentsweepStr(0)
                    segmentsweep = 0
                Case segmentsweepStr(1)
                    segmentsweep = 1
                Case segmentsweepStr(2)
                    segmentsweep = 2
            End Select
        Else
            MsgBox(My.Resources.ErrGetsegmentsweep)
        End If
    End Function

    ''' <summary>
    ''' Queries four graph colours, "1,1" to "1,4", into graphcolor(0) to graphcolor(3). "OFF"
    ''' becomes 0, and other replies are parsed as Short. Only the fourth query decides the return
    ''' value.
    ''' </summary>
    Public Function GetGraphClor() As Boolean
        GetGraphClor = False

        Dim str As String = ""
        Dim err As Boolean

        If Model <> modelpar.IM7580 Then
            '該当モデル以外は機能なし
            Return False
        End If

        InterfaceLib.WriteReadData(":GRAP:COL? 1,1", str, TimeoutDefault, True)
        If CheckCommandErr() Then
            If str = "OFF" Then
                graphcolor(0) = 0
            Else
                graphcolor(0) = StringExtensions.StringToShort(str, err)
            End If
        Else
            MsgBox(My.Resources.ErrGetgraphcolor1)
        End If
        InterfaceLib.WriteReadData(":GRAP:COL? 1,2", str, TimeoutDefault, True)
        If CheckCommandErr() Then
            If str = "OFF" Then
                graphcolor(1) = 0
            Else
                graphcolor(1) = StringExtensions.StringToShort(str, err)
            End If
        Else
            MsgBox(My.Resources.ErrGetgraphcolor2)
        End If
        InterfaceLib.WriteReadData(":GRAP:COL? 1,3", str, TimeoutDefault, True)
        If CheckCommandErr() Then
            If str = "OFF" Then
                graphcolor(2) = 0
            Else
                graphcolor(2) = StringExtensions.StringToShort(str, err)
            End If
        Else
            MsgBox(My.Resources.ErrGetgraphcolor3)
        End If
        InterfaceLib.WriteReadData(":GRAP:COL? 1,4", str, TimeoutDefault, True)
        GetGraphClor = CheckCommandErr()
        If GetGraphClor Then
            If str = "OFF" Then
                graphcolor(3) = 0
            Else
                graphcolor(3) = StringExtensions.StringToShort(str, err)
            End If
        Else
            MsgBox(My.Resources.ErrGetgraphcolor4)
        End If
    End Function

    ''' <summary>
    ''' Sends autoscale for IM3570, IM3590 and IM7580 only, without CheckCommandErr, so no failure
    ''' is reported.
    ''' </summary>
    Public Sub ExecAutoscale()
        If Model <> modelpar.IM3570 And Model <> modelpar.IM3590 And Model <> modelpar.IM7580 Then
            Return
        End If

        InterfaceLib.WriteData(":GRAP:AUTO")
    End Sub

    ''' <summary>
    ''' Pulls the measurement settings into the cache by calling the getters in turn. Getters for
    ''' features a model lacks return early. Return values are ignored, so one pass can show several
    ''' failure messages, one per getter.
    ''' </summary>
    Public Sub SyncLCRset()
        GetParameter()
        GetFreq()
        GetLevel()
        GetLevelVal()
        GetLimit()
        GetLimitVal()
        GetRangeAuto()
        ' GetRange must stay ahead of GetSpeed, GetAveNum, GetTrigDelayTime, GetTrigSync and
        ' GetTrigSyncTime, because for IM3523 those queries include rangecmd(range).
        GetRange()
        GetLowZ()
        GetTrig()
        GetSpeed()
        GetWave()
        GetAveNum()
        GetTrigDelayTime()
        GetTrigSync()
        GetTrigSyncTime()
        GetDcBias()
        GetDcBiasLevel()
        GetLevel_dc()
        GetLevelVal_dc()
        GetLimit_dc()
        GetLimitVal_dc()
        GetRangeAuto_dc()
        ' GetRange_dc precedes GetSpeed_dc and GetAveNum_dc for the same reason: IM3523's DC
        ' queries include rangecmd(range_dc).
        GetRange_dc()
        GetLowZ_dc()
        GetSpeed_dc()
        GetAveNum_dc()
        GetTrigDelayTime_dc()
        GetDCAdj_dc()
        GetDcDelay()
        GetAdjDelay()
        GetLineFreq()
        GetTempAdj()
        GetTempPara()
        GetCircuitAuto()
        GetCircuit()
    End Sub

    ''' <summary>
    ''' Trans-mode refresh. It uses GetParameter_Trans in place of GetParameter and leaves out the
    ''' trigger, wave, DC-bias, DC-resistance and circuit reads. GetRange again precedes the
    ''' range-keyed getters.
    ''' </summary>
    Public Sub SyncTRANSset()
        GetParameter_Trans()
        GetFreq()
        GetLevel()
        GetLevelVal()
        GetLimit()
        GetLimitVal()
        GetRangeAuto()
        GetRange()
        GetLowZ()
        GetSpeed()
        GetAveNum()
        GetTrigDelayTime()
        GetTrigSync()
        GetTrigSyncTime()

    End Sub

    ''' <summary>
    ''' Sweep-mode refresh. GetSource must precede GetSweepPoint, which indexes the IM7580 records
    ''' by Sweep.main_source. GetSegmentSweep must precede the segmentsweep test below. GetRange
    ''' comes before the IM3523 range-keyed queries.
    ''' </summary>
    Public Sub SyncANAset()
        GetLevel()
        GetLevelVal()
        GetRangeAuto()
        GetRange()
        GetLowZ()
        GetDcBias()
        GetDcBiasLevel()
        GetGraphClor()
        GetParameter()
        GetSweepTrig()
        GetDraw()
        GetTrigDelayTime()
        GetSource()
        GetSegmentSweep()

        GetFreq()
        GetSpeed()
        GetWave()
        GetAveNum()
        GetPointDelayTime()

        ' For IM7580 the segment sweep is switched to 0 if it is set, then the per-source point
        ' records are rebuilt.
        If Model = modelpar.IM7580 Then
            If segmentsweep <> 0 Then
                SetSegmentSweep(0)
            End If
            ' Loops over IM7580's four sources. The active source is read from the instrument, and
            ' the other three are reset to InitSweepPoint defaults, so only the active record
            ' reflects the instrument.
            For a As Integer = 0 To 3
                If a = Sweep.main_source Then
                    GetSweepPoint()
                Else
                    InitSweepPoint(a)
                End If
            Next
            SetFreq(freq)
            SetSpeed(speed)
            SetWave(wave)
            SetAveNum(ave_num)
            SetPointDelayTime(Sweep.delay_time)

        Else
            ' Other models keep a single shared Sweep record, so one read covers it.
            GetSweepPoint()
        End If
    End Sub

    ''' <summary>
    ''' For IM3533_01 this forces source 0 and the start/stop form, matching GetSweepPoint, which
    ''' reads only that form for this model. Other models are left as they are.
    ''' </summary>
    Public Sub ForceANAset()
        If Model = modelpar.IM3533_01 Then
            Sweep.main_source = 0
            Sweep.sweep_set_mode = 0
        End If
    End Sub

    ''' <summary>
    ''' The parameter para hides the module array para, so here it is a slot number: −1 tests the
    ''' sweep point values and 0 to 3 test para1 to para4. The loop runs from 0 to sweep_num − 1 and
    ''' returns False at the first value ≤ 0. Example: 201 points and SweepMeas(5).para1 = 0 gives
    ''' False. A slot outside −1 to 3 matches no case, so the result is True.
    ''' </summary>
    Public Function CheckMinus(ByVal para As Integer) As Boolean
        CheckMinus = True
        If para = -1 And Sweep.sweep_set_mode = 3 Then
            Return True
        End If
        'レンジ0用
        For i As Integer = 0 To If(Model = modelpar.IM7580, Sweep_IM7580(Sweep.main_source).sweep_num - 1, Sweep.sweep_num - 1)
            Select Case para
                Case -1
                    If SweepMeas(i).point <= 0 Then
                        Return False
                    End If
                Case 0
                    If SweepMeas(i).para1 <= 0 Then
                        Return False
                    End If
                Case 1
                    If SweepMeas(i).para2 <= 0 Then
                        Return False
                    End If
                Case 2
                    If SweepMeas(i).para3 <= 0 Then
                        Return False
                    End If
                Case 3
                    If SweepMeas(i).para4 <= 0 Then
                        Return False
                    End If
            End Select
        Next
    End Function

    ''' <summary>
    ''' Blocks the caller while pumping messages. A Forms timer raises Tick on the UI thread, so
    ''' Tick runs only during DoEvents. With an interval of 1000 ms, min = 3 ends after the third
    ''' tick, about three seconds. min ≤ 0 leaves on the first pass. TmrStop, called from a UI event
    ''' during the wait, ends it early.
    ''' </summary>
    Public Sub TmrWaitMin(ByVal min As Integer)
        waittmr = New System.Windows.Forms.Timer
        ' Each call creates a fresh Timer and attaches waittmr_Tick to it.
        AddHandler waittmr.Tick, AddressOf waittmr_Tick
        waittmr.Interval = 1000
        waitcount = min
        flag_tmrcont = True
        waittmr.Start()

        Do
            If flag_tmrcont = False Then
                flag_tmrcont = False
                Exit Do
            End If

            If waitcount <= 0 Then
                Exit Do
            End If
            ' Without DoEvents neither Tick nor a TmrStop click could run, and the loop would keep
            ' spinning.
            System.Windows.Forms.Application.DoEvents()
        Loop
        ' The timer stops whichever way the loop ended, so no further ticks change waitcount.
        waittmr.Stop()
    End Sub

    ''' <summary>
    ''' Only clears flag_tmrcont. The running TmrWaitMin loop sees it on its next pass and stops the
    ''' timer itself.
    ''' </summary>
    Public Sub TmrStop()
        flag_tmrcont = False
    End Sub

    ''' <summary>
    ''' Runs once per 1000 ms tick while TmrWaitMin pumps messages, counting down the remaining
    ''' wait.
    ''' </summary>
    Private Sub waittmr_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        waitcount = waitcount - 1
    End Sub

End Module
