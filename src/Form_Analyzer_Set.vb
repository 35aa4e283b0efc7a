''' <summary>
''' Edits the sweep measurement settings that live in shared globals (Model, Sweep, para, level,
''' freq and others). Load shapes the controls for the current Model, fills every list, and then
''' copies the globals into the controls. The form stays disabled during Load, so the
''' CanFocus-guarded change handlers stay idle until it finishes. While the dialog is open, the
''' handlers only refresh display text and enable states, except that choosing a source outside
''' model 6 reloads Sweep with that source's defaults. OK sends each value through the Set routines
''' in a fixed order and then calls back into Form_Analyzer. Model 6 follows its own branch
''' throughout, with four parameters, a per-source sweep array and scaled units.
''' </summary>
Public Class Form_Analyzer_Set

    ''' <summary>
    ''' Keeps every designer tab page of Tab_ANA_sweeppoint, in designer order, so InitTab can
    ''' remove pages from the control and re-add only the ones this Model uses. Indexes 0 to 3 are
    ''' read later, so the designer must hold at least four pages.
    ''' </summary>
    Dim SweepTabPageList As New List(Of TabPage)

    ''' <summary>The sweep settings as the dialog opened. Choosing a source fills the global Sweep
    ''' with that source's defaults; Cancel puts these back, so Sweep changes only through OK.</summary>
    Dim SweepAtOpen As STRUCTURE_SWEEP

    Private Sub Form_Analyzer_Set_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.LCR
        SweepAtOpen = Sweep
        ' Disabled while filling, so CanFocus is False in the guarded handlers (Mono: True in Load).
        Me.Enabled = False
        ' InitForm must run before InitData: it fills the combo box item lists, and InitData then
        ' sets SelectedIndex values that would be out of range on an empty list.
        Call InitForm()
        Call InitData()
        Me.Enabled = True
    End Sub

    Private Sub InitForm()
        ' Tabs come first, then visibility, then list contents. InitSet sets
        ' Tab_ANA_sweeppoint.SelectedIndex, so the tab pages must already be in place.
        Call InitTab()
        Call InitSet()
        Call InitSource()
    End Sub

    Private Sub InitTab()
        'Sweep point TabPage
        Dim TabPage As TabPage
        Dim I As Integer

        ' The cache is filled only while it is empty, so a later call reuses the saved pages
        ' instead of reading a control that has already been trimmed.
        If SweepTabPageList.Count = 0 Then
            For I = 0 To Tab_ANA_sweeppoint.TabPages.Count - 1
                TabPage = New TabPage()
                TabPage = Tab_ANA_sweeppoint.TabPages(I)
                SweepTabPageList.Add(TabPage)
            Next
        End If

        ' Removes pages from the last index down, so the indexes still to be removed stay valid.
        ' Any exception raised here is swallowed, and the pages are added back below regardless.
        Try
            For I = Tab_ANA_sweeppoint.TabPages.Count - 1 To 0 Step -1
                Tab_ANA_sweeppoint.TabPages.RemoveAt(I)
            Next
        Catch ex As Exception
        End Try

        ' Page 0 is always shown. Pages 1 to 3 come back only when Model is not 3, so model 3 ends
        ' up with the single first tab.
        Tab_ANA_sweeppoint.TabPages.Add(SweepTabPageList.Item(0))

        If Model <> 3 Then
            Tab_ANA_sweeppoint.TabPages.Add(SweepTabPageList.Item(1))
            Tab_ANA_sweeppoint.TabPages.Add(SweepTabPageList.Item(2))
            Tab_ANA_sweeppoint.TabPages.Add(SweepTabPageList.Item(3))
        End If

    End Sub

    Private Sub InitSet()
        ' This first block sets the source enable and the LOWZ visibility. The LOWZ label and list
        ' are visible only for models 3 and 5.
        Select Case Model
            Case 3
                Cbx_ANA_Source.Enabled = False
                Tab_ANA_sweeppoint.SelectedIndex = 0
                Lbl_ANA_LOWZ.Visible = True
                Cbx_ANA_LOWZ.Visible = True
            Case 5
                Cbx_ANA_Source.Enabled = True
                Lbl_ANA_LOWZ.Visible = True
                Cbx_ANA_LOWZ.Visible = True
            Case Else
                Cbx_ANA_Source.Enabled = True
                Lbl_ANA_LOWZ.Visible = False
                Cbx_ANA_LOWZ.Visible = False
        End Select

        ' This second block runs after the first and sets Cbx_ANA_Source.Enabled in both of its
        ' branches. Model 6 shows parameters 3 and 4 and the wave box, and hides the draw, range
        ' and DC bias controls. Every other model gets the reverse.
        Select Case Model
            Case 6
                Lbl_ANA_Para3.Visible = True
                Cbx_ANA_Parameter3.Visible = True
                Lbl_ANA_Para4.Visible = True
                Cbx_ANA_Parameter4.Visible = True
                Cbx_ANA_Source.Enabled = True
                Lbl_ANA_DRAW.Visible = False
                Cbx_ANA_Draw.Visible = False
                Lbl_ANA_RANGE.Visible = False
                Cbx_ANA_RANGE_auto.Visible = False
                Cbx_ANA_RANGE.Visible = False
                Tbx_ANA_WAVE.Visible = True
                Lbl_ANA_DCBIAS.Visible = False
                Cbx_ANA_DCBIAS.Visible = False
                Tbx_ANA_DCBIAS.Visible = False
                Cbx_ANA_DCBIAS_unit.Visible = False
            Case Else
                Lbl_ANA_Para3.Visible = False
                Cbx_ANA_Parameter3.Visible = False
                Lbl_ANA_Para4.Visible = False
                Cbx_ANA_Parameter4.Visible = False
                Cbx_ANA_Source.Enabled = True
                Lbl_ANA_DRAW.Visible = True
                Cbx_ANA_Draw.Visible = True
                Lbl_ANA_RANGE.Visible = True
                Cbx_ANA_RANGE_auto.Visible = True
                Cbx_ANA_RANGE.Visible = True
                Tbx_ANA_WAVE.Visible = False
                Lbl_ANA_DCBIAS.Visible = True
                Cbx_ANA_DCBIAS.Visible = True
                Tbx_ANA_DCBIAS.Visible = True
                Cbx_ANA_DCBIAS_unit.Visible = True
        End Select

    End Sub

    Private Sub InitSource()
        'Parameter ComboBox
        Cbx_ANA_Parameter1.Items.Clear()
        ' Parameter lists 1 and 2 are filled from GetParaStr(0) for every model. Lists 3 and 4 are
        ' filled only for model 6, further down.
        Cbx_ANA_Parameter1.Items.AddRange(GetParaStr(0))

        Cbx_ANA_Parameter2.Items.Clear()
        Cbx_ANA_Parameter2.Items.AddRange(GetParaStr(0))

        'Main Source ComboBox
        Cbx_ANA_Source.Items.Clear()
        Cbx_ANA_Source.Items.AddRange(GetSourceAllStr)

        Cbx_ANA_point1_scale.Items.Clear()
        Cbx_ANA_point1_scale.Items.AddRange(log_linStr)

        ' Model 6 takes its own level and speed tables. Only the other models fill the draw,
        ' range, LOWZ and DC bias lists. That is why InitData skips InitDraw, InitRange, InitLowz
        ' and InitDcbias when Model is 6: those lists stay empty for that model.
        Select Case Model
            Case 6
                Cbx_ANA_Parameter3.Items.Clear()
                Cbx_ANA_Parameter3.Items.AddRange(GetParaStr(0))

                Cbx_ANA_Parameter4.Items.Clear()
                Cbx_ANA_Parameter4.Items.AddRange(GetParaStr(0))

                Cbx_ANA_LEVEL.Items.Clear()
                Cbx_ANA_LEVEL.Items.AddRange(levelStr_IM7580)

                Cbx_ANA_SPEED.Items.Clear()
                Cbx_ANA_SPEED.Items.AddRange(speedStr_IM7580)
            Case Else
                Cbx_ANA_LEVEL.Items.Clear()
                Cbx_ANA_LEVEL.Items.AddRange(levelStr)

                Cbx_ANA_SPEED.Items.Clear()
                Cbx_ANA_SPEED.Items.AddRange(speedStr)

                'Draw ComboBox
                Cbx_ANA_Draw.Items.Clear()
                Cbx_ANA_Draw.Items.AddRange(sweepdrawStr)

                'RANGE auto Control
                Cbx_ANA_RANGE_auto.Items.Clear()
                Cbx_ANA_RANGE_auto.Items.AddRange(range_autoStr)

                'RANGE Control
                Cbx_ANA_RANGE.Items.Clear()
                Cbx_ANA_RANGE.Items.AddRange(GetAllRangeStr)

                'LOWZ Control
                Cbx_ANA_LOWZ.Items.Clear()
                Cbx_ANA_LOWZ.Items.AddRange(New String() {"OFF", "ON"})

                'DC BIAS Control
                Cbx_ANA_DCBIAS.Items.Clear()
                Cbx_ANA_DCBIAS.Items.AddRange(New String() {"OFF", "ON"})
        End Select

    End Sub

    Private Sub InitData()
        ' The order matters. InitMainSource must run before InitSweepPointText and
        ' InitControlEnable, because both read Cbx_ANA_Source.SelectedIndex to choose units and
        ' enable states.
        Call InitParameter()
        Call InitMainSource()


        If Model <> 6 Then
            Call InitDraw()
        End If

        Call InitDelay()

        ' Setting the tab index can raise Tab_ANA_sweeppoint_SelectedIndexChanged, which already
        ' refreshes text and enables. It gets past its guard because the source index was set just
        ' above. The explicit calls that follow make sure the fields are filled even when the
        ' index does not change.
        Call InitSweepmode()
        Call InitSweepPointText()

        Call InitControlEnable()

        Call InitFreq()
        Call InitLevel()

        ' These three touch controls whose lists InitSource filled only for models other than 6.
        If Model <> 6 Then
            Call InitRange()
            Call InitLowz()
            Call InitDcbias()
        End If

        Call InitSpeed()
        Call InitAvg()

        Call InitPointDelay()

    End Sub

    Private Sub InitParameter()
        Select Case Model
            Case 6
                Cbx_ANA_Parameter1.SelectedIndex = para(0)
                Cbx_ANA_Parameter2.SelectedIndex = para(1)
                Cbx_ANA_Parameter3.SelectedIndex = para(2)
                Cbx_ANA_Parameter4.SelectedIndex = para(3)
            Case Else

                ' Outside model 6, the parameter list index and the stored para value differ at
                ' the top. A stored 16 selects list index 15 (SetParameter stores list index 15 as
                ' 16). A stored 15 is first rewritten to 0 in para itself, so it selects the first
                ' entry. Example: para(0)=16 selects index 15, and para(0)=15 becomes 0 and
                ' selects index 0. Parameter list 2 maps to para(2), not para(1).
                If para(0) = 15 Then
                    para(0) = 0
                End If
                If para(0) = 16 Then
                    Cbx_ANA_Parameter1.SelectedIndex = para(0) - 1
                Else
                    Cbx_ANA_Parameter1.SelectedIndex = para(0)
                End If

                If para(2) = 15 Then
                    para(2) = 0
                End If
                If para(2) = 16 Then
                    Cbx_ANA_Parameter2.SelectedIndex = para(2) - 1
                Else
                    Cbx_ANA_Parameter2.SelectedIndex = para(2)
                End If

        End Select
    End Sub

    Private Sub InitMainSource()
        ' Sweep.main_source must be a valid index into the source list from GetSourceAllStr, or
        ' the assignment fails.
        Cbx_ANA_Source.SelectedIndex = Sweep.main_source
    End Sub

    Private Sub InitDraw()
        Cbx_ANA_Draw.SelectedIndex = Sweep.draw

    End Sub

    Private Sub InitDelay()
        Tbx_ANA_TrigDelay.Text = (trig_delay_time).ValueToString("F5")
    End Sub

    Private Sub InitSweepmode()
        Tab_ANA_sweeppoint.SelectedIndex = Sweep.sweep_set_mode
    End Sub

    Private Sub InitSweepPointText()
        Dim tmpData As Double

        ' Model 6 reads the record for the selected source from its per-source sweep array. All
        ' other models read the single global Sweep, whose values are shown as stored. Each of the
        ' four tabs gets its own pair of text boxes, but every count box shows the same sweep_num.
        Select Case Model
            Case 6
                Dim i_source As Integer
                i_source = Cbx_ANA_Source.SelectedIndex

                ' Model 6 display scaling by source: 0 is divided by 1,000,000 and shown with 4
                ' decimals, 1 is shown as stored with 1 decimal, 2 is multiplied by 1000 with no
                ' decimals, and 3 is multiplied by 1000 with 2 decimals. Example: a stored start
                ' of 1500000 on source 0 shows "1.5000". A stored 0.25 shows "250" on source 2 and
                ' "250.00" on source 3. Btn_ANA_set_OK_Click applies the inverse factors.
                Select Case i_source
                    Case 0
                        tmpData = (Sweep_IM7580(i_source).sweep1_start / 1000000)
                        Tbx_ANA_point1_start.Text = tmpData.ValueToString("F4")
                        tmpData = (Sweep_IM7580(i_source).sweep1_stop / 1000000)
                        Tbx_ANA_point1_stop.Text = tmpData.ValueToString("F4")
                    Case 1
                        tmpData = (Sweep_IM7580(i_source).sweep1_start)
                        Tbx_ANA_point1_start.Text = tmpData.ValueToString("F1")
                        tmpData = (Sweep_IM7580(i_source).sweep1_stop)
                        Tbx_ANA_point1_stop.Text = tmpData.ValueToString("F1")
                    Case 2
                        tmpData = (Sweep_IM7580(i_source).sweep1_start * 1000)
                        Tbx_ANA_point1_start.Text = tmpData.ValueToString("F0")
                        tmpData = (Sweep_IM7580(i_source).sweep1_stop * 1000)
                        Tbx_ANA_point1_stop.Text = tmpData.ValueToString("F0")
                    Case 3
                        tmpData = (Sweep_IM7580(i_source).sweep1_start * 1000)
                        Tbx_ANA_point1_start.Text = tmpData.ValueToString("F2")
                        tmpData = (Sweep_IM7580(i_source).sweep1_stop * 1000)
                        Tbx_ANA_point1_stop.Text = tmpData.ValueToString("F2")
                End Select

                ' The unit labels index the model 6 unit table by the same source index, so that
                ' table needs an entry for each source.
                Lbl_ANA_point1_start_unit.Text = sweepmainunitStr_IM7580(i_source)
                Lbl_ANA_point1_stop_unit.Text = sweepmainunitStr_IM7580(i_source)
                Nbx_ANA_point1_num.Value = Sweep_IM7580(i_source).sweep_num

                Cbx_ANA_point1_scale.SelectedIndex = Sweep_IM7580(i_source).sweep1_scale

                Select Case i_source
                    Case 0
                        tmpData = (Sweep_IM7580(i_source).sweep2_center / 1000000)
                        Tbx_ANA_point2_center.Text = tmpData.ValueToString("F4")
                        tmpData = (Sweep_IM7580(i_source).sweep2_span / 1000000)
                        Tbx_ANA_point2_span.Text = tmpData.ValueToString("F4")
                    Case 1
                        tmpData = (Sweep_IM7580(i_source).sweep2_center)
                        Tbx_ANA_point2_center.Text = tmpData.ValueToString("F1")
                        tmpData = (Sweep_IM7580(i_source).sweep2_span)
                        Tbx_ANA_point2_span.Text = tmpData.ValueToString("F1")
                    Case 2
                        tmpData = (Sweep_IM7580(i_source).sweep2_center * 1000)
                        Tbx_ANA_point2_center.Text = tmpData.ValueToString("F0")
                        tmpData = (Sweep_IM7580(i_source).sweep2_span * 1000)
                        Tbx_ANA_point2_span.Text = tmpData.ValueToString("F0")
                    Case 3
                        tmpData = (Sweep_IM7580(i_source).sweep2_center * 1000)
                        Tbx_ANA_point2_center.Text = tmpData.ValueToString("F2")
                        tmpData = (Sweep_IM7580(i_source).sweep2_span * 1000)
                        Tbx_ANA_point2_span.Text = tmpData.ValueToString("F2")
                End Select

                Lbl_ANA_point2_center_unit.Text = sweepmainunitStr_IM7580(i_source)
                Lbl_ANA_point2_span_unit.Text = sweepmainunitStr_IM7580(i_source)
                Nbx_ANA_point2_num.Value = Sweep_IM7580(i_source).sweep_num

                Select Case i_source
                    Case 0
                        tmpData = (Sweep_IM7580(i_source).sweep3_start / 1000000)
                        Tbx_ANA_point3_start.Text = tmpData.ValueToString("F4")
                        tmpData = (Sweep_IM7580(i_source).sweep3_step / 1000000)
                        Tbx_ANA_point3_step.Text = tmpData.ValueToString("F4")
                    Case 1
                        tmpData = (Sweep_IM7580(i_source).sweep3_start)
                        Tbx_ANA_point3_start.Text = tmpData.ValueToString("F1")
                        tmpData = (Sweep_IM7580(i_source).sweep3_step)
                        Tbx_ANA_point3_step.Text = tmpData.ValueToString("F1")
                    Case 2
                        tmpData = (Sweep_IM7580(i_source).sweep3_start * 1000)
                        Tbx_ANA_point3_start.Text = tmpData.ValueToString("F0")
                        tmpData = (Sweep_IM7580(i_source).sweep3_step * 1000)
                        Tbx_ANA_point3_step.Text = tmpData.ValueToString("F0")
                    Case 3
                        tmpData = (Sweep_IM7580(i_source).sweep3_start * 1000)
                        Tbx_ANA_point3_start.Text = tmpData.ValueToString("F2")
                        tmpData = (Sweep_IM7580(i_source).sweep3_step * 1000)
                        Tbx_ANA_point3_step.Text = tmpData.ValueToString("F2")
                End Select

                Lbl_ANA_point3_start_unit.Text = sweepmainunitStr_IM7580(i_source)
                Lbl_ANA_point3_step_unit.Text = sweepmainunitStr_IM7580(i_source)
                Nbx_ANA_point3_num.Value = Sweep_IM7580(i_source).sweep_num

                Select Case i_source
                    Case 0
                        tmpData = (Sweep_IM7580(i_source).sweep4_point / 1000000)
                        Tbx_ANA_point4_point.Text = tmpData.ValueToString("F4")
                    Case 1
                        tmpData = (Sweep_IM7580(i_source).sweep4_point)
                        Tbx_ANA_point4_point.Text = tmpData.ValueToString("F1")
                    Case 2
                        tmpData = (Sweep_IM7580(i_source).sweep4_point * 1000)
                        Tbx_ANA_point4_point.Text = tmpData.ValueToString("F0")
                    Case 3
                        tmpData = (Sweep_IM7580(i_source).sweep4_point * 1000)
                        Tbx_ANA_point4_point.Text = tmpData.ValueToString("F2")
                End Select


                Lbl_ANA_point4_point_unit.Text = sweepmainunitStr_IM7580(i_source)
                ' The point-4 interval is shown as stored with 5 decimals and is not scaled by
                ' source, matching OK, which sends it unscaled.
                Tbx_ANA_point4_interval.Text = Sweep_IM7580(i_source).sweep4_interval.ValueToString("F5")
                Nbx_ANA_point4_num.Value = Sweep_IM7580(i_source).sweep_num
            ' Models 0 and 4 show sweep values with 2 decimals. The other non-6 models show 3
            ' decimals. The unit text comes from sweepmainunitStr indexed by the selected source.
            Case 0, 4
                Tbx_ANA_point1_start.Text = (Sweep.sweep1_start).ValueToString("F2")
                Tbx_ANA_point1_stop.Text = (Sweep.sweep1_stop).ValueToString("F2")
                Lbl_ANA_point1_start_unit.Text = sweepmainunitStr(Cbx_ANA_Source.SelectedIndex)
                Lbl_ANA_point1_stop_unit.Text = sweepmainunitStr(Cbx_ANA_Source.SelectedIndex)
                Nbx_ANA_point1_num.Value = Sweep.sweep_num

                Cbx_ANA_point1_scale.SelectedIndex = Sweep.sweep1_scale

                Tbx_ANA_point2_center.Text = (Sweep.sweep2_center).ValueToString("F2")
                Tbx_ANA_point2_span.Text = (Sweep.sweep2_span).ValueToString("F2")
                Lbl_ANA_point2_center_unit.Text = sweepmainunitStr(Cbx_ANA_Source.SelectedIndex)
                Lbl_ANA_point2_span_unit.Text = sweepmainunitStr(Cbx_ANA_Source.SelectedIndex)
                Nbx_ANA_point2_num.Value = Sweep.sweep_num

                Tbx_ANA_point3_start.Text = (Sweep.sweep3_start).ValueToString("F2")
                Tbx_ANA_point3_step.Text = (Sweep.sweep3_step).ValueToString("F2")
                Lbl_ANA_point3_start_unit.Text = sweepmainunitStr(Cbx_ANA_Source.SelectedIndex)
                Lbl_ANA_point3_step_unit.Text = sweepmainunitStr(Cbx_ANA_Source.SelectedIndex)
                Nbx_ANA_point3_num.Value = Sweep.sweep_num

                Tbx_ANA_point4_point.Text = (Sweep.sweep4_point).ValueToString("F2")
                Lbl_ANA_point4_point_unit.Text = sweepmainunitStr(Cbx_ANA_Source.SelectedIndex)
                Tbx_ANA_point4_interval.Text = (Sweep.sweep4_interval).ValueToString("F5")
                Nbx_ANA_point4_num.Value = Sweep.sweep_num
            Case 1, 2, 3, 5
                Tbx_ANA_point1_start.Text = (Sweep.sweep1_start).ValueToString("F3")
                Tbx_ANA_point1_stop.Text = (Sweep.sweep1_stop).ValueToString("F3")
                Lbl_ANA_point1_start_unit.Text = sweepmainunitStr(Cbx_ANA_Source.SelectedIndex)
                Lbl_ANA_point1_stop_unit.Text = sweepmainunitStr(Cbx_ANA_Source.SelectedIndex)
                Nbx_ANA_point1_num.Value = Sweep.sweep_num

                Cbx_ANA_point1_scale.SelectedIndex = Sweep.sweep1_scale

                Tbx_ANA_point2_center.Text = (Sweep.sweep2_center).ValueToString("F3")
                Tbx_ANA_point2_span.Text = (Sweep.sweep2_span).ValueToString("F3")
                Lbl_ANA_point2_center_unit.Text = sweepmainunitStr(Cbx_ANA_Source.SelectedIndex)
                Lbl_ANA_point2_span_unit.Text = sweepmainunitStr(Cbx_ANA_Source.SelectedIndex)
                Nbx_ANA_point2_num.Value = Sweep.sweep_num

                Tbx_ANA_point3_start.Text = (Sweep.sweep3_start).ValueToString("F3")
                Tbx_ANA_point3_step.Text = (Sweep.sweep3_step).ValueToString("F3")
                Lbl_ANA_point3_start_unit.Text = sweepmainunitStr(Cbx_ANA_Source.SelectedIndex)
                Lbl_ANA_point3_step_unit.Text = sweepmainunitStr(Cbx_ANA_Source.SelectedIndex)
                Nbx_ANA_point3_num.Value = Sweep.sweep_num

                Tbx_ANA_point4_point.Text = (Sweep.sweep4_point).ValueToString("F3")
                Lbl_ANA_point4_point_unit.Text = sweepmainunitStr(Cbx_ANA_Source.SelectedIndex)
                Tbx_ANA_point4_interval.Text = (Sweep.sweep4_interval).ValueToString("F5")
                Nbx_ANA_point4_num.Value = Sweep.sweep_num
        End Select
    End Sub

    Private Sub InitFreq()
        Dim tmpData As Double

        Select Case Model
            Case 0, 4
                Tbx_ANA_FREQ.Text = freq.ValueToString("F2")
                Lbl_ANA_FREQ_unit.Text = "Hz"
            Case 1, 2, 3, 5
                Tbx_ANA_FREQ.Text = freq.ValueToString("F3")
                Lbl_ANA_FREQ_unit.Text = "Hz"
            Case 6
                ' Only model 6 converts the frequency, with freq divided by 1,000,000 and shown
                ' with 4 decimals against a fixed "MHz" label. For example, 2500000 shows
                ' "2.5000". Other models show freq as stored in "Hz".
                tmpData = freq / 1000000
                Tbx_ANA_FREQ.Text = tmpData.ValueToString("F4")
                Lbl_ANA_FREQ_unit.Text = "MHz"
        End Select
    End Sub
    Private Sub InitLevel()
        Dim tmpData As Single

        ' Model 6 shows one of three stored values by level mode: level_p as is (1 decimal),
        ' level_v times 1000 (no decimals), or level_i times 1000 (2 decimals). For example,
        ' level_v = 0.5 shows "500". OK divides modes 1 and 2 by 1000 to reverse this.
        Select Case Model
            Case 6
                Cbx_ANA_LEVEL.SelectedIndex = level
                Lbl_ANA_LEVEL_unit.Text = levelunitStr_IM7580(level)

                Select Case level
                    Case 0
                        tmpData = (level_p)
                        Tbx_ANA_LEVEL.Text = tmpData.ValueToString("F1")

                    Case 1
                        tmpData = (level_v * 1000)
                        Tbx_ANA_LEVEL.Text = tmpData.ValueToString("F0")

                    Case 2
                        tmpData = (level_i * 1000)
                        Tbx_ANA_LEVEL.Text = tmpData.ValueToString("F2")

                End Select
            Case Else
                Cbx_ANA_LEVEL.SelectedIndex = level
                Lbl_ANA_LEVEL_unit.Text = levelunitStr(level)
                ' Other models choose among level_v, level_cv and level_cc by level mode. The
                ' "0.#####" format keeps up to five decimals and drops trailing zeros, so 1.5
                ' shows "1.5".
                Select Case level
                    Case 0
                        Tbx_ANA_LEVEL.Text = level_v.ValueToString("0.#####")
                    Case 1
                        Tbx_ANA_LEVEL.Text = level_cv.ValueToString("0.#####")
                    Case 2
                        Tbx_ANA_LEVEL.Text = level_cc.ValueToString("0.#####")
                End Select

        End Select
    End Sub

    Private Sub InitRange()
        Cbx_ANA_RANGE_auto.SelectedIndex = range_auto
        Cbx_ANA_RANGE.SelectedIndex = range

        ' range_auto 0 lets the user pick a manual range. 1 locks the range list. Any other value
        ' leaves the enable state as it was.
        Select Case range_auto
            Case 0
                Cbx_ANA_RANGE.Enabled = True
            Case 1
                Cbx_ANA_RANGE.Enabled = False
        End Select
    End Sub

    Private Sub InitLowz()
        Cbx_ANA_LOWZ.SelectedIndex = lo0
    End Sub

    Private Sub InitSpeed()
        Select Case Model
            Case 6

                Cbx_ANA_SPEED.SelectedIndex = speed

                Tbx_ANA_WAVE.Text = wave.ValueToString("D")
                ' Only speed index 4 unlocks the wave count box.
                ' Cbx_ANA_SPEED_SelectedIndexChanged keeps the same rule afterwards.
                If speed = 4 Then
                    Tbx_ANA_WAVE.Enabled = True
                Else
                    Tbx_ANA_WAVE.Enabled = False
                End If


            Case Else
                Cbx_ANA_SPEED.SelectedIndex = speed
        End Select
    End Sub

    Private Sub InitAvg()
        Nbx_ANA_AVG.Value = ave_num
    End Sub

    Private Sub InitPointDelay()
        Tbx_ANA_DELAY.Text = (Sweep.delay_time).ValueToString("F5")
    End Sub

    Private Sub InitDcbias()
        Cbx_ANA_DCBIAS.SelectedIndex = dc_bias
        Tbx_ANA_DCBIAS.Text = dc_bias_level.ValueToString("0.#####")
        ' The DC bias level box is editable only while the bias list reads index 1. This runs
        ' after InitControlEnable, so for non-6 models the enable state set here is the one that
        ' remains after Load.
        Select Case Cbx_ANA_DCBIAS.SelectedIndex
            Case &H0
                Tbx_ANA_DCBIAS.Enabled = False
            Case &H1
                Tbx_ANA_DCBIAS.Enabled = True
        End Select
    End Sub

    Private Sub InitControlEnable()
        ' Enable states depend on Model and the selected source. Model 6 source 0 edits the sweep
        ' scale and level and locks the fixed frequency. Any other model 6 source does the
        ' reverse.
        Select Case Model
            Case 6
                Select Case Cbx_ANA_Source.SelectedIndex
                    Case 0
                        Cbx_ANA_point1_scale.Enabled = True
                        Tbx_ANA_FREQ.Enabled = False
                        Cbx_ANA_LEVEL.Enabled = True
                        Tbx_ANA_LEVEL.Enabled = True

                    Case Else
                        Cbx_ANA_point1_scale.Enabled = False
                        Tbx_ANA_FREQ.Enabled = True
                        Cbx_ANA_LEVEL.Enabled = False
                        Tbx_ANA_LEVEL.Enabled = False

                End Select

                ' For model 6, the center/span and start/step fields are editable only for sources
                ' 0 and 1. Sources 2 and 3 lock them, matching Tab_ANA_sweeppoint_Selecting, which
                ' refuses tabs 1 and 2 for those sources.
                Select Case Cbx_ANA_Source.SelectedIndex
                    Case 0, 1
                        Tbx_ANA_point2_center.Enabled = True
                        Tbx_ANA_point2_span.Enabled = True
                        Nbx_ANA_point2_num.Enabled = True
                        Tbx_ANA_point3_start.Enabled = True
                        Tbx_ANA_point3_step.Enabled = True
                        Nbx_ANA_point3_num.Enabled = True
                    Case Else
                        Tbx_ANA_point2_center.Enabled = False
                        Tbx_ANA_point2_span.Enabled = False
                        Nbx_ANA_point2_num.Enabled = False
                        Tbx_ANA_point3_start.Enabled = False
                        Tbx_ANA_point3_step.Enabled = False
                        Nbx_ANA_point3_num.Enabled = False
                End Select

            Case Else
                ' Outside model 6, source 0 behaves like the model 6 source 0 case, and also
                ' enables DC bias with its level box tied to bias index 1.
                Select Case Cbx_ANA_Source.SelectedIndex
                    Case 0
                        Cbx_ANA_point1_scale.Enabled = True
                        Tbx_ANA_FREQ.Enabled = False
                        Cbx_ANA_LEVEL.Enabled = True
                        Tbx_ANA_LEVEL.Enabled = True

                        Cbx_ANA_DCBIAS.Enabled = True
                        If Cbx_ANA_DCBIAS.SelectedIndex = 1 Then
                            Tbx_ANA_DCBIAS.Enabled = True
                        Else
                            Tbx_ANA_DCBIAS.Enabled = False
                        End If

                    ' Source 4 opens both frequency and level but locks DC bias entirely.
                    Case 4
                        Cbx_ANA_point1_scale.Enabled = False
                        Tbx_ANA_FREQ.Enabled = True
                        Cbx_ANA_LEVEL.Enabled = True
                        Tbx_ANA_LEVEL.Enabled = True
                        Cbx_ANA_DCBIAS.Enabled = False
                        Tbx_ANA_DCBIAS.Enabled = False
                    Case Else
                        Cbx_ANA_point1_scale.Enabled = False
                        Tbx_ANA_FREQ.Enabled = True
                        Cbx_ANA_LEVEL.Enabled = False
                        Tbx_ANA_LEVEL.Enabled = False

                        ' For the remaining sources, model 0 never offers DC bias. Other models
                        ' offer it, with the level box editable only at bias index 1.
                        Select Case Model
                            Case 0
                                Cbx_ANA_DCBIAS.Enabled = False
                                Tbx_ANA_DCBIAS.Enabled = False
                            Case Else
                                Cbx_ANA_DCBIAS.Enabled = True
                                If Cbx_ANA_DCBIAS.SelectedIndex = 1 Then
                                    Tbx_ANA_DCBIAS.Enabled = True
                                Else
                                    Tbx_ANA_DCBIAS.Enabled = False
                                End If
                        End Select
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Sends each parameter choice and updates para only when CheckCommandErr reports success. A
    ''' failure shows a message and moves on to the next parameter. RetVal is overwritten by each
    ''' check, so the return value reflects only the last command sent (PAR4 for model 6, PAR3
    ''' otherwise).
    ''' </summary>
    Private Function SetParameter() As Boolean

        Dim RetVal As Boolean = False

        Select Case Model
            Case 6
                ' Model 6 sends PAR1 to PAR4 from lists 1 to 4 and stores the list indexes
                ' directly in para(0) to para(3).
                WriteData("PAR1 " & paracmd_IM7580(Cbx_ANA_Parameter1.SelectedIndex))
                RetVal = CheckCommandErr()
                If RetVal = True Then
                    para(0) = Cbx_ANA_Parameter1.SelectedIndex
                Else
                    MsgBox(My.Resources.Cantsetpara1)
                End If

                WriteData("PAR2 " & paracmd_IM7580(Cbx_ANA_Parameter2.SelectedIndex))
                RetVal = CheckCommandErr()
                If RetVal = True Then
                    para(1) = Cbx_ANA_Parameter2.SelectedIndex
                Else
                    MsgBox(My.Resources.Cantsetpara1)
                End If

                WriteData("PAR3 " & paracmd_IM7580(Cbx_ANA_Parameter3.SelectedIndex))
                RetVal = CheckCommandErr()
                If RetVal = True Then
                    para(2) = Cbx_ANA_Parameter3.SelectedIndex
                Else
                    MsgBox(My.Resources.Cantsetpara2)
                End If

                WriteData("PAR4 " & paracmd_IM7580(Cbx_ANA_Parameter4.SelectedIndex))
                RetVal = CheckCommandErr()
                If RetVal = True Then
                    para(3) = Cbx_ANA_Parameter4.SelectedIndex
                Else
                    MsgBox(My.Resources.Cantsetpara2)
                End If
            Case Else
                ' Other models send only two commands: list 1 as PAR1 into para(0), and list 2 as
                ' PAR3 into para(2). para(1) is untouched.
                WriteData("PAR1 " & paracmdana(Cbx_ANA_Parameter1.SelectedIndex))
                RetVal = CheckCommandErr()
                If RetVal = True Then
                    ' List index 15 is stored as 16, the inverse of the mapping in InitParameter.
                    ' Indexes 0 to 14 are stored unchanged.
                    If Cbx_ANA_Parameter1.SelectedIndex = 15 Then
                        para(0) = 16
                    Else
                        para(0) = Cbx_ANA_Parameter1.SelectedIndex
                    End If
                Else
                    MsgBox(My.Resources.Cantsetpara1)
                End If

                WriteData("PAR3 " & paracmdana(Cbx_ANA_Parameter2.SelectedIndex))
                RetVal = CheckCommandErr()
                If RetVal = True Then
                    If Cbx_ANA_Parameter2.SelectedIndex = 15 Then
                        para(2) = 16
                    Else
                        para(2) = Cbx_ANA_Parameter2.SelectedIndex
                    End If
                Else
                    MsgBox(My.Resources.Cantsetpara2)
                End If
        End Select

        Return (RetVal)
    End Function
    Private Sub Btn_ANA_set_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ANA_set_OK.Click
        ' Disabling the form also makes CanFocus False, so the guarded change handlers ignore
        ' anything raised while settings are being sent.
        Me.Enabled = False

        Dim val As Double
        Dim val2 As Double
        Dim blnOk As Boolean
        Dim varOldCursor As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor
        Btn_ANA_set_OK.Enabled = False
        Btn_ANA_set_Cancel.Enabled = False

        ' SetParameter's return value is not used here. A failed parameter leaves its para entry
        ' unchanged and the remaining settings are still sent.
        Call SetParameter()

        ' The source is sent before the sweep points, level and frequency. The later branches
        ' choose which of those to send from the same source index.
        Call SetSource(Cbx_ANA_Source.SelectedIndex)

        Call SetTrigDelayTime(Tbx_ANA_TrigDelay.Text.StringToSingle(blnOk))
        Call SetSpeed(Cbx_ANA_SPEED.SelectedIndex)
        Call SetAveNum(Nbx_ANA_AVG.Value)


        ' Only the sweep tab currently selected is sent, using that tab's text boxes. Values typed
        ' on the other tabs are discarded.
        Select Case Model
            Case 6
                Select Case Tab_ANA_sweeppoint.SelectedIndex
                    Case 0
                        Select Case Cbx_ANA_Source.SelectedIndex
                            Case 0
                                ' These factors reverse the model 6 display scaling. Source 0 is
                                ' multiplied by 1,000,000, source 1 is sent as typed, and sources
                                ' 2 and 3 are divided by 1000. Example: "1.5" on source 0 sends
                                ' 1500000, and "250" on source 2 sends 0.25. Only tab 0 passes the
                                ' scale selection. The other tabs pass 0.
                                val = (Tbx_ANA_point1_start.Text.StringToDouble(blnOk) * 1000000)
                                val2 = (Tbx_ANA_point1_stop.Text.StringToDouble(blnOk) * 1000000)
                            Case 1
                                val = (Tbx_ANA_point1_start.Text.StringToDouble(blnOk))
                                val2 = (Tbx_ANA_point1_stop.Text.StringToDouble(blnOk))
                            Case 2, 3
                                val = (Tbx_ANA_point1_start.Text.StringToDouble(blnOk) / 1000)
                                val2 = (Tbx_ANA_point1_stop.Text.StringToDouble(blnOk) / 1000)
                        End Select
                        Call SetSweepPoint(Tab_ANA_sweeppoint.SelectedIndex, val, val2, Nbx_ANA_point1_num.Value, Cbx_ANA_point1_scale.SelectedIndex)

                    Case 1
                        Select Case Cbx_ANA_Source.SelectedIndex
                            Case 0
                                val = (Tbx_ANA_point2_center.Text.StringToDouble(blnOk) * 1000000)
                                val2 = (Tbx_ANA_point2_span.Text.StringToDouble(blnOk) * 1000000)
                            Case 1
                                val = (Tbx_ANA_point2_center.Text.StringToDouble(blnOk))
                                val2 = (Tbx_ANA_point2_span.Text.StringToDouble(blnOk))
                            Case 2, 3
                                val = (Tbx_ANA_point2_center.Text.StringToDouble(blnOk) / 1000)
                                val2 = (Tbx_ANA_point2_span.Text.StringToDouble(blnOk) / 1000)
                        End Select
                        Call SetSweepPoint(Tab_ANA_sweeppoint.SelectedIndex, val, val2, Nbx_ANA_point2_num.Value, 0)

                    Case 2
                        Select Case Cbx_ANA_Source.SelectedIndex
                            Case 0
                                val = (Tbx_ANA_point3_start.Text.StringToDouble(blnOk) * 1000000)
                                val2 = (Tbx_ANA_point3_step.Text.StringToDouble(blnOk) * 1000000)
                            Case 1
                                val = (Tbx_ANA_point3_start.Text.StringToDouble(blnOk))
                                val2 = (Tbx_ANA_point3_step.Text.StringToDouble(blnOk))
                            Case 2, 3
                                val = (Tbx_ANA_point3_start.Text.StringToDouble(blnOk) / 1000)
                                val2 = (Tbx_ANA_point3_step.Text.StringToDouble(blnOk) / 1000)
                        End Select
                        Call SetSweepPoint(Tab_ANA_sweeppoint.SelectedIndex, val, val2, Nbx_ANA_point3_num.Value, 0)

                    Case 3
                        Select Case Cbx_ANA_Source.SelectedIndex
                            Case 0
                                val = (Tbx_ANA_point4_point.Text.StringToDouble(blnOk) * 1000000)

                            Case 1
                                val = (Tbx_ANA_point4_point.Text.StringToDouble(blnOk))

                            Case 2, 3
                                val = (Tbx_ANA_point4_point.Text.StringToDouble(blnOk) / 1000)

                        End Select
                        ' For the point tab, only the point value is scaled. The interval goes out
                        ' as typed, matching its unscaled display.
                        Call SetSweepPoint(Tab_ANA_sweeppoint.SelectedIndex, val, Tbx_ANA_point4_interval.Text.StringToDouble(blnOk), Nbx_ANA_point4_num.Value, 0)
                End Select

                ' Model 6 sends the level only for source 0 and the fixed frequency only for the
                ' other sources, matching which fields InitControlEnable leaves editable.
                Select Case Cbx_ANA_Source.SelectedIndex
                    Case 0
                        Call SetLevel(Cbx_ANA_LEVEL.SelectedIndex)

                        Select Case Cbx_ANA_LEVEL.SelectedIndex
                            Case 1, 2
                                ' Level modes 1 and 2 were shown multiplied by 1000, so the typed
                                ' value is divided back. Example: "500" sends 0.5. Mode 0 is sent
                                ' as typed.
                                Call SetLevelVal(Tbx_ANA_LEVEL.Text.StringToSingle(blnOk) / 1000)
                            Case Else
                                Call SetLevelVal(Tbx_ANA_LEVEL.Text.StringToSingle(blnOk))
                        End Select
                    Case Else
                        ' The frequency box shows MHz for model 6, so it is multiplied back.
                        ' Example: "2.5" sends 2500000.
                        val = (Tbx_ANA_FREQ.Text.StringToDouble(blnOk) * 1000000)
                        Call SetFreq(val)
                End Select

                Call SetWave(Tbx_ANA_WAVE.Text.StringToInteger(blnOk))

            Case Else
                ' Outside model 6, sweep values are sent exactly as typed, because
                ' InitSweepPointText did not scale them.
                Call SetDraw(Cbx_ANA_Draw.SelectedIndex)

                Select Case Tab_ANA_sweeppoint.SelectedIndex

                    Case 0
                        Call SetSweepPoint(Tab_ANA_sweeppoint.SelectedIndex, Tbx_ANA_point1_start.Text.StringToDouble(blnOk), Tbx_ANA_point1_stop.Text.StringToDouble(blnOk), Nbx_ANA_point1_num.Value, Cbx_ANA_point1_scale.SelectedIndex)

                    Case 1
                        Call SetSweepPoint(Tab_ANA_sweeppoint.SelectedIndex, Tbx_ANA_point2_center.Text.StringToDouble(blnOk), Tbx_ANA_point2_span.Text.StringToDouble(blnOk), Nbx_ANA_point2_num.Value, 0)

                    Case 2
                        Call SetSweepPoint(Tab_ANA_sweeppoint.SelectedIndex, Tbx_ANA_point3_start.Text.StringToDouble(blnOk), Tbx_ANA_point3_step.Text.StringToDouble(blnOk), Nbx_ANA_point3_num.Value, 0)

                    Case 3
                        Call SetSweepPoint(Tab_ANA_sweeppoint.SelectedIndex, Tbx_ANA_point4_point.Text.StringToDouble(blnOk), Tbx_ANA_point4_interval.Text.StringToDouble(blnOk), Nbx_ANA_point4_num.Value, 0)
                End Select

                Select Case Cbx_ANA_Source.SelectedIndex

                    Case 0
                        Call SetLevel(Cbx_ANA_LEVEL.SelectedIndex)
                        Call SetLevelVal(Tbx_ANA_LEVEL.Text.StringToSingle(blnOk))
                        Call SetDcBias(Cbx_ANA_DCBIAS.SelectedIndex)
                        ' This reads the global dc_bias after SetDcBias, not the list index, so
                        ' the bias level is sent only when that global is 1 once the bias setting
                        ' has been sent.
                        If dc_bias = 1 Then
                            Call SetDcBiasLevel(Tbx_ANA_DCBIAS.Text.StringToSingle(blnOk))
                        End If

                    Case 4
                        Call SetFreq(Tbx_ANA_FREQ.Text.StringToDouble(blnOk))
                        Call SetLevel(Cbx_ANA_LEVEL.SelectedIndex)
                        Call SetLevelVal(Tbx_ANA_LEVEL.Text.StringToSingle(blnOk))

                    Case Else
                        ' For sources other than 0 and 4, model 0 sends no DC bias at all,
                        ' matching its locked controls.
                        Call SetFreq(Tbx_ANA_FREQ.Text.StringToDouble(blnOk))
                        Select Case Model
                            Case 0
                            Case Else
                                Call SetDcBias(Cbx_ANA_DCBIAS.SelectedIndex)
                                If dc_bias = 1 Then
                                    Call SetDcBiasLevel(Tbx_ANA_DCBIAS.Text.StringToSingle(blnOk))
                                End If
                        End Select
                End Select


                ' The manual range follows the same pattern: it is sent only when the global
                ' range_auto is 0 after SetRangeAuto.
                Call SetRangeAuto(Cbx_ANA_RANGE_auto.SelectedIndex)

                If range_auto = 0 Then
                    Call SetRange(Cbx_ANA_RANGE.SelectedIndex)
                End If

                ' Model 0 skips LOWZ. Every other non-6 model sends the LOWZ list index.
                Select Case Model
                    Case 0
                    Case Else
                        Call SetLowZ(Cbx_ANA_LOWZ.SelectedIndex)
                End Select
        End Select

        ' GetPointDelayTime runs before the delay from the text box is sent. Both run for every
        ' model and every tab, including the point tab, where the box is read-only.
        Call GetPointDelayTime()
        Call SetPointDelayTime(Tbx_ANA_DELAY.Text.StringToSingle(blnOk))

        ' These Form_Analyzer routines are called, in this order, only after every setting has
        ' been sent.
        Call Form_Analyzer.InitSweepMeas()
        Call Form_Analyzer.ResetGraphset()
        Call Form_Analyzer.InitGraph()
        Call Form_Analyzer.InitList()

        ' Buttons, cursor and enable state are restored before Close, so a form that is shown
        ' again does not open locked.
        Btn_ANA_set_OK.Enabled = True
        Btn_ANA_set_Cancel.Enabled = True
        Me.Cursor = varOldCursor
        Me.Enabled = True
        Me.Close()
    End Sub

    Private Sub Btn_ANA_set_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ANA_set_Cancel.Click
        Sweep = SweepAtOpen
        Me.Close()
    End Sub

    Private Sub Cbx_ANA_Source_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_ANA_Source.SelectedIndexChanged

        ' CanFocus is False while Load runs with the form disabled, so this handler does nothing
        ' during setup.
        If Me.CanFocus = True Then
            Select Case Model
                Case 6
                    ' On model 6, sources 2 and 3 cannot use tabs 1 and 2. If one of those tabs is
                    ' showing, the view moves to tab 0, which the Selecting handler allows.
                    If Cbx_ANA_Source.SelectedIndex = 2 OrElse Cbx_ANA_Source.SelectedIndex = 3 Then
                        If Tab_ANA_sweeppoint.SelectedIndex = 1 OrElse Tab_ANA_sweeppoint.SelectedIndex = 2 Then
                            Tab_ANA_sweeppoint.SelectedIndex = 0
                        End If
                    End If
                Case Else
                    ' Outside model 6, choosing a source calls InitSweepPoint, which loads that
                    ' source's defaults into Sweep (the reason Cancel restores SweepAtOpen). It
                    ' runs only when the source list's parent container is visible.
                    If Cbx_ANA_Source.Parent.Visible = True Then
                        Call InitSweepPoint(Cbx_ANA_Source.SelectedIndex)
                    End If
            End Select
            ' Text and enable states are rebuilt after any Sweep reload, so the fields show the
            ' new source's values and units.
            Call InitSweepPointText()
            Call InitControlEnable()
        End If
    End Sub

    Private Sub Cbx_ANA_LEVEL_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_ANA_LEVEL.SelectedIndexChanged

        If Me.CanFocus = True Then

            Select Case Model
                Case 6
                    Dim tmpData As Single
                    Lbl_ANA_LEVEL_unit.Text = levelunitStr_IM7580(Cbx_ANA_LEVEL.SelectedIndex)

                    ' Switching level mode shows the stored global value for the new mode, in that
                    ' mode's display scale. The number typed for the previous mode is not carried
                    ' over.
                    Select Case Cbx_ANA_LEVEL.SelectedIndex
                        Case 0
                            tmpData = (level_p)
                            Tbx_ANA_LEVEL.Text = tmpData.ValueToString("F1")

                        Case 1
                            tmpData = (level_v * 1000)
                            Tbx_ANA_LEVEL.Text = tmpData.ValueToString("F0")

                        Case 2
                            tmpData = (level_i * 1000)
                            Tbx_ANA_LEVEL.Text = tmpData.ValueToString("F2")
                    End Select
                Case Else
                    Lbl_ANA_LEVEL_unit.Text = levelunitStr(Cbx_ANA_LEVEL.SelectedIndex)
                    Select Case Cbx_ANA_LEVEL.SelectedIndex
                        Case 0
                            Tbx_ANA_LEVEL.Text = (level_v).ValueToString("0.#####")
                        Case 1
                            Tbx_ANA_LEVEL.Text = (level_cv).ValueToString("0.#####")
                        Case 2
                            Tbx_ANA_LEVEL.Text = (level_cc).ValueToString("0.#####")
                    End Select

            End Select
        End If
    End Sub

    Private Sub Cbx_ANA_RANGE_auto_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_ANA_RANGE_auto.SelectedIndexChanged
        If Me.CanFocus = True Then
            ' Keeps the manual range list editable only while automatic range is off (index 0),
            ' the same rule InitRange applies at load.
            Select Case Cbx_ANA_RANGE_auto.SelectedIndex
                Case &H0
                    Cbx_ANA_RANGE.Enabled = True
                Case &H1
                    Cbx_ANA_RANGE.Enabled = False
            End Select
        End If
    End Sub

    Private Sub Cbx_ANA_DCBIAS_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_ANA_DCBIAS.SelectedIndexChanged
        If Me.CanFocus = True Then
            ' The bias level box is editable only while the bias list is at index 1. This handler
            ' does not consult the source, unlike InitControlEnable.
            Select Case Cbx_ANA_DCBIAS.SelectedIndex
                Case &H0
                    Tbx_ANA_DCBIAS.Enabled = False
                Case &H1
                    Tbx_ANA_DCBIAS.Enabled = True
            End Select
        End If
    End Sub

    Private Sub Cbx_ANA_SPEED_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_ANA_SPEED.SelectedIndexChanged
        If Me.CanFocus = True Then
            Select Case Model
                Case 6
                    ' Only model 6 reacts here: speed index 4 unlocks the wave count box, and any
                    ' other index locks it.
                    If Cbx_ANA_SPEED.SelectedIndex = 4 Then
                        Tbx_ANA_WAVE.Enabled = True
                    Else
                        Tbx_ANA_WAVE.Enabled = False
                    End If
            End Select
        End If
    End Sub

    Private Sub Tab_ANA_sweeppoint_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tab_ANA_sweeppoint.SelectedIndexChanged
        ' Mono raises this while Load rebuilds the tab list, before the source list is filled.
        If Cbx_ANA_Source.SelectedIndex < 0 Then Exit Sub
        ' Each tab change refreshes all sweep fields and enables from the current source and
        ' globals, so unsent edits on any tab are replaced.
        Call InitSweepPointText()
        Call InitControlEnable()
        ' The point tab (index 3) locks the per-point delay box. Returning to another tab unlocks
        ' it and reloads it from Sweep.delay_time, discarding anything typed there.
        Select Case Tab_ANA_sweeppoint.SelectedIndex
            Case 3
                Tbx_ANA_DELAY.Enabled = False
            Case Else
                Tbx_ANA_DELAY.Enabled = True
                Call InitPointDelay()
        End Select

    End Sub

    ''' <summary>
    ''' This handler has no CanFocus guard, so it also applies to tab changes made by code.
    ''' </summary>
    Private Sub Tab_ANA_sweeppoint_Selecting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles Tab_ANA_sweeppoint.Selecting
        Select Case Model
            Case 6
                ' On model 6, tabs 1 and 2 are refused while source 2 or 3 is selected, so the
                ' user can never reach their disabled fields. Tabs 0 and 3 stay reachable for
                ' every source.
                If Cbx_ANA_Source.SelectedIndex = 2 OrElse Cbx_ANA_Source.SelectedIndex = 3 Then
                    If e.TabPageIndex = 1 OrElse e.TabPageIndex = 2 Then
                        e.Cancel = True
                    End If
                End If
        End Select
    End Sub
End Class
