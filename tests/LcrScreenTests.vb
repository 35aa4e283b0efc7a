''' <summary>The LCR and TRANSFORMER screen (Form_LCR) and its dialogs, against the instrument stand-in.</summary>
Public Class LcrScreenTests

    ''' <summary>
    ''' Connects over LAN, presses LCR (or TRANSFORMER), answers the Reset question (Nothing: no
    ''' question expected) and records its text in texts, runs body on the screen and leaves it with
    ''' its exit button.
    ''' </summary>
    Private Shared Sub OnScreen(ByVal sim As SimulatedInstrument, ByVal answer As String, ByVal body As Action(Of Form_LCR), Optional ByVal trans As Boolean = False)
        ' Each call starts the program once, visits the screen once and closes it; tests call
        ' Enter directly when one run needs several visits.
        Program.Start(Sub(main) Enter(main, sim, answer, body, trans))
    End Sub

    Private Shared Sub Enter(ByVal main As Form_Main, ByVal sim As SimulatedInstrument, ByVal answer As String, ByVal body As Action(Of Form_LCR),
                             Optional ByVal trans As Boolean = False, Optional ByVal texts As List(Of String) = Nothing)
        sim.UseLan(main)
        ' The answer is queued before the button is pressed because the Reset question comes on
        ' that press, ahead of the screen; when texts is given, the question's text is collected
        ' into it.
        If answer IsNot Nothing Then Ui.Answer(answer, texts)
        ' The handler must be registered before the click that opens Form_LCR.
        Ui.WhenShown(Of Form_LCR)(Sub(f)
                                   Try
                                       body(f)
                                   Finally
                                       ' Btn_LCR_mode is the screen's exit button (it reads Exit
                                       ' Transformer Mode in that mode); clicking it in Finally
                                       ' returns to the main window even if body throws, which
                                       ' lets a second Enter follow in the same run.
                                       f.Btn_LCR_mode.PerformClick()
                                   End Try
                               End Sub)
        If trans Then main.Btn_Trans.PerformClick() Else main.Btn_LCR.PerformClick()
    End Sub

    ''' <summary>What the instrument got from message number start on, without the *ESR? checks.</summary>
    Private Shared Function Sent(ByVal sim As SimulatedInstrument, Optional ByVal start As Integer = 0) As List(Of String)
        ' start counts raw messages, *ESR? included, so callers pass sim.Received().Count rather
        ' than a count taken from Sent; dropping the *ESR? checks keeps expected sequences free of
        ' the check that follows each setting.
        Return sim.Received().Skip(start).Where(Function(m) m <> "*ESR?").ToList()
    End Function

    ''' <summary>Only the setting commands (no queries) from message number start on.</summary>
    Private Shared Function Commands(ByVal sim As SimulatedInstrument, Optional ByVal start As Integer = 0) As List(Of String)
        ' A message counts as a query when it ends with '?', and anything else counts as a
        ' setting.
        Return Sent(sim, start).Where(Function(m) Not m.EndsWith("?")).ToList()
    End Function

    ''' <summary>
    ''' Returns the four result boxes in slot order; a slot with nothing measured gives an empty
    ''' string.
    ''' </summary>
    Private Shared Function Results(ByVal f As Form_LCR) As String()
        Return {f.Tbx_LCR_para1.Text, f.Tbx_LCR_para2.Text, f.Tbx_LCR_para3.Text, f.Tbx_LCR_para4.Text}
    End Function

    <Fact>
    Public Sub EnteringLcrReadsTheSettingsBackOrResetsToDefaults()
        Using sim As New SimulatedInstrument("IM3570")
            ' sim.Query runs on the instrument directly and does not show up in Received, as the
            ' first list starting with *CLS shows; 2000 Hz is set so that a read-back can be told
            ' apart from the 1000 Hz that the reset gives.
            sim.Query(":FREQ 2000")
            Dim texts As New List(Of String), ac As String() = Nothing, dc As String() = Nothing, shown As Boolean() = Nothing
            Dim first As List(Of String) = Nothing, afterNo As Integer, freqAfterYes As String = Nothing
            Program.Start(Sub(main)
                              Enter(main, sim, "No", Sub(f)
                                                         first = Sent(sim)
                                                         ac = {f.Btn_LCR_para1.Text, f.Btn_LCR_para2.Text, f.Btn_LCR_para3.Text, f.Btn_LCR_para4.Text,
                                                               f.Tbx_LCR_FREQ.Text, f.Tbx_LCR_LEVEL.Text, f.Tbx_LCR_LIMIT.Text, f.Tbx_LCR_RANGE.Text, f.Tbx_LCR_LOWZ.Text,
                                                               f.Tbx_LCR_TRIG.Text, f.Tbx_LCR_DCBIAS.Text, f.Tbx_LCR_SPEED.Text, f.Tbx_LCR_AVG.Text, f.Tbx_LCR_DELAY.Text}
                                                         dc = {f.Tbx_LCR_DC_LEVEL.Text, f.Tbx_LCR_DC_LIMIT.Text, f.Tbx_LCR_DC_RANGE.Text, f.Tbx_LCR_DC_SPEED.Text,
                                                               f.Tbx_LCR_DC_AVG.Text, f.Tbx_LCR_DC_DELAY.Text, f.Tbx_LCR_DC_DCADJ.Text}
                                                         shown = {f.Gbx_DC_set.Visible, f.Tbx_LCR_SYNC.Visible, f.PictBox_Model.Visible, f.Btn_TRANS_trig.Visible}
                                                     End Sub, texts:=texts)
                              ' afterNo marks where the second visit's traffic starts, so
                              ' Sent(sim, afterNo) sees only the Yes path.
                              afterNo = sim.Received().Count
                              ' Yes: *RST, and the screen takes the program's defaults instead of reading back.
                              Enter(main, sim, "Yes", Sub(f) freqAfterYes = f.Tbx_LCR_FREQ.Text, texts:=texts)
                          End Sub)
            ' These are the first visit's setting commands in order: clear, header and data
            ' format, mode, measured items, trigger, the :MEAS:VAL 18 setting and the comparator
            ' switched off.
            Assert.Equal({"*CLS", ":HEAD OFF", ":FORM:DATA ASCII", ":FORM:LONG OFF", ":MODE LCR", ":MEASure:ITEM 0,0", ":TRIG EXTERNAL", ":MEAS:VAL 18", ":COMP OFF"},
                         first.Where(Function(m) Not m.EndsWith("?")))
            ' Read back after the comparator state, before the trigger is set.
            Assert.Equal({":MEAS:VAL?", ":COMP?", ":BIN?", "PAR1?", "PAR2?", "PAR3?", "PAR4?", ":FREQ?"}, first.SkipWhile(Function(m) m <> ":MEAS:VAL?").Take(8))
            ' 2000.00Hz is the value placed on the instrument before connecting, which shows that
            ' the No answer read the settings back.
            Assert.Equal({"Z", "OFF", "PH", "OFF", "2000.00Hz", "1V", "OFF", "AUTO", "OFF", "EXTERNAL", "OFF", "MEDIUM", "OFF", "0.00000s"}, ac)
            Assert.Equal({"1V", "OFF", "AUTO", "MEDIUM", "OFF", "0.00030s", "OFF"}, dc)
            ' In LCR mode on this model the DC group is shown, while the sync box, the picture and
            ' the TRIG2 button stay hidden.
            Assert.Equal({True, False, False, False}, shown)
            ' There is one Reset question per visit, and both are collected through the texts list
            ' that Enter passes to Ui.Answer.
            Assert.Equal({"Reset the instrument to its default settings?", "Reset the instrument to its default settings?"}, texts)
            Dim yes As List(Of String) = Sent(sim, afterNo)
            ' After Yes the instrument is reset and put back into LCR mode before the trigger is
            ' set, and no PAR1? read-back follows; the screen shows 1000.00Hz and the instrument
            ' itself reports 1000.
            Assert.Equal({"*RST", ":MODE LCR", ":MODE?", ":TRIG EXTERNAL"}, yes.SkipWhile(Function(m) m <> "*RST").Take(4))
            Assert.DoesNotContain("PAR1?", yes)
            Assert.Equal("1000.00Hz", freqAfterYes)
            Assert.Equal("1000", sim.Query(":FREQ?"))
        End Using
    End Sub

    <Fact>
    Public Sub TransformerScreenShowsWindingsRatioAndItsPicture()
        ' One model opens the transformer screen, and the other has its TRANSFORMER press refused.
        Using sim As New SimulatedInstrument("IM3533"), other As New SimulatedInstrument("IM3570")
            Dim first As List(Of String) = Nothing, chosen As List(Of String) = Nothing, leaving As Integer, texts As New List(Of String)
            OnScreen(sim, "No", Sub(f)
                                    first = Sent(sim)
                                    Assert.Equal({"Ls", "N", "TRIG1", "TRIG2", "Exit Transformer Mode"},
                                                 {f.Btn_LCR_para1.Text, f.Btn_LCR_para3.Text, f.Btn_TRANS_trig.Text, f.Btn_LCR_trig.Text, f.Btn_LCR_mode.Text})
                                    ' L2 has a box but no button; no DC group, no Measure menu; the picture shown.
                                    Assert.Equal({True, False, False, True, False}, {f.Tbx_LCR_para2.Visible, f.Btn_LCR_para2.Visible, f.Gbx_DC_set.Visible,
                                                                                     f.PictBox_Model.Visible, f.MeasureToolStripMenuItem.Visible})
                                    ' The handler is registered before Btn_LCR_para1 is clicked;
                                    ' index 1 in the first and third lists gives Lp and M, as
                                    ' checked below.
                                    Ui.WhenShown(Of Form_LCR_Parameter)(Sub(p)
                                                                         Assert.Equal({"Measurement", "Calculation"}, {p.Lbl_PARA1.Text, p.Lbl_PARA3.Text})
                                                                         p.Cbx_LCR_Parameter1.SelectedIndex = 1
                                                                         p.Cbx_LCR_Parameter3.SelectedIndex = 1
                                                                         p.Btn_LCR_para_OK.PerformClick()
                                                                     End Sub)
                                    ' Counted after the dialog handler is set up but before the
                                    ' click, so chosen holds only the commands the dialog caused.
                                    Dim before As Integer = sim.Received().Count
                                    f.Btn_LCR_para1.PerformClick()
                                    chosen = Commands(sim, before)
                                    Assert.Equal({"Lp", "M"}, {f.Btn_LCR_para1.Text, f.Btn_LCR_para3.Text})
                                    ' Taken inside body, before the exit click in Enter's Finally,
                                    ' so Sent(sim, leaving) holds only what leaving sends.
                                    leaving = sim.Received().Count
                                End Sub, trans:=True)
            ' No trigger source and no comparator in this mode.
            Assert.Equal({"*CLS", ":HEAD OFF", ":FORM:DATA ASCII", ":FORM:LONG OFF", ":MODE TRANSFORMER", ":MEAS:VAL 18"},
                         first.Where(Function(m) Not m.EndsWith("?")))
            ' In this mode the read-back after :MEAS:VAL? asks for the transformer parameters and
            ' then the frequency, in place of the PAR1? to PAR4? queries.
            Assert.Equal({":TRANS:PAR:MEAS?", ":TRANS:PAR?", ":FREQ?"}, first.SkipWhile(Function(m) m <> ":MEAS:VAL?").Skip(1).Take(3))
            Assert.Equal({":TRANS:PAR:MEAS LP", ":TRANS:PAR M"}, chosen)
            ' Leaving restores the measured value items only (no comparator in this mode).
            Assert.Equal({":MEAS:VAL 18", ":MEAS:VAL?"}, Sent(sim, leaving))
            ' A second run goes against the other model; no Form_LCR handler is needed because the
            ' screen never opens, so only the refusal box is answered.
            Program.Start(Sub(main)
                              other.UseLan(main)
                              Ui.Answer("OK", texts)
                              main.Btn_Trans.PerformClick()
                          End Sub)
            Assert.Equal({"The connected instrument does not support this mode."}, texts)
            ' Nothing beyond the three connection messages is sent, so the mode is refused without
            ' any mode command reaching the instrument.
            Assert.Equal({"*CLS", ":HEAD OFF", "*IDN?"}, other.Received())
        End Using
    End Sub

    <Fact>
    Public Sub TrigMeasuresOnceAndShowsValuesWithPrefixAndUnit()
        Using sim As New SimulatedInstrument("IM3570"), trans As New SimulatedInstrument("IM3533")
            Dim shown As New List(Of String()), before As Integer, beforeTrans As Integer, displayOut As String = Nothing, flag As Boolean
            OnScreen(sim, "No", Sub(f)
                                    before = sim.Received().Count
                                    f.Btn_LCR_trig.PerformClick()
                                    shown.Add(Results(f))
                                    ' Display out in LCR mode: its E+33 has no prefix, so the value stays as sent.
                                    displayOut = Variable.ConvertMeasureValue(Variable.DSPOUT, "9.99999E+33", Variable.para(0), flag)
                                    ' Held at the 100 mohm range the part is out of range.
                                    sim.Query(":RANG 1")
                                    f.Btn_LCR_trig.PerformClick()
                                    shown.Add(Results(f))
                                End Sub)
            OnScreen(trans, "No", Sub(f)
                                      beforeTrans = trans.Received().Count
                                      f.Btn_LCR_trig.PerformClick()
                                      shown.Add(Results(f))
                                      f.Btn_TRANS_trig.PerformClick()
                                      shown.Add(Results(f))
                                  End Sub, trans:=True)
            ' Each TRIG press sends *TRG and then :MEAS?, one pair per press, before and after the
            ' range is held.
            Assert.Equal({"*TRG", ":MEAS?", "*TRG", ":MEAS?"}, sim.Received().Skip(before).Take(4))
            ' Values carry five decimals with the unit appended; slots 2 and 4 are empty because
            ' they are OFF.
            Assert.Equal({"128.68706ohm", "", "-48.76741deg", ""}, shown(0))
            ' With the range held, both shown slots read OVERFLOW instead of a number.
            Assert.Equal({"OVERFLOW", "", "OVERFLOW", ""}, shown(1))
            Assert.Equal("9.99999E+33", displayOut)
            ' TRIG2 measures the secondary only; TRIG1 then the primary, and the ratio follows.
            Assert.Equal({"*TRG 2", ":MEAS?", "*TRG 1", ":MEAS?"}, trans.Received().Skip(beforeTrans).Take(4))
            ' " --- " marks the slots that TRIG2 does not measure, while the secondary slot gets
            ' 6.00000mH.
            Assert.Equal({" --- ", "6.00000mH", " --- ", ""}, shown(2))
            ' 2.00000 is the square root of 24/6, the primary and secondary inductances shown
            ' beside it.
            Assert.Equal({"24.00000mH", "6.00000mH", "2.00000", ""}, shown(3))
        End Using
    End Sub

    <Fact>
    Public Sub ContinuousTestMeasurementStartsAndStopsFromTheMeasureMenu()
        Using sim As New SimulatedInstrument("IM3536")
            Dim texts As New List(Of String), locks As New List(Of Boolean()), values As String() = Nothing
            Dim measured As Integer, later As Integer
            OnScreen(sim, "No", Sub(f)
                                    Dim item As ToolStripMenuItem = f.StartTestMeasurementToolStripMenuItem
                                    ' Samples six controls' Enabled flags so the lock state can be
                                    ' compared while running and after stopping.
                                    Dim state As Func(Of Boolean()) = Function() {f.Btn_LCR_para1.Enabled, f.Btn_LCR_set.Enabled, f.Btn_LCR_mode.Enabled,
                                                                                   f.Btn_LCR_trig.Enabled, f.ExitLCRToolStripMenuItem.Enabled, f.SendArbitraryCommandToolStripMenuItem.Enabled}
                                    ' The first click starts measuring and renames the item to
                                    ' Stop Test Measurement; the second click stops it and renames
                                    ' it back.
                                    item.PerformClick()
                                    texts.Add(item.Text)
                                    locks.Add(state())
                                    ' Pump keeps window messages flowing for 300 ms, so the
                                    ' running measurement can update the result boxes while the
                                    ' test waits.
                                    Pump(300)
                                    values = Results(f)
                                    item.PerformClick()
                                    texts.Add(item.Text)
                                    locks.Add(state())
                                    ' Counted right after stopping and again after another 100 ms
                                    ' of pumping; the two counts must match, so no :MEAS? is sent
                                    ' once measuring has stopped.
                                    measured = MeasCount(sim)
                                    Pump(100)
                                    later = MeasCount(sim)
                                End Sub)
            Assert.Equal({"Stop Test Measurement", "Start Test Measurement"}, texts)
            ' While running, all six controls are disabled, and after stopping all six are enabled
            ' again.
            Assert.Equal({False, False, False, False, False, False}, locks(0))
            Assert.Equal({True, True, True, True, True, True}, locks(1))
            Assert.Equal({"128.68706ohm", "", "-48.76741deg", ""}, values)
            ' At least 3 :MEAS? messages in about 300 ms shows that the measurement repeated
            ' rather than ran once.
            Assert.InRange(measured, 3, 1000)
            Assert.Equal(measured, later)
        End Using
    End Sub

    ''' <summary>
    ''' Waits on the calling thread for ms milliseconds, calling DoEvents so queued window messages
    ''' still run, with a 5 ms sleep between rounds to avoid a tight spin.
    ''' </summary>
    Private Shared Sub Pump(ByVal ms As Integer)
        Dim t As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        Do While t.ElapsedMilliseconds < ms
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
    End Sub

    Private Shared Function MeasCount(ByVal sim As SimulatedInstrument) As Integer
        ' Counts :MEAS? across all traffic since the connection opened, not only since the start
        ' click.
        Return sim.Received().Where(Function(m) m = ":MEAS?").Count()
    End Function

    <Fact>
    Public Sub ChosenParametersAreSentWhenChangedAndMeasuredPerModel()
        Using sim As New SimulatedInstrument("IM3570"), lcr3511 As New SimulatedInstrument("LCR3511")
            Dim written As New List(Of String()), shown As New List(Of String()), choices As String() = Nothing
            OnScreen(sim, "No", Sub(f)
                                    Dim before As Integer = sim.Received().Count
                                    Ui.WhenShown(Of Form_LCR_Parameter)(Sub(p)
                                                                         ' Index 15 in the second list and index 6 in the
                                                                         ' fourth give Rdc and Cs, and slots 1 and 3 are left
                                                                         ' untouched.
                                                                         p.Cbx_LCR_Parameter2.SelectedIndex = 15
                                                                         p.Cbx_LCR_Parameter4.SelectedIndex = 6
                                                                         p.Btn_LCR_para_OK.PerformClick()
                                                                     End Sub)
                                    f.Btn_LCR_para2.PerformClick()
                                    ' Commands drops the read-back queries, leaving just the PAR
                                    ' commands for the changed slots.
                                    written.Add(Commands(sim, before).ToArray())
                                    shown.Add({f.Btn_LCR_para1.Text, f.Btn_LCR_para2.Text, f.Btn_LCR_para3.Text, f.Btn_LCR_para4.Text})
                                    f.Btn_LCR_trig.PerformClick()
                                    shown.Add(Results(f))
                                End Sub)
            OnScreen(lcr3511, "No", Sub(f)
                                        Dim before As Integer = lcr3511.Received().Count
                                        Ui.WhenShown(Of Form_LCR_Parameter)(Sub(p)
                                                                             ' The two-parameter model's dialog offers its pairs
                                                                             ' in one list, and index 1 picks C-D.
                                                                             choices = p.Cbx_LCR_Parameter1.Items.Cast(Of String)().ToArray()
                                                                             p.Cbx_LCR_Parameter1.SelectedIndex = 1
                                                                             p.Btn_LCR_para_OK.PerformClick()
                                                                         End Sub)
                                        f.Btn_LCR_para1.PerformClick()
                                        ' Sent is used here rather than Commands, so the PAR? and
                                        ' :RANG? read-back after the change is kept too.
                                        written.Add(Sent(lcr3511, before).ToArray())
                                        shown.Add({f.Btn_LCR_para1.Text, f.Btn_LCR_para2.Text})
                                        f.Btn_LCR_trig.PerformClick()
                                        shown.Add(Results(f))
                                    End Sub)
            ' IM3570: slot 2 Rdc and slot 4 Cs; slots 1 and 3 are unchanged and not sent.
            Assert.Equal({"PAR2 RDC", "PAR4 CS"}, written(0))
            Assert.Equal({"Z", "Rdc", "PH", "Cs"}, shown(0))
            ' 1.64454uF agrees with Z and phase at 1 kHz: 128.68706 × sin 48.76741° ≈ 96.77 ohm of
            ' reactance, and 1 / (2π·1000·96.77) ≈ 1.645E-06 F.
            Assert.Equal({"128.68706ohm", "210.00000ohm", "-48.76741deg", "1.64454uF"}, shown(1))
            ' LCR3511: one choice of pairs, read back with its range.
            Assert.Equal({"Z-PH", "C-D", "L-D", "L-Q", "R"}, choices)
            ' Choice index 1 is sent as PAR 2, and then the pair and the range are read back.
            Assert.Equal({"PAR 2", "PAR?", ":RANG?"}, written(1))
            Assert.Equal({"C", "D"}, shown(2))
            ' The same part gives C as 1.64454uF and D as 876.43901m, and 1 / tan 48.76741° ≈
            ' 0.8764; D has no unit, and slots 3 and 4 stay empty.
            Assert.Equal({"1.64454uF", "876.43901m", "", ""}, shown(3))
        End Using
    End Sub

    <Fact>
    Public Sub SettingsDialogSendsOnlyWhatChangedEachCheckedForErrors()
        Using sim As New SimulatedInstrument("IM3570")
            Dim got As List(Of String) = Nothing, ac As String() = Nothing, dc As String() = Nothing, units As String() = Nothing
            OnScreen(sim, "No", Sub(f)
                                    Ui.WhenShown(Of Form_LCR_Set)(Sub(s)
                                                                   ' Level index 2 switches to constant current (CC) at
                                                                   ' 5 mA, so the limit set at index 1 is a voltage;
                                                                   ' the DC side repeats this with 20 mA and 1.5 V.
                                                                   s.Cbx_LCR_LEVEL.SelectedIndex = 2
                                                                   s.Tbx_LCR_LEVEL.Text = "0.005"
                                                                   s.Cbx_LCR_LIMIT.SelectedIndex = 1
                                                                   s.Tbx_LCR_LIMIT.Text = "2"
                                                                   s.Cbx_LCR_DCBIAS.SelectedIndex = 1
                                                                   s.Tbx_LCR_DCBIAS.Text = "1.5"
                                                                   s.Cbx_LCR_SPEED.SelectedIndex = 0
                                                                   s.Nbx_LCR_AVG.Value = 16
                                                                   s.Tbx_LCR_DELAY.Text = "0.1"
                                                                   s.Cbx_LCR_LEVEL_dc.SelectedIndex = 2
                                                                   s.Tbx_LCR_LEVEL_dc.Text = "0.02"
                                                                   s.Cbx_LCR_LIMIT_dc.SelectedIndex = 1
                                                                   s.Tbx_LCR_LIMIT_dc.Text = "1.5"
                                                                   s.Btn_LCR_set_OK.PerformClick()
                                                               End Sub)
                                    ' Counted after the dialog handler is registered, so got holds
                                    ' only what the OK press sent.
                                    Dim before As Integer = sim.Received().Count
                                    f.Btn_LCR_set.PerformClick()
                                    got = sim.Received().Skip(before).ToList()
                                    ac = {f.Lbl_LCR_LEVEL.Text, f.Tbx_LCR_LEVEL.Text, f.Tbx_LCR_LIMIT.Text, f.Tbx_LCR_DCBIAS.Text,
                                          f.Tbx_LCR_SPEED.Text, f.Tbx_LCR_AVG.Text, f.Tbx_LCR_DELAY.Text}
                                    dc = {f.Lbl_LCR_DC_LEVEL.Text, f.Tbx_LCR_DC_LEVEL.Text, f.Tbx_LCR_DC_LIMIT.Text}
                                    ' Opened again, the dialog shows the limits in volts (constant current).
                                    Ui.WhenShown(Of Form_LCR_Set)(Sub(s)
                                                                   units = {s.Tbx_LCR_LIMIT.Text, s.Lbl_LCR_LIMIT_unit.Text, s.Tbx_LCR_LIMIT_dc.Text, s.Lbl_LCR_LIMIT_unit_dc.Text}
                                                                   s.Btn_LCR_set_Cancel.PerformClick()
                                                               End Sub)
                                    f.Btn_LCR_set.PerformClick()
                                End Sub)
            ' This is the expected order of the setting commands, with values written to five
            ' decimals.
            Dim changes As String() = {":LEV CC", ":LEV:CCURR 0.00500", ":LIM ON", ":LIM:VOLT 2.00000", "DCB ON", "DCB:LEV 1.50000", ":SPEE FAST", ":AVER 16",
                                       ":TRIG:DEL 0.10000", ":DCR:LEV CC", ":DCR:LEV:CCURR 0.02000", ":DCR:LIM ON", ":DCR:LIM:VOLT 1.50000"}
            Assert.Equal(changes, got.Where(Function(m) Not m.EndsWith("?")))
            ' Each setting is followed directly by *ESR?; IndexOf finds a command's first
            ' occurrence, so every command is expected to appear once.
            Assert.All(changes, Sub(c) Assert.Equal("*ESR?", got(got.IndexOf(c) + 1)))
            ' The screen shows 0.005A and 2V as typed, while the delay is reformatted to 0.10000s.
            Assert.Equal({"CC", "0.005A", "2V", "1.5V", "FAST", "16", "0.10000s"}, ac)
            Assert.Equal({"CC", "0.02A", "1.5V"}, dc)
            Assert.Equal({"2", "V", "1.5", "V"}, units)
        End Using
    End Sub

    <Fact>
    Public Sub SendCommandShowsTheRepliesOfQueriesOnly()
        Using sim As New SimulatedInstrument("IM3536")
            Dim replies As New List(Of String), history As String() = Nothing, cleared As String = Nothing, back As Boolean
            OnScreen(sim, "No", Sub(f)
                                    ' Each command is sent in turn, and the data box is read after
                                    ' every send.
                                    Ui.WhenShown(Of Form_Comm)(Sub(c)
                                                                For Each command As String In {"*IDN?", ":FREQ 2000", ":FREQ?"}
                                                                    c.Cbx_COMM.Text = command
                                                                    c.Btn_Send.PerformClick()
                                                                    replies.Add(c.Tbx_Data.Text)
                                                                Next
                                                                history = c.Cbx_COMM.Items.Cast(Of String)().ToArray()
                                                                c.Btn_Clear.PerformClick()
                                                                cleared = c.Tbx_Data.Text
                                                                c.Btn_EXIT.PerformClick()
                                                            End Sub)
                                    f.SendArbitraryCommandToolStripMenuItem.PerformClick()
                                    back = f.Visible
                                End Sub)
            Dim idn As String = "BRILAVEL,IM3536,230411,V1.00" & vbCrLf
            ' A setting adds nothing to the data box, so it still holds the *IDN? reply; the
            ' :FREQ? reply is appended after it.
            Assert.Equal({idn, idn, idn & "2000" & vbCrLf}, replies)
            ' The combo keeps every sent command, queries and settings alike, in the order they
            ' were sent.
            Assert.Equal({"*IDN?", ":FREQ 2000", ":FREQ?"}, history)
            Assert.Equal("", cleared)
            ' The LCR screen is visible again once the command dialog has closed.
            Assert.True(back)
            Assert.Equal("2000", sim.Query(":FREQ?"))
        End Using
    End Sub

    <Fact>
    Public Sub LeavingRestoresTheMeasuredValueItemsAndComparator()
        Using sim As New SimulatedInstrument("IM3536"), lcr3511 As New SimulatedInstrument("LCR3511")
            ' Non-default values are put on the instrument before connecting, so that restoring
            ' them on exit can be seen.
            sim.Query(":MEAS:VAL 20")
            sim.Query(":COMP ON")
            Dim during As String() = Nothing, leaving As Integer, leaving3511 As Integer
            OnScreen(sim, "No", Sub(f)
                                    ' While the screen is open, the instrument holds the screen's
                                    ' own values of 18 and OFF.
                                    during = {sim.Query(":MEAS:VAL?"), sim.Query(":COMP?")}
                                    leaving = sim.Received().Count
                                End Sub)
            OnScreen(lcr3511, "No", Sub(f) leaving3511 = lcr3511.Received().Count)
            Assert.Equal({"18", "OFF"}, during)
            ' On exit the saved 20 and ON are written back, each followed by its read-back, with
            ' :BIN? after the comparator.
            Assert.Equal({":MEAS:VAL 20", ":MEAS:VAL?", ":COMP ON", ":COMP?", ":BIN?"}, Sent(sim, leaving))
            Assert.Equal({"20", "ON"}, {sim.Query(":MEAS:VAL?"), sim.Query(":COMP?")})
            ' LCR3511 has neither setting to restore: leaving sends nothing.
            Assert.Empty(lcr3511.Received().Skip(leaving3511))
        End Using
    End Sub

    <Fact>
    Public Sub SettingsCancelSendsNothingAndARefusedValueKeepsTheOldOne()
        Using sim As New SimulatedInstrument("IM3536")
            Dim texts As New List(Of String), cancelled As List(Of String) = Nothing, written As List(Of String) = Nothing, shown As String() = Nothing
            OnScreen(sim, "No", Sub(f)
                                    Dim before As Integer = sim.Received().Count
                                    Ui.WhenShown(Of Form_LCR_Set)(Sub(s)
                                                                   ' Cancel is pressed with a changed frequency, so
                                                                   ' only the :RANG? sent while the dialog opens
                                                                   ' reaches the instrument.
                                                                   s.Tbx_LCR_FREQ.Text = "2000"
                                                                   s.Btn_LCR_set_Cancel.PerformClick()
                                                               End Sub)
                                    f.Btn_LCR_set.PerformClick()
                                    cancelled = Sent(sim, before)
                                    ' 9 MHz is above the instrument's 8 MHz: EXE, the error box, and the rest is still sent.
                                    Ui.WhenShown(Of Form_LCR_Set)(Sub(s)
                                                                   s.Tbx_LCR_FREQ.Text = "9000000"
                                                                   s.Cbx_LCR_SPEED.SelectedIndex = 0
                                                                   Ui.Answer("OK", texts)
                                                                   s.Btn_LCR_set_OK.PerformClick()
                                                               End Sub)
                                    ' The marker is reset so that written covers only the OK
                                    ' press.
                                    before = sim.Received().Count
                                    f.Btn_LCR_set.PerformClick()
                                    written = Commands(sim, before)
                                    shown = {f.Tbx_LCR_FREQ.Text, f.Tbx_LCR_SPEED.Text}
                                End Sub)
            ' Opening the dialog reads the range; Cancel itself sends nothing.
            Assert.Equal({":RANG?"}, cancelled)
            Assert.Equal({"Could not set the frequency."}, texts)
            ' The refused frequency is still sent, with two decimals, and the speed after it goes
            ' through.
            Assert.Equal({":FREQ 9000000.00", ":SPEE FAST"}, written)
            ' The screen keeps 1000.00Hz because the frequency was refused, while FAST is taken.
            Assert.Equal({"1000.00Hz", "FAST"}, shown)
            Assert.Equal("1000", sim.Query(":FREQ?"))
        End Using
    End Sub

    <Fact>
    Public Sub SettingsUseEachModelsUnitsAndLists()
        Using im7580 As New SimulatedInstrument("IM7580"), lcr3511 As New SimulatedInstrument("LCR3511")
            Dim written As New List(Of String()), shown As New List(Of String())
            ' IM7580 asks no Reset question. Frequency in MHz, voltage in mV, CUSTOM speed with its wave count.
            OnScreen(im7580, Nothing, Sub(f)
                                          Ui.WhenShown(Of Form_LCR_Set)(Sub(s)
                                                                         ' This model's frequency box is in MHz and its level
                                                                         ' box in mV, so 100 is sent as 100000000 Hz and 500
                                                                         ' as 0.5000 V.
                                                                         s.Tbx_LCR_FREQ.Text = "100"
                                                                         s.Cbx_LCR_LEVEL.SelectedIndex = 1
                                                                         s.Tbx_LCR_LEVEL.Text = "500"
                                                                         ' Speed index 4 is CUSTOM, which adds the wave count
                                                                         ' command after it.
                                                                         s.Cbx_LCR_SPEED.SelectedIndex = 4
                                                                         s.Tbx_LCR_WAVE.Text = "16"
                                                                         s.Btn_LCR_set_OK.PerformClick()
                                                                     End Sub)
                                          Dim before As Integer = im7580.Received().Count
                                          f.Btn_LCR_set.PerformClick()
                                          written.Add(Commands(im7580, before).ToArray())
                                          shown.Add({f.Tbx_LCR_FREQ.Text, f.Lbl_LCR_LEVEL.Text, f.Tbx_LCR_LEVEL.Text, f.Tbx_LCR_SPEED.Text})
                                      End Sub)
            ' LCR3511: frequency and level from its lists, circuit held at parallel.
            OnScreen(lcr3511, "No", Sub(f)
                                        Ui.WhenShown(Of Form_LCR_Set)(Sub(s)
                                                                       ' Frequency index 0 is 120 Hz, and level index 1 is
                                                                       ' sent as 0.50 and shown as 500mV; automatic circuit
                                                                       ' index 0 and circuit index 1 send :CIRC:AUTO OFF
                                                                       ' and then :CIRC PAR.
                                                                       s.Cbx_LCR_FREQ.SelectedIndex = 0
                                                                       s.Cbx_LCR_LEVEL3511.SelectedIndex = 1
                                                                       s.Cbx_LCR_CIRCUIT_auto.SelectedIndex = 0
                                                                       s.Cbx_LCR_CIRCUIT.SelectedIndex = 1
                                                                       s.Btn_LCR_set_OK.PerformClick()
                                                                   End Sub)
                                        Dim before As Integer = lcr3511.Received().Count
                                        f.Btn_LCR_set.PerformClick()
                                        written.Add(Commands(lcr3511, before).ToArray())
                                        shown.Add({f.Tbx_LCR_FREQ.Text, f.Tbx_LCR_LEVEL.Text, f.Tbx_LCR_CIRCUIT.Text})
                                    End Sub)
            Assert.Equal({":FREQ 100000000", ":LEV V", ":LEV:VOLT 0.5000", ":SPEE CUSTOM", ":SPEE:WAVE 16"}, written(0))
            Assert.Equal({"100.0000MHz", "V", "500mV", "CUSTOM"}, shown(0))
            Assert.Equal({":FREQ 120", ":LEV 0.50", ":CIRC:AUTO OFF", ":CIRC PAR"}, written(1))
            ' With automatic choice off, the circuit reads HOLD PAR.
            Assert.Equal({"120Hz", "500mV", "HOLD PAR"}, shown(1))
        End Using
    End Sub

    <Fact>
    Public Sub Lcr3511ScreenOpensAfterAFourParameterModelInTheSameRun()
        Using im3570 As New SimulatedInstrument("IM3570"), lcr3511 As New SimulatedInstrument("LCR3511")
            ' Slot 4 of the four-parameter model is set to B before the run.
            im3570.Query("PAR4 B")
            Dim buttons As New List(Of String)
            ' Both visits run in one program start, so whatever the first screen leaves in shared
            ' state is still there when the two-parameter screen opens.
            Program.Start(Sub(main)
                              Enter(main, im3570, "No", Sub(f) buttons.Add(f.Btn_LCR_para4.Text))
                              Enter(main, lcr3511, "No", Sub(f) buttons.AddRange({f.Btn_LCR_para1.Text, f.Btn_LCR_para2.Text}))
                          End Sub)
            ' The first screen reads B back for slot 4, and the two-parameter screen still starts
            ' with Z and PH.
            Assert.Equal({"B", "Z", "PH"}, buttons)
        End Using
    End Sub

End Class
