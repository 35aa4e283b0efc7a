Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>Sweep, interval and Enter-key measurement from the LCR screen's Measure menu, written to CSV.</summary>
Public Class MeasurementFileTests

    ''' <summary>Connects to the stand-in over LAN and opens the LCR screen, answering its Reset question (the IM7580 asks none).</summary>
    Private Shared Sub OnLcrScreen(ByVal sim As SimulatedInstrument, ByVal reset As String, ByVal job As Action(Of Form_LCR))
        ' The order matters: connect, queue the Reset answer, register the screen hook, and only
        ' then click Btn_LCR. The answer and the hook must be in place before the LCR screen
        ' appears.
        Program.Start(Sub(main)
                          sim.UseLan(main)
                          ' IM7580 callers pass Nothing, so no answer is queued for a question
                          ' that screen never asks.
                          If reset IsNot Nothing Then Ui.Answer(reset)
                          Ui.WhenShown(Of Form_LCR)(Sub(lcr)
                                                        Try
                                                            job(lcr)
                                                        Finally
                                                            ' Exiting in Finally closes the LCR screen even when
                                                            ' an assertion in job throws.
                                                            lcr.ExitLCRToolStripMenuItem.PerformClick()
                                                        End Try
                                                    End Sub)
                          main.Btn_LCR.PerformClick()
                      End Sub)
    End Sub

    ''' <summary>
    ''' Opens a Measure menu window as first built after program start (its default instance
    ''' outlives the screen, so the one left by an earlier test is dropped), runs body on it and
    ''' leaves it with its Cancel button.
    ''' </summary>
    Private Shared Sub Open(Of T As Form)(ByVal item As ToolStripMenuItem, ByVal body As Action(Of T))
        ' My.MyProject.Forms is reached by reflection. Setting the property named after T to
        ' Nothing disposes the cached default instance, so the next access builds a new form with
        ' its designer defaults.
        Dim forms As Object = LCRMeterSampleApplication.My.MyProject.Forms
        forms.GetType().GetProperty(GetType(T).Name).SetValue(forms, Nothing)
        Ui.WhenShown(Of T)(Sub(f)
                               Try
                                   body(f)
                               Finally
                                   ' Cancel runs in Finally, so the window is left even when body
                                   ' fails.
                                   Button(f, "Btn_LCR_meascancel").PerformClick()
                               End Try
                           End Sub)
        ' The click shows the window, and the WhenShown hook registered above then runs body on
        ' it.
        item.PerformClick()
    End Sub

    Private Shared Function Button(ByVal f As Form, ByVal name As String) As Button
        ' Buttons are matched by Name across all nested controls. First throws when no button has
        ' that name.
        Return Ui.AllControls(f).OfType(Of Button)().First(Function(b) b.Name = name)
    End Function

    ''' <summary>Presses Start, saving to a new temporary CSV file, and answers the closing message when texts is given; returns the file's path.</summary>
    Private Shared Function Start(ByVal f As Form, Optional ByVal texts As List(Of String) = Nothing) As String
        ' The GUID gives each call its own file, so a second Start in one test never reads an
        ' earlier file.
        Dim file As String = Path.Combine(Path.GetTempPath(), "mft_" & Guid.NewGuid().ToString("N") & ".csv")
        ' The path is queued before Start is pressed, so the file dialog the run opens receives
        ' it.
        Ui.ChooseFile(file)
        ' With texts Nothing, no closing answer is queued. The Enter-key test queues its own just
        ' before pressing Stop.
        If texts IsNot Nothing Then Ui.Answer("OK", texts)
        Button(f, "Btn_LCR_measstart").PerformClick()
        ' This fails when a queued path or answer was never used, for example when the file dialog
        ' or the closing message did not appear.
        Assert.True(Ui.AllAnswered, "A window the run should show did not appear.")
        Return file
    End Function

    ''' <summary>The file's lines, dates and times as the code writes them shown as "date" and "time"; the file is deleted.</summary>
    Private Shared Function Lines(ByVal file As String) As String()
        Dim text() As String = IO.File.ReadAllLines(file)
        IO.File.Delete(file)
        ' Dates of the form 4-2-2 digits and times of the form hh:mm:ss become fixed words, so the
        ' expected lines do not depend on the clock. The \b anchors keep the patterns from
        ' matching inside longer numbers.
        Return text.Select(Function(l) Regex.Replace(Regex.Replace(l, "\b\d{4}-\d\d-\d\d\b", "date"), "\b\d\d:\d\d:\d\d\b", "time")).ToArray()
    End Function

    ''' <summary>
    ''' These are the Z and PH fields expected at the 1000 Hz point and in each IM3570 reading taken
    ''' after answering Yes to Reset.
    ''' </summary>
    Private Const Z1k As String = "128.68706E+00,-48.76741E+00"
    ''' <summary>
    ''' These four monitor fields follow Z1k in IM3570 lines when monitor values are on.
    ''' </summary>
    Private Const Moni1k As String = "616.83472E-03,4.79329E-03,0.00000E+00,0.00000E+00"

    <Fact>
    Public Sub SweepSetsEachPointAndWritesOneLinePerPoint()
        Dim texts As New List(Of String), f3570 As String = Nothing, f7580 As String = Nothing, list7580 As String = Nothing
        Dim sent As String
        ' IM3570: points typed (Enter gives a bare LF under Mono), 3 repeats, monitor values; Stop after the second repeat.
        Using sim As New SimulatedInstrument("IM3570")
            OnLcrScreen(sim, "Yes", Sub(lcr) Open(Of Form_LCR_Sweep)(lcr.SweepMeasurementToolStripMenuItem,
                Sub(f)
                    ' A bare vbLf separates the points here, so the list must split on LF alone as
                    ' well as on CRLF.
                    f.Tbx_LCR_sweeppoint_list.Text = "1000" & vbLf & "10000" & vbLf & "100000"
                    f.Nbx_LCR_meascount.Value = 3
                    f.Cbx_LCR_moni.Checked = True
                    ' The label shows finished repeats. Stop is pressed from its TextChanged
                    ' handler at "2", so the third repeat never runs.
                    AddHandler f.Lbl_LCR_meascounts.TextChanged, Sub() If f.Lbl_LCR_meascounts.Text = "2" Then f.Btn_LCR_measstop.PerformClick()
                    f3570 = Start(f, texts)
                End Sub))
            ' Only frequency sets, triggers and monitor queries are kept, in order, to check what
            ' is sent per point.
            sent = String.Join(" ", sim.Received().Where(Function(m) m.StartsWith(":FREQ ") OrElse m = "*TRG;" OrElse m = ":MONI?"))
        End Using
        Dim repeat() As String = {"1000,0," & Z1k & "," & Moni1k,
                                  "10000,0,19.31428E+00,-54.40766E+00,171.92017E-03,8.90120E-03,0.00000E+00,0.00000E+00",
                                  "100000,0,10.13717E+00,-8.98978E+00,92.13594E-03,9.08892E-03,0.00000E+00,0.00000E+00"}
        ' The header names the monitor columns. Each completed repeat writes the three points, so
        ' two repeats give six lines.
        Assert.Equal({"Frequency(Hz),AC Status,Z,PH,AC Vmoni,AC Imoni,DC Vmoni,DC Imoni"}.Concat(repeat).Concat(repeat), Lines(f3570))
        ' No :FREQ comes before the first trigger. The second repeat sends :FREQ 1000.00 to come
        ' back from 100000. IM3570 frequencies go out with two decimals.
        Assert.Equal("*TRG; :MONI? :FREQ 10000.00 *TRG; :MONI? :FREQ 100000.00 *TRG; :MONI? " &
                     ":FREQ 1000.00 *TRG; :MONI? :FREQ 10000.00 *TRG; :MONI? :FREQ 100000.00 *TRG; :MONI?", sent)

        ' IM7580: points made by the point dialog (1 to 100 MHz, 3, LOG), one run, settings block, no monitor values.
        Using sim As New SimulatedInstrument("IM7580")
            OnLcrScreen(sim, Nothing, Sub(lcr) Open(Of Form_LCR_Sweep)(lcr.SweepMeasurementToolStripMenuItem,
                Sub(f)
                    ' Start 1, stop 100, count 3 and scale index 0 give one decade per step: 1, 10
                    ' and 100 MHz.
                    list7580 = Generate(f, "1", "100", 3, 0)
                    ' The box adds the model, date, time and AC settings lines in front of the
                    ' data header.
                    f.Cbx_LCR_set.Checked = True
                    f7580 = Start(f, texts)
                End Sub))
            sent = String.Join(" ", sim.Received().Where(Function(m) m.StartsWith(":FREQ ") OrElse m = "*TRG;" OrElse m = ":MONI?"))
        End Using
        ' Each point is written in MHz with five significant digits.
        Assert.Equal("1.0000 10.000 100.00", list7580)
        Assert.Equal({"MODEL,IM7580", "Serial NO.,230611", "Ver,V1.00", "", "DATE,date", "TIME,time", "",
                      "AC SETTINGS", "FREQ,1.0000,MHz", "P,0.0,dBm", "SPEED,MEDIUM", "AVG,OFF", "DELAY,0.00000,s", "TRIG SYNC,OFF", "",
                      "Frequency(MHz),AC Status,Z,PH",
                      "1.0000,0,10.00059E+00,-0.55181E+00", "10.000,0,10.01874E+00,3.50443E+00", "100.00,0,11.80925E+00,32.13537E+00"}, Lines(f7580))
        ' IM7580 frequencies go out in Hz with no decimals, so 10.000 MHz becomes 10000000. Again
        ' no :FREQ comes before the first trigger.
        Assert.Equal("*TRG; :FREQ 10000000 *TRG; :FREQ 100000000 *TRG;", sent)
        ' One message comes from each run, in order: the stopped IM3570 sweep, then the IM7580
        ' sweep that finished.
        Assert.Equal({"Measurement aborted.", "Measurement finished."}, texts)
    End Sub

    <Fact>
    Public Sub IntervalWritesOneLinePerReadingUpToTheCountOrUntilStop()
        Dim texts As New List(Of String), counted As String = Nothing, untilStop As String = Nothing, triggers As Integer
        Using sim As New SimulatedInstrument("IM3570")
            OnLcrScreen(sim, "Yes", Sub(lcr) Open(Of Form_LCR_Interval)(lcr.IntervalMeasurementToolStripMenuItem,
                Sub(f)
                    f.Cbx_LCR_moni.Checked = True
                    f.Nbx_LCR_meascount.Value = 3
                    ' With count 3 the run stops by itself after three readings and reports that
                    ' it finished.
                    counted = Start(f, texts)
                    ' Count 0 runs until Stop, here pressed after the second reading.
                    f.Nbx_LCR_meascount.Value = 0
                    ' The handler is added after the first run, so it cannot stop that run early.
                    AddHandler f.Lbl_LCR_meascounts.TextChanged, Sub() If f.Lbl_LCR_meascounts.Text = "2" Then f.Btn_LCR_measstop.PerformClick()
                    untilStop = Start(f, texts)
                End Sub))
            ' Three triggers come from the counted run and two from the stopped one, five in all.
            triggers = sim.Received().Where(Function(m) m = "*TRG;").Count()
        End Using
        ' Interval lines start with date and time where sweep lines start with the point value.
        Dim reading As String = "date,time,0," & Z1k & "," & Moni1k
        Dim header As String = "DATE,TIME,AC Status,Z,PH,AC Vmoni,AC Imoni,DC Vmoni,DC Imoni"
        Assert.Equal({header, reading, reading, reading}, Lines(counted))
        Assert.Equal({header, reading, reading}, Lines(untilStop))
        Assert.Equal(5, triggers)
        Assert.Equal({"Measurement finished.", "Measurement aborted."}, texts)
    End Sub

    <Fact>
    Public Sub EnterKeyTakesOneReadingPerPressAndStopClosesTheFileAndRestoresTheTrigger()
        Dim texts As New List(Of String), external() As String = Nothing, internal() As String = Nothing
        Dim before() As Boolean = Nothing, pressReady As Boolean, sent As New List(Of String)
        Using sim As New SimulatedInstrument("IM3570")
            OnLcrScreen(sim, "Yes", Sub(lcr) Open(Of Form_LCR_ReturnKey)(lcr.AcquirePressingEnterToolStripMenuItem,
                Sub(f)
                    ' Before Start only the Start button is enabled. Stop and the measure button
                    ' stay disabled until a run is open.
                    before = {f.Btn_LCR_measstart.Enabled, f.Btn_LCR_measstop.Enabled, f.Btn_LCR_meas.Enabled}
                    For Each trigger As RadioButton In {f.LCR_Rbtn_ext, f.LCR_Rbtn_int}
                        ' mark counts the commands sent so far, so each trigger mode is checked
                        ' only on its own traffic.
                        Dim mark As Integer = sim.Received().Count
                        trigger.Checked = True
                        ' No closing answer is queued here, because the message appears on Stop
                        ' and is answered just before it.
                        Dim file As String = Start(f)
                        ' After Start the measure button must hold focus, so an Enter press
                        ' triggers it.
                        pressReady = f.ActiveControl Is f.Btn_LCR_meas
                        ' Two presses with the external trigger and one with the internal give two
                        ' and one data lines.
                        For i As Integer = 1 To If(trigger Is f.LCR_Rbtn_ext, 2, 1)
                            f.Btn_LCR_meas.PerformClick()
                        Next
                        Ui.Answer("OK", texts)
                        f.Btn_LCR_measstop.PerformClick()
                        ' Read while the window is still open: Stop has closed the file.
                        If trigger Is f.LCR_Rbtn_ext Then external = Lines(file) Else internal = Lines(file)
                        ' *ESR? and :TRIG? are filtered out, leaving triggers, measurements and
                        ' trigger changes to compare.
                        sent.Add(String.Join(" ", sim.Received().Skip(mark).Where(Function(m) m <> "*ESR?" AndAlso m <> ":TRIG?")))
                    Next
                End Sub))
        End Using
        Dim reading As String = "date,time,0," & Z1k
        Assert.Equal({True, False, False}, before)
        Assert.True(pressReady)
        Assert.Equal({"DATE,TIME,AC Status,Z,PH", reading, reading}, external)
        Assert.Equal({"DATE,TIME,AC Status,Z,PH", reading}, internal)
        ' The external trigger sends *TRG; before each :MEAS?. The internal one switches to
        ' INTERNAL, measures with no *TRG;, and Stop sets EXTERNAL back.
        Assert.Equal({"*TRG; :MEAS? *TRG; :MEAS?", ":TRIG INTERNAL :MEAS? :TRIG EXTERNAL"}, sent)
        Assert.Equal({"Measurement finished.", "Measurement finished."}, texts)
    End Sub

    <Fact>
    Public Sub FileFollowsOptionDecimalCommaAndSemicolonSeparator()
        ' MySettings.Default is shared by all tests, so the changed values are restored in Finally
        ' even when Start fails.
        Dim settings As LCRMeterSampleApplication.My.MySettings = LCRMeterSampleApplication.My.MySettings.Default
        Dim file As String = Nothing
        Using sim As New SimulatedInstrument("IM7580")
            OnLcrScreen(sim, Nothing, Sub(lcr) Open(Of Form_LCR_Sweep)(lcr.SweepMeasurementToolStripMenuItem,
                Sub(f)
                    Dim saved() As Integer = {settings.DecimalSymbol, settings.Separator}
                    Try
                        ' Value 1 for both settings gives the decimal comma and semicolon the
                        ' expected lines show.
                        settings.DecimalSymbol = 1
                        settings.Separator = 1
                        f.Cbx_LCR_set.Checked = True
                        ' The point is typed with a period while the file writes 1,0000.
                        f.Tbx_LCR_sweeppoint_list.Text = "1.0000"
                        file = Start(f, New List(Of String))
                    Finally
                        settings.DecimalSymbol = saved(0)
                        settings.Separator = saved(1)
                    End Try
                End Sub))
        End Using
        ' Only the first three lines and the last one are compared. The date, time and settings
        ' lines between them are not checked here.
        Dim l() As String = Lines(file)
        ' The "Serial NO." label keeps its period.
        Assert.Equal({"MODEL;IM7580", "Serial NO.;230611", "Ver;V1,00", "1,0000;0;10,00059E+00;-0,55181E+00"}, l.Take(3).Concat(l.Skip(l.Length - 1)))
    End Sub

    ''' <summary>
    ''' Fills the sweep point dialog as a user does (the scale only when it can be chosen) and presses
    ''' OK, answering a refusal when texts is given; returns the list, one space per line break.
    ''' </summary>
    Private Shared Function Generate(ByVal f As Form_LCR_Sweep, ByVal start As String, ByVal [stop] As String, ByVal count As Integer, ByVal scale As Integer,
                                     Optional ByVal texts As List(Of String) = Nothing) As String
        ' The hook is registered before Btn_LCR_sweeppoint is clicked, and the list is read once
        ' that click returns.
        Ui.WhenShown(Of Form_LCR_SweepPoint)(Sub(p)
                                                 p.Tbx_LCR_sweep_start.Text = start
                                                 p.Tbx_LCR_sweep_stop.Text = [stop]
                                                 p.Nbx_LCR_sweep_num.Value = count
                                                 ' The scale is set only when the combo is enabled,
                                                 ' so a level sweep keeps its linear spacing.
                                                 If p.Cbx_LCR_sweep_scale.Enabled Then p.Cbx_LCR_sweep_scale.SelectedIndex = scale
                                                 p.Btn_LCR_sweep_OK.PerformClick()
                                                 ' A refused value leaves the dialog open.
                                                 If p.Visible Then p.Btn_LCR_sweep_Cancel.PerformClick()
                                             End Sub)
        ' A refusal message is answered only when texts is given. Callers that expect the values
        ' to be taken pass none.
        If texts IsNot Nothing Then Ui.Answer("OK", texts)
        f.Btn_LCR_sweeppoint.PerformClick()
        ' The box joins points with CRLF. Replacing each with a space gives one comparable string.
        Return f.Tbx_LCR_sweeppoint_list.Text.Replace(vbCrLf, " ")
    End Function

    <Fact>
    Public Sub PointDialogSpacesPointsLogOrLinearAndRefusesBadValues()
        Dim lists As New List(Of String), texts As New List(Of String)
        Using sim As New SimulatedInstrument("IM3570")
            OnLcrScreen(sim, "Yes", Sub(lcr) Open(Of Form_LCR_Sweep)(lcr.SweepMeasurementToolStripMenuItem,
                Sub(f)
                    ' 100 to 10000 in three LOG points multiplies by 10 each step: 100.00, 1000.0,
                    ' 10000.
                    lists.Add(Generate(f, "100", "10000", 3, 0))
                    ' Index 1 is linear, so 100 to 200 in five points steps by (200 - 100) / 4 =
                    ' 25.
                    lists.Add(Generate(f, "100", "200", 5, 1))
                    ' A start above the stop is kept and gives a falling list: 200, 150, 100.
                    lists.Add(Generate(f, "200", "100", 3, 1))
                    ' A single point yields only the start value.
                    lists.Add(Generate(f, "1000", "5000", 1, 0))
                    ' A level sweep is linear only: LOG cannot be chosen.
                    f.Rbtn_LCR_V.Checked = True
                    ' 0.1 to 1 in four linear points steps by (1 - 0.1) / 3 = 0.3, written with
                    ' three decimals.
                    lists.Add(Generate(f, "0.1", "1", 4, 0))
                    ' A refused start leaves the list as it was, so 0.100 0.400 0.700 1.000 is
                    ' expected again.
                    lists.Add(Generate(f, "x", "1", 3, 1, texts))
                    ' A stop of 6 is refused as out of range, again without changing the list.
                    lists.Add(Generate(f, "0.1", "6", 3, 1, texts))
                End Sub))
        End Using
        Assert.Equal({"100.00 1000.0 10000", "100.00 125.00 150.00 175.00 200.00", "200.00 150.00 100.00", "1000.0",
                      "0.100 0.400 0.700 1.000", "0.100 0.400 0.700 1.000", "0.100 0.400 0.700 1.000"}, lists)
        Assert.Equal({"The start value is invalid.", "The V level is out of range."}, texts)
    End Sub

    <Fact>
    Public Sub IM7580SweepsFrequencyInMHzAndPowerVoltageCurrentInDBmMilliVoltMilliAmpere()
        Dim firsts As New List(Of String), labels() As String = Nothing, sets As List(Of String) = Nothing
        Dim texts As New List(Of String), aborted() As String = Nothing
        Using sim As New SimulatedInstrument("IM7580")
            OnLcrScreen(sim, Nothing, Sub(lcr) Open(Of Form_LCR_Sweep)(lcr.SweepMeasurementToolStripMenuItem,
                Sub(f)
                    labels = {f.Rbtn_LCR_Freq.Text, f.Rbtn_LCR_V.Text, f.Rbtn_LCR_P.Visible & " " & f.Rbtn_LCR_I.Visible & " " & f.Rbtn_LCR_CV.Visible & " " & f.Rbtn_LCR_CC.Visible}
                    ' One point is swept per kind, each typed in the unit its header names.
                    For Each c In {Tuple.Create(f.Rbtn_LCR_Freq, "10"), Tuple.Create(f.Rbtn_LCR_P, "-3.0"), Tuple.Create(f.Rbtn_LCR_V, "500"), Tuple.Create(f.Rbtn_LCR_I, "5.00")}
                        c.Item1.Checked = True
                        f.Tbx_LCR_sweeppoint_list.Text = c.Item2
                        ' Each kind writes its own file. Only the first field of the header and of
                        ' the first point are kept.
                        Dim l() As String = Lines(Start(f, New List(Of String)))
                        firsts.Add(l(0).Split(","c)(0) & " " & l(1).Split(","c)(0))
                    Next
                    ' Only set commands are kept; queries ending in ? are dropped.
                    sets = sim.Received().Where(Function(m) (m.StartsWith(":FREQ ") OrElse m.StartsWith(":LEV")) AndAlso Not m.EndsWith("?")).ToList()
                    ' A point that is not a number ends the sweep there: no line is written for it.
                    f.Rbtn_LCR_P.Checked = True
                    f.Tbx_LCR_sweeppoint_list.Text = "-3.0" & vbLf & "x"
                    ' The file holds only the header and the -3.0 line, and the run ends with the
                    ' aborted message.
                    aborted = Lines(Start(f, texts)).Select(Function(l) l.Split(","c)(0)).ToArray()
                End Sub))
        End Using
        Assert.Equal({"FREQ (MHz)", "V (mV)", "True True False False"}, labels)
        Assert.Equal({"Frequency(MHz) 10", "Power(dBm) -3.0", "Voltage(mV) 500", "Current(mA) 5.00"}, firsts)
        Assert.Equal({"Power(dBm)", "-3.0"}, aborted)
        Assert.Equal({"Measurement aborted."}, texts)
        Assert.Equal({":FREQ 10000000", ":LEV:POW -3.0", ":LEV V", ":LEV:VOLT 0.5000", ":LEV I", ":LEV:CURR 0.005000"}, sets)
    End Sub

    <Fact>
    Public Sub SettingsBlockAndHeaderFollowTheInstrumentsACAndDCSettings()
        Dim file As String = Nothing
        Using sim As New SimulatedInstrument("IM3570")
            ' Rdc in slot 2 and a changed frequency and DC level, kept by answering No to Reset.
            sim.Query(":PAR2 RDC;:FREQ 2000;:DCR:LEV:VOLT 0.5")
            OnLcrScreen(sim, "No", Sub(lcr) Open(Of Form_LCR_Interval)(lcr.IntervalMeasurementToolStripMenuItem,
                Sub(f)
                    f.Cbx_LCR_set.Checked = True
                    file = Start(f, New List(Of String))
                End Sub))
        End Using
        ' Choosing Rdc adds a DC SETTINGS block and a DC Status column. Rdc appears right after Z,
        ' matching slot 2.
        Assert.Equal({"MODEL,IM3570", "Ver,V1.00", "", "DATE,date", "TIME,time", "",
                      "AC SETTINGS", "FREQ,2000.00,Hz", "V,1,V", "LIMIT,OFF", "RANGE,AUTO", "LOW Z,OFF", "SPEED,MEDIUM", "AVG,OFF", "DELAY,0.00000,s", "DC BIAS,OFF", "",
                      "DC SETTINGS", "V,0.5,V", "LIMIT,OFF", "RANGE,AUTO", "LOW Z,OFF", "SPEED,MEDIUM", "AVG,OFF", "DC ADJUST,OFF", "DELAY,0.00030,s", "",
                      "DATE,TIME,AC Status,DC Status,Z,Rdc,PH", "date,time,0,0,76.63840E+00,210.00000E+00,-61.77669E+00"}, Lines(file))
    End Sub

    <Fact>
    Public Sub StartWithoutSweepPointsEndsInItsMessage()
        Dim texts As New List(Of String), triggers As Integer
        Using sim As New SimulatedInstrument("IM3570")
            OnLcrScreen(sim, "Yes", Sub(lcr) Open(Of Form_LCR_Sweep)(lcr.SweepMeasurementToolStripMenuItem,
                Sub(f)
                    Ui.Answer("OK", texts)
                    ' Start is pressed with no file queued, because the empty list is refused
                    ' before any file dialog.
                    f.Btn_LCR_measstart.PerformClick()
                    ' After the refusal the buttons stay idle: Start is enabled and Stop is not.
                    Assert.True(f.Btn_LCR_measstart.Enabled AndAlso Not f.Btn_LCR_measstop.Enabled)
                End Sub))
            triggers = sim.Received().Where(Function(m) m = "*TRG;").Count()
        End Using
        Assert.Equal({"No sweep points are set."}, texts)
        ' No trigger is sent, so the refusal comes before any measurement.
        Assert.Equal(0, triggers)
    End Sub

    ''' <summary>Where the Excel stand-in saves its sheets.</summary>
    Private Shared ReadOnly SheetFolder As String = Path.Combine(Path.GetTempPath(), "ExcelStandIn")

    ''' <summary>The rows of the Excel stand-in's sheet file made since the last call, as Lines gives them.</summary>
    Private Shared Function NewSheet(ByVal seen As HashSet(Of String)) As String()
        ' seen.Add returns False for known paths, so only files new since the last call pass, and
        ' they are recorded for the next call.
        Dim made() As String = Directory.GetFiles(SheetFolder).Where(Function(x) seen.Add(x)).ToArray()
        ' Each run must produce exactly one new sheet file.
        Assert.Single(made)
        Return Lines(made(0))
    End Function

    <Fact>
    Public Sub ExcelTargetsFillASheetCellByCell()
        Dim texts As New List(Of String), sweep() As String = Nothing, enter() As String = Nothing
        Const Z2k As String = "76.63840E+00,-61.77669E+00"
        ' Sheets left by earlier runs go into seen so they are not taken as new. CreateDirectory
        ' also makes the folder when it is absent.
        Dim seen As New HashSet(Of String)(Directory.CreateDirectory(SheetFolder).GetFiles().Select(Function(x) x.FullName))
        Using sim As New SimulatedInstrument("IM3570")
            OnLcrScreen(sim, "Yes", Sub(lcr)
                                        Open(Of Form_LCR_Sweep)(lcr.SweepMeasurementToolStripMenuItem,
                                            Sub(f)
                                                f.Tbx_LCR_sweeppoint_list.Text = "1000" & vbLf & "2000"
                                                ' Start is pressed directly, not through the Start
                                                ' helper, because Excel output chooses no file path.
                                                f.Rbtn_LCR_excelnew.Checked = True
                                                Ui.Answer("OK", texts)
                                                f.Btn_LCR_measstart.PerformClick()
                                                sweep = NewSheet(seen)
                                            End Sub)
                                        Open(Of Form_LCR_ReturnKey)(lcr.AcquirePressingEnterToolStripMenuItem,
                                            Sub(f)
                                                f.Rbtn_LCR_excel.Checked = True
                                                f.Btn_LCR_measstart.PerformClick()
                                                f.Btn_LCR_meas.PerformClick()
                                                f.Btn_LCR_meas.PerformClick()
                                                ' The closing message comes on Stop, so its answer
                                                ' is queued just before.
                                                Ui.Answer("OK", texts)
                                                f.Btn_LCR_measstop.PerformClick()
                                                enter = NewSheet(seen)
                                            End Sub)
                                    End Sub)
        End Using
        ' Sheet rows come back in the same comma-joined form as the CSV lines, with the same
        ' header.
        Assert.Equal({"Frequency(Hz),AC Status,Z,PH", "1000,0," & Z1k, "2000,0," & Z2k}, sweep)
        ' The sweep left the instrument at its last point.
        Assert.Equal({"DATE,TIME,AC Status,Z,PH", "date,time,0," & Z2k, "date,time,0," & Z2k}, enter)
        Assert.Equal({"Measurement finished.", "Measurement finished."}, texts)
    End Sub

End Class
