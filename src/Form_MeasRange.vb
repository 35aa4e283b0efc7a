''' <summary>
''' Computes, for an LCR meter model, the measurable impedance span and the matching series
''' inductance and capacitance spans. The inputs are model, range, frequency, DC flag and signal
''' level. Load and the two combo handlers keep the input controls enabled or filled to suit the
''' chosen model through UpdateSetting. The Calc button runs CheckSetting and then GetSetting, which
''' copies the inputs into the g_ fields. It then checks the level against the level tables, reads
''' the impedance limits from the Z tables and converts them for display. GetSetting must run before
''' any table lookup, since the lookups read only the g_ fields and not the controls.
''' </summary>
Public Class Form_MeasRange

    '測定レンジ計算初期値
    Private Const INIT_FREQ As Double = 1000
    ''' <summary>
    ''' Start value in MHz for IM7580: its frequency box is labelled MHz and CheckSetting and
    ''' GetSetting multiply by 1000000, so 1 becomes 1,000,000 Hz.
    ''' </summary>
    Private Const INIT_FREQ_IM7580 As Double = 1
    ''' <summary>
    ''' Start level text, and also the fixed level GetSetting uses for IM3536 when DC is selected.
    ''' </summary>
    Private Const INIT_LEV As Double = 1

    'Const
    Private Const _MIN As Integer = 0
    Private Const _MAX As Integer = 1
    ''' <summary>
    ''' Model values, which are also the Cbx_Model item indices.
    ''' </summary>
    Private Const MODEL_IM3570 As Integer = modelpar.IM3570
    Private Const MODEL_IM3523 As Integer = modelpar.IM3523
    Private Const MODEL_IM3536 As Integer = modelpar.IM3536
    Private Const MODEL_IM7580 As Integer = modelpar.IM7580

    'Form load
    'OPEN/CLOSE Event
    Private Sub Form_MeasRange_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.LCR
        ' The combo handlers act only when CanFocus is True, so UpdateSetting is called here
        ' directly instead of relying on the index changes made in InitSetting.
        InitSetting()
        InitLabel()
        UpdateSetting(True)
    End Sub

    'Function
    'Init setting
    Private Sub InitSetting()
        ' Model and the model combo are set to the same value so that they agree from the start.
        Model = MODEL_IM7580
        Cbx_Model.SelectedIndex = MODEL_IM7580
        Cbx_Dc.SelectedIndex = 0
        TBx_Level.Text = ValueToString(INIT_LEV, "F3")
    End Sub

    'Init label
    Private Sub InitLabel()
        ' Only the three result boxes are cleared, so a failed calculation leaves them empty
        ' rather than showing the previous result.
        Tbx_Z1.Text = ""
        Tbx_Ls1.Text = ""
        Tbx_Cs1.Text = ""
    End Sub

    'Update setting
    'Function(2)
    Private Sub UpdateSetting(ByVal all As Boolean)
        '全項目更新
        If all Then
            'Freq,Dc,Lev
            Select Case Cbx_Model.SelectedIndex
                Case MODEL_IM7580
                    ' IM7580 takes its frequency in MHz and has no DC option, so the DC combo is
                    ' disabled and the frequency box is always enabled.
                    Label4.Text = "FREQ (MHz)"
                    Tbx_Freq.Enabled = True
                    Cbx_Dc.Enabled = False
                    Tbx_Freq.Text = ValueToString(INIT_FREQ_IM7580, "F4")
                Case Else
                    ' For the other models the frequency box's enabled state is left to the DC
                    ' check further down.
                    Label4.Text = "FREQ (Hz)"
                    Cbx_Dc.Enabled = True
                    Tbx_Freq.Text = ValueToString(INIT_FREQ, "F3")
            End Select

            'Range
            Select Case Cbx_Model.SelectedIndex
                Case MODEL_IM3570
                    ' Each model branch clears the range list before refilling it, so the items
                    ' never pile up across model changes.
                    Cbx_Range.Items.Clear()
                    Cbx_Range.Items.AddRange(GetAllRangeStr2(MODEL_IM3570))
                    Cbx_Range.SelectedIndex = 4
                    Cbx_Range.Enabled = True
                Case MODEL_IM7580
                    Cbx_Range.Items.Clear()
                    ' IM7580 reuses the IM3570 list only to fill the disabled combo, because
                    ' GetSetting stores -1 as its range and GetMaxMinZ ignores the range for this
                    ' model.
                    Cbx_Range.Items.AddRange(GetAllRangeStr2(MODEL_IM3570))
                    Cbx_Range.SelectedIndex = 0
                    Cbx_Range.Enabled = False
                Case Else
                    Cbx_Range.Items.Clear()
                    ' IM3523 and IM3536 share the IM3523 range list, and its item index is used as
                    ' the row of their level and Z tables.
                    Cbx_Range.Items.AddRange(GetAllRangeStr2(MODEL_IM3523))
                    Cbx_Range.SelectedIndex = 4
                    Cbx_Range.Enabled = True
            End Select
        End If

        'Freq
        If Cbx_Model.SelectedIndex <> MODEL_IM7580 Then
            ' DC index 1 means DC measurement: the frequency box is disabled, and GetSetting then
            ' sets g_Freq to 0.
            If Cbx_Dc.SelectedIndex = 1 Then
                Tbx_Freq.Enabled = False
            Else
                Tbx_Freq.Enabled = True
            End If
        End If

        'Lev
        Select Case Cbx_Model.SelectedIndex
            Case MODEL_IM3570
                ' IM3570 keeps the level box enabled even with DC, because CheckLev narrows its
                ' allowed level to 0.1–2.5 in that case.
                TBx_Level.Enabled = True
            Case MODEL_IM7580
                TBx_Level.Enabled = False
            Case Else
                ' The other models take no level input under DC, because GetSetting substitutes a
                ' fixed level.
                If Cbx_Dc.SelectedIndex = 1 Then
                    TBx_Level.Enabled = False
                Else
                    TBx_Level.Enabled = True
                End If
        End Select

    End Sub

    'Model combobox
    Private Sub Cbx_Model_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_Model.SelectedIndexChanged
        If (Me.CanFocus = True) Then
            ' Model is updated before the full refresh so that both are in step with the newly
            ' selected item.
            Model = Cbx_Model.SelectedIndex
            UpdateSetting(True)
        End If
    End Sub

    'DC FLAG combobox
    Private Sub Cbx_Dc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_Dc.SelectedIndexChanged
        If (Me.CanFocus = True) Then
            ' False refreshes only the enabled states, so the range list and the typed frequency
            ' survive a DC toggle.
            UpdateSetting(False)
        End If
    End Sub

    'Calculating button
    Private Sub Btn_Calc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Calc.Click
        Dim min As Double
        Dim max As Double
        ' Receives the second output of each ConvToPara call. The value is not read afterwards.
        Dim tmpP As Double
        ' Set to True when the level fits the _Wide level table. GetMaxMinZ then reads the _Wide
        ' impedance table, and the second level check is skipped.
        Dim wideFlag As Boolean = False

        ' Prevents a second click during the calculation. Every early exit jumps to EndProcess,
        ' which enables the button again.
        Btn_Calc.Enabled = False

        'Initialize labels
        InitLabel()

        'Check setting
        If CheckSetting() = False Then
            GoTo EndProcess
        End If

        'Get setting
        GetSetting()

        '測定レンジ 計算
        '小さい方から順に、測定可/測定中止/測定可能が表示されるためそれに準ずる

        If (g_Model <> MODEL_IM7580) Then

            'IM3570以外はLEVELの値を元に範囲を絞る(小さい方から順に、測定可/測定中止/測定可能が表示)
            'ノーマルレンジ
            If (g_Model <> MODEL_IM3570) Then
                ' Passing True reads the _Wide level table. If it holds -1 at this row and column,
                ' min and max both come back -1, no message is shown and the level cannot fit.
                ' Example for IM3523: range 4, frequency index 2 gives 0.005–5, so a level of 1
                ' sets wideFlag.
                GetMaxMinLev(g_Model, g_Range, g_FreqIndex, True, min, max)

                '入力されたLEVELがノーマルレンジMIN/MAX値の範囲内なら、測定中止を表示
                If (min <= g_Lev And g_Lev <= max) Then
                    wideFlag = True
                End If
            End If

            '上記で測定中止の時は、Wide Rangeは見に行かない
            If (wideFlag = False) Then
                'ワイドレンジ
                If (GetMaxMinLev(g_Model, g_Range, g_FreqIndex, False, min, max) = True) Then

                    '入力されたLEVELがWideレンジMIN/MAX値の範囲外なら、メッセージ表示
                    If (g_Lev < min Or max < g_Lev) Then
                        ' The limits come from the non-wide table that was just read. For example,
                        ' IM3523 range 0 at frequency index 2 gives 0.05–5, so a level of 6 ends
                        ' up here.
                        MessageBox.Show(My.Resources.ErrMRLev + vbCrLf + "LEVEL[V]:" + ValueToString(min, "0.#####") + My.Resources.RangeSymbol + ValueToString(max, "0.#####"), "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GoTo EndProcess
                    End If
                Else
                    ' A False result here means the non-wide table holds -1 at this cell, and
                    ' GetMaxMinLev has already shown its frequency message.
                    GoTo EndProcess
                End If
            End If
        End If

        'graph Z値取得(Rs,Rp,Xs,Xp,G,B,θn,θd,Gp,Cp,Gs,Cs のレンジはZのレンジから計算できる)
        '測定レンジ計算値

        If (GetMaxMinZ(g_Model, g_Range, wideFlag, g_Zmin, g_Zmax) = True) Then

            'Calculate graph parameter value
            '測定レンジ計算値の変換

            'DCFLAG=TRUEの時、L系,C系はレンジ取得ロジックに入らない
            If (g_Freq = 0 _
                        OrElse (ConvToPara(g_Zmin, 90, g_LSmin, tmpP, 3, g_Freq) = True _
                        AndAlso ConvToPara(g_Zmax, 90, g_LSmax, tmpP, 3, g_Freq) = True _
                        AndAlso ConvToPara(g_Zmin, 90, g_LPmin, tmpP, 4, g_Freq) = True _
                        AndAlso ConvToPara(g_Zmax, 90, g_LPmax, tmpP, 4, g_Freq) = True _
                        AndAlso ConvToPara(g_Zmin, -90, g_CSmin, tmpP, 1, g_Freq) = True _
                        AndAlso ConvToPara(g_Zmax, -90, g_CSmax, tmpP, 1, g_Freq) = True _
                        AndAlso ConvToPara(g_Zmin, -90, g_CPmin, tmpP, 2, g_Freq) = True _
                        AndAlso ConvToPara(g_Zmax, -90, g_CPmax, tmpP, 2, g_Freq) = True)) _
                Then
                ' This is reached under DC through OrElse, which skips every ConvToPara call
                ' because g_Freq is 0. Otherwise it is reached only when all eight conversions
                ' succeed. The +90 and -90 phases treat the impedance as purely inductive or
                ' purely capacitive. The parallel L and C results are computed but not displayed.
                Tbx_Z1.Text = ValueToString(g_Zmin, "0.00000E+00") + " " + My.Resources.RangeSymbol + " " + ValueToString(g_Zmax, "0.00000E+00")

                'DCFLAG=TRUEの時、L系,C系はレンジ取得せず
                If (g_Freq <> 0) Then
                    Tbx_Ls1.Text = ValueToString(g_LSmin, "0.00000E+00") + " " + My.Resources.RangeSymbol + " " + ValueToString(g_LSmax, "0.00000E+00")
                    ' g_CSmin comes from g_Zmin and g_CSmax from g_Zmax. Because a capacitor's
                    ' value falls as its impedance rises, printing g_CSmax first puts the smaller
                    ' value on the left.
                    Tbx_Cs1.Text = ValueToString(g_CSmax, "0.00000E+00") + " " + My.Resources.RangeSymbol + " " + ValueToString(g_CSmin, "0.00000E+00")
                End If
            End If
        End If

        '処理終了
EndProcess:

        'Enable control
        Btn_Calc.Enabled = True
    End Sub

    'check the setting
    Private Function CheckSetting() As Boolean
        ' Both checks always run, so a bad frequency and a bad level can each raise their own
        ' message before False is returned.
        Dim bRet As Boolean = True
        Dim dFreq As Double
        Dim bConv As Boolean

        'Check
        dFreq = StringToDouble(TBx_Freq.Text, bConv)

        Select Case Cbx_Model.SelectedIndex
            ' IM7580 frequencies are typed in MHz, so the value is scaled to Hz before CheckFreq,
            ' as GetSetting also does.
            Case MODEL_IM7580 'MHz ⇒ Hz へ変換
                dFreq = dFreq * 1000000
        End Select

        If (CheckFreq(dFreq, Cbx_Model.SelectedIndex) = False) Then
            MessageBox.Show(My.Resources.ErrFreq, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
            bRet = False
        End If

        ' IM7580 has no level input, so its level is never checked.
        If (Cbx_Model.SelectedIndex <> MODEL_IM7580) Then
            If (CheckLev(StringToDouble(TBx_Level.Text, bConv)) = False) Then
                MessageBox.Show(My.Resources.ErrV, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                bRet = False
            End If
        End If

        Return (bRet)
    End Function

    'check the level
    Private Function CheckLev(ByVal lev As Double) As Boolean
        Dim bRet As Boolean = False

        Select Case Cbx_Model.SelectedIndex
            Case MODEL_IM3570

                If (Cbx_Dc.SelectedIndex = 1) Then
                    ' The bounds are inclusive: with DC on IM3570, 0.1 and 2.5 pass but 2.6 fails.
                    ' Without DC the span widens to 0.005–5.
                    If Not ((lev < 0.1) Or (2.5 < lev)) Then
                        bRet = True
                    Else
                        bRet = False
                    End If
                Else
                    If Not ((lev < 0.005) Or (5 < lev)) Then
                        bRet = True
                    Else
                        bRet = False
                    End If
                End If

            Case MODEL_IM3536
                ' IM3536 checks 0.01–5 whatever the DC setting.
                If Not ((lev < 0.01) Or (5 < lev)) Then 'INI_MIN～INI_MAX

                    bRet = True
                Else
                    bRet = False
                End If

            ' CheckSetting never calls this for IM7580, but the case returns True if it is ever
            ' reached.
            Case MODEL_IM7580
                'No Check
                bRet = True

            Case Else
                ' IM3523 checks 0.005–5 even when DC is selected and its level box is disabled, so
                ' the text left in that box must still be valid.
                If Not ((lev < 0.005) Or (5 < lev)) Then 'INI_MIN～INI_MAX
                    bRet = True
                Else
                    bRet = False
                End If
        End Select

        Return (bRet)
    End Function

    'Get setting
    Private Sub GetSetting()
        ' The conversion results are ignored here, because CheckSetting has already parsed the
        ' same text.
        Dim bRet As Boolean 'Dummy

        'Model No
        g_Model = Cbx_Model.SelectedIndex

        'Range No
        Select Case g_Model
            Case MODEL_IM7580
                ' -1 marks "no range" for IM7580. The Calc path for this model never indexes a
                ' table with it.
                g_Range = -1 'Nothing
            Case Else
                g_Range = Cbx_Range.SelectedIndex
        End Select

        'Freq
        Select Case g_Model
            Case MODEL_IM7580
                ' g_FreqIndex is not updated for IM7580, but the IM7580 path in Btn_Calc_Click
                ' never reads it.
                g_Freq = StringToDouble(Tbx_Freq.Text, bRet) * 1000000 'MHz ⇒ Hz へ戻す

            Case Else
                If (Cbx_Dc.SelectedIndex = 1) Then
                    ' A frequency of 0 flags DC: Btn_Calc_Click uses it to skip the L and C
                    ' conversions.
                    g_Freq = 0
                Else
                    g_Freq = StringToDouble(Tbx_Freq.Text, bRet)
                End If

                'FREQIndex
                g_FreqIndex = GetFreqIndex(g_Freq, g_Model)
        End Select

        'Level
        Select Case g_Model
            Case MODEL_IM3570
                ' IM3570 always uses the typed level, which CheckLev has already limited to the DC
                ' or AC span.
                g_Lev = StringToDouble(TBx_Level.Text, bRet)

            Case MODEL_IM3536

                If (Cbx_Dc.SelectedIndex = 1) Then
                    ' IM3536 with DC uses INIT_LEV, which is 1.
                    g_Lev = INIT_LEV
                Else
                    g_Lev = StringToDouble(TBx_Level.Text, bRet)
                End If

            Case MODEL_IM7580
                g_Lev = 0

            Case Else
                If (Cbx_Dc.SelectedIndex = 1) Then
                    ' IM3523 with DC uses a fixed level of 2.
                    g_Lev = 2
                Else
                    g_Lev = StringToDouble(TBx_Level.Text, bRet)
                End If
        End Select

    End Sub

    'Get max min level
    'Function(4)
    Private Function GetMaxMinLev(ByVal model As Integer, ByVal range As Integer, ByVal freq As Integer, ByVal wide As Boolean, ByRef min As Double, ByRef max As Double) As Boolean
        ' range and freq must be valid indices into the chosen table: 0–11 and 0–6 for IM3570, 0–9
        ' and 0–5 for IM3523s, and 0–9 and 0–7 for IM3536. The freq argument is the frequency
        ' index, not a value in Hz.
        Dim bRet As Boolean = False

        'モデル、レンジ、周波数に応じた 測定レンジ計算 LEVEL MAX/MIN値を取得する
        Select Case model
            ' IM3570 has a single level table, so the wide argument selects nothing here. It only
            ' decides below whether a -1 cell shows a message.
            Case MODEL_IM3570
                min = TblLev_IM3570(range, freq, _MIN)
                max = TblLev_IM3570(range, freq, _MAX)
            Case MODEL_IM3536
                If (wide = True) Then
                    min = TblLev_IM3536_Wide(range, freq, _MIN)
                    max = TblLev_IM3536_Wide(range, freq, _MAX)
                Else
                    min = TblLev_IM3536(range, freq, _MIN)
                    max = TblLev_IM3536(range, freq, _MAX)
                End If
            Case MODEL_IM7580
                ' IM7580 gets 0 and 0, which counts as success since neither value is negative.
                min = 0
                max = 0
            Case Else
                If (wide = True) Then
                    min = TblLev_IM3523s_Wide(range, freq, _MIN)
                    max = TblLev_IM3523s_Wide(range, freq, _MAX)
                Else
                    min = TblLev_IM3523s(range, freq, _MIN)
                    max = TblLev_IM3523s(range, freq, _MAX)
                End If
        End Select

        ' A -1 cell marks a range and frequency pair with no level span. The message appears only
        ' for the non-wide lookup, because a miss in the _Wide table is an expected outcome in
        ' Btn_Calc_Click.
        If (min < 0 Or max < 0) Then
            If (wide = False) Then
                MessageBox.Show(My.Resources.ErrMRFreq, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            bRet = False
        Else
            bRet = True
        End If

        Return (bRet)
    End Function

    'Get max min z
    'Function(5)
    Private Function GetMaxMinZ(ByVal model As Integer, ByVal range As Integer, ByVal wide As Boolean, ByRef min As Double, ByRef max As Double) As Boolean

        ' There is no -1 check here and the function always returns True, so the caller's test
        ' never fails. A -1 row in a _Wide Z table is selected only when the matching _Wide level
        ' check has passed.
        Select Case model
            Case MODEL_IM3570
                min = TblZ_IM3570(range, _MIN)
                max = TblZ_IM3570(range, _MAX)
            Case MODEL_IM3536
                If (wide = True) Then
                    min = TblZ_IM3536_Wide(range, _MIN)
                    max = TblZ_IM3536_Wide(range, _MAX)
                Else
                    min = TblZ_IM3536(range, _MIN)
                    max = TblZ_IM3536(range, _MAX)
                End If
            Case MODEL_IM7580
                ' IM7580 uses a fixed span of 0.1 to 5000 ohms for every range.
                min = 0.1

                '※IM7580上限レンジは5000Ω可変
                max = 5000

            Case Else
                If (wide = True) Then
                    min = TblZ_IM3523s_Wide(range, _MIN)
                    max = TblZ_IM3523s_Wide(range, _MAX)
                Else
                    min = TblZ_IM3523s(range, _MIN)
                    max = TblZ_IM3523s(range, _MAX)
                End If
        End Select

        Return (True)
    End Function

    'Exit button
    Private Sub Btn_MR_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_MR_Exit.Click
        Me.Close()
    End Sub

#Region " Variable "

    '測定レンジ計算 LEVEL MAX/MIN値 ---------------------

    Dim TblLev_IM3570(,,) As Double = {{{0.1, 2.5}, {0.101, 5}, {0.101, 5}, {0.101, 5}, {0.101, 5}, {0.501, 5}, {-1, -1}}, {{0.1, 2.5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.101, 5}, {0.501, 1}}, {{0.1, 2.5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.05, 1}}, {{0.1, 2.5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.05, 1}}, {{0.1, 2.5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.05, 1}}, {{0.1, 2.5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.05, 1}}, {{0.1, 2.5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.05, 1}}, {{0.1, 2.5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.05, 1}}, {{0.1, 2.5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.05, 5}, {0.101, 1}}, {{0.1, 2.5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.05, 5}, {0.101, 5}, {0.501, 1}}, {{0.1, 2.5}, {0.05, 5}, {0.05, 5}, {0.05, 5}, {0.101, 5}, {0.501, 5}, {-1, -1}}, {{1, 2.5}, {0.101, 5}, {0.101, 5}, {0.101, 5}, {0.501, 5}, {-1, -1}, {-1, -1}}}

    ''' <summary>
    ''' Indexed as (range row, frequency column, _MIN or _MAX). Its 10 rows and 6 columns match
    ''' TblLev_IM3523s_Wide, and -1 pairs mark combinations with no level span.
    ''' </summary>
    Dim TblLev_IM3523s(,,) As Double = {{{0.1, 2.5}, {0.501, 5}, {0.501, 5}, {0.501, 5}, {0.501, 5}, {0.501, 5}}, {{0.1, 2.5}, {0.101, 5}, {0.101, 5}, {0.101, 5}, {0.101, 5}, {0.101, 5}}, {{0.1, 2.5}, {0.05, 5}, {0.05, 5}, {0.05, 5}, {0.05, 5}, {0.05, 5}}, {{0.1, 2.5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.005, 5}}, {{0.1, 2.5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.005, 5}}, {{0.1, 2.5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.005, 5}}, {{0.1, 2.5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.05, 5}, {0.101, 5}}, {{0.1, 2.5}, {0.05, 5}, {0.05, 5}, {0.101, 5}, {0.501, 5}, {0.501, 5}}, {{0.1, 2.5}, {0.101, 5}, {0.101, 5}, {0.501, 5}, {0.501, 5}, {-1, -1}}, {{0.1, 2.5}, {0.101, 5}, {0.101, 5}, {0.501, 5}, {-1, -1}, {-1, -1}}}

    ''' <summary>
    ''' Rows 0–3 and 9 are all -1, so a wide lookup always misses for those ranges and
    ''' Btn_Calc_Click falls back to the non-wide table.
    ''' </summary>
    Dim TblLev_IM3523s_Wide(,,) As Double = {{{-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}}, {{-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}}, {{-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}}, {{-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}}, {{0.1, 2.5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.005, 5}}, {{0.1, 2.5}, {0.005, 5}, {0.005, 5}, {0.005, 5}, {0.05, 5}, {0.101, 5}}, {{0.1, 2.5}, {0.05, 5}, {0.05, 5}, {0.101, 5}, {0.501, 5}, {0.501, 5}}, {{0.1, 2.5}, {0.101, 5}, {0.101, 5}, {0.501, 5}, {0.501, 5}, {-1, -1}}, {{0.1, 2.5}, {0.101, 5}, {0.101, 5}, {0.501, 5}, {-1, -1}, {-1, -1}}, {{-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}}}

    ''' <summary>
    ''' The IM3536 tables have 10 rows and 8 frequency columns. Column 0 of every row with a span is
    ''' {1, 1}, which only a level of exactly 1 satisfies.
    ''' </summary>
    Dim TblLev_IM3536(,,) As Double = {{{1, 1}, {0.101, 5}, {0.101, 5}, {0.101, 5}, {0.101, 5}, {0.501, 5}, {-1, -1}, {-1, -1}}, {{1, 1}, {0.05, 5}, {0.05, 5}, {0.05, 5}, {0.05, 5}, {0.101, 5}, {0.501, 1}, {0.501, 1}}, {{1, 1}, {0.05, 5}, {0.05, 5}, {0.05, 5}, {0.05, 5}, {0.05, 5}, {0.101, 1}, {0.101, 1}}, {{1, 1}, {0.01, 5}, {0.01, 5}, {0.01, 5}, {0.01, 5}, {0.01, 5}, {0.05, 1}, {0.101, 1}}, {{1, 1}, {0.01, 5}, {0.01, 5}, {0.01, 5}, {0.01, 5}, {0.01, 5}, {0.05, 1}, {0.101, 1}}, {{1, 1}, {0.01, 5}, {0.01, 5}, {0.01, 5}, {0.01, 5}, {0.05, 5}, {0.05, 1}, {0.101, 1}}, {{1, 1}, {0.01, 5}, {0.01, 5}, {0.01, 5}, {0.01, 5}, {0.05, 5}, {0.101, 1}, {-1, -1}}, {{1, 1}, {0.05, 5}, {0.05, 5}, {0.05, 5}, {0.101, 5}, {0.501, 5}, {-1, -1}, {-1, -1}}, {{1, 1}, {0.101, 5}, {0.101, 5}, {0.101, 5}, {0.501, 5}, {-1, -1}, {-1, -1}, {-1, -1}}, {{1, 1}, {0.101, 5}, {0.101, 5}, {0.101, 5}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}}}

    ''' <summary>
    ''' As with the IM3523 wide table, rows 0–3 and 9 are all -1.
    ''' </summary>
    Dim TblLev_IM3536_Wide(,,) As Double = {{{-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}}, {{-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}}, {{-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}}, {{-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}}, {{1, 1}, {0.01, 5}, {0.01, 5}, {0.01, 5}, {0.01, 5}, {0.05, 5}, {0.05, 1}, {0.101, 1}}, {{1, 1}, {0.01, 5}, {0.01, 5}, {0.01, 5}, {0.01, 5}, {0.05, 5}, {0.101, 1}, {-1, -1}}, {{1, 1}, {0.05, 5}, {0.05, 5}, {0.05, 5}, {0.101, 5}, {0.501, 5}, {-1, -1}, {-1, -1}}, {{1, 1}, {0.101, 5}, {0.101, 5}, {0.101, 5}, {0.501, 5}, {-1, -1}, {-1, -1}, {-1, -1}}, {{1, 1}, {0.101, 5}, {0.101, 5}, {0.101, 5}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}}, {{-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}}}

    'Z値 (測定レンジ計算 Rs,Rp,Xs,Xp,G,B,θn,θd,Gp,Cp,Gs,Cs のレンジはZのレンジから計算できる) MIN/MAX値 ---------------------
    Dim TblZ_IM3570(,) As Double = {{0.001, 0.1}, {0.08, 1}, {0.8, 10}, {8, 300}, {240, 10000}, {800, 30000}, {2400, 100000}, {8000, 300000}, {24000, 1000000.0}, {80000, 10000000}, {800000, 100000000}, {8000000.0, 200000000}}
    ''' <summary>
    ''' Indexed as (range row, _MIN or _MAX), with one row per range item. Adjacent rows overlap:
    ''' row 1 starts at 0.08 while row 0 ends at 0.1.
    ''' </summary>
    Dim TblZ_IM3523s(,) As Double = {{0.01, 0.1}, {0.08, 1}, {0.8, 10}, {8, 100}, {80, 1000}, {800, 10000}, {8000, 100000}, {80000, 1000000}, {800000, 10000000}, {8000000, 200000000}}
    ''' <summary>
    ''' Rows 0–3 and 9 hold -1. Btn_Calc_Click reaches them only through wideFlag, which requires a
    ''' non-negative wide level cell, and those rows have none.
    ''' </summary>
    Dim TblZ_IM3523s_Wide(,) As Double = {{-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {80, 10000}, {800, 100000}, {8000, 1000000}, {80000, 10000000}, {800000, 100000000}, {-1, -1}}
    Dim TblZ_IM3536(,) As Double = {{0.001, 0.1}, {0.08, 1}, {0.8, 10}, {8, 100}, {80, 1000}, {800, 10000}, {8000, 100000}, {80000, 1000000}, {800000, 10000000}, {8000000.0, 200000000}}
    Dim TblZ_IM3536_Wide(,) As Double = {{-1, -1}, {-1, -1}, {-1, -1}, {-1, -1}, {80, 10000}, {800, 100000}, {8000, 1000000}, {80000, 10000000}, {800000, 100000000}, {-1, -1}}

    'Global variable
    'Setting
    Private g_Model As Integer
    ''' <summary>
    ''' Range row for the table lookups, or -1 for IM7580.
    ''' </summary>
    Private g_Range As Integer
    ''' <summary>
    ''' Frequency in Hz, or 0 when DC is selected. The IM7580 value is converted from MHz.
    ''' </summary>
    Private g_Freq As Double
    ''' <summary>
    ''' Column index for the level tables, taken from g_Freq and g_Model.
    ''' </summary>
    Private g_FreqIndex As Integer
    ''' <summary>
    ''' Level used in the range checks, either typed in or fixed by GetSetting.
    ''' </summary>
    Private g_Lev As Double

    'Measuring range
    Private g_Zmax As Double
    ''' <summary>
    ''' Impedance limits in ohms from GetMaxMinZ. They are the source for every L and C limit below.
    ''' </summary>
    Private g_Zmin As Double
    Private g_LSmax As Double
    ''' <summary>
    ''' Series inductance limits from the +90 degree conversion. g_LSmin comes from g_Zmin.
    ''' </summary>
    Private g_LSmin As Double
    Private g_LPmax As Double
    ''' <summary>
    ''' Parallel inductance limits. They are filled by the conversion but not shown.
    ''' </summary>
    Private g_LPmin As Double
    Private g_CSmax As Double
    ''' <summary>
    ''' Series capacitance limits from the -90 degree conversion. g_CSmin comes from g_Zmin.
    ''' </summary>
    Private g_CSmin As Double
    Private g_CPmax As Double
    ''' <summary>
    ''' Parallel capacitance limits. They are filled by the conversion but not shown.
    ''' </summary>
    Private g_CPmin As Double

#End Region

End Class
