Imports System.Drawing.Imaging
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>The analyzer screen (sweeps, its settings and graph dialogs), entered from the main window.</summary>
Public Class AnalyzerTests
    ''' <summary>
    ''' Numbers are formatted and parsed with a "." decimal point whatever the machine's culture,
    ''' matching the instrument's replies and the grid and CSV text the tests expect.
    ''' </summary>
    Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

    <Fact>
    Public Sub EnteringAsksResetReadsTheSettingsBackAndStartsEmpty()
        Using sim As New SimulatedInstrument("IM3570")
            ' Set on the instrument before: 11 linear points, parameters Cs and D.
            sim.Query(":MODE ANALYZER;:PAR1 CS;:PAR3 D;:LIST:STAR:STOP 100,10000,11,LINEAR")
            Dim texts As New List(Of String)
            InAnalyzer(sim, Sub(f)
                                ' Only parameters 1 and 3 are set, and their columns come right
                                ' after the frequency, ahead of two columns with blank headers;
                                ' the frequency header is in Hz for this 100 Hz to 10 kHz sweep.
                                Assert.Equal({"No.", "FREQUENCY(Hz)", "Cs(F)", "D", "", ""}, f.Dgv_ANA.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) CStr(c.HeaderCell.Value)))
                                Assert.Equal(0, f.Dgv_ANA.Rows.Count)
                                ' Exactly two series are enabled, labelled like the columns, and
                                ' no series holds points until a sweep is triggered.
                                Assert.Equal({"Cs(F)", "D"}, f.Chart1.Series.Where(Function(s) s.Enabled).Select(Function(s) s.LegendText))
                                Assert.All(f.Chart1.Series, Sub(s) Assert.Empty(s.Points))
                            End Sub, texts)
            ' Ui.Answer gathers the text of each message box it answers, so this proves the Reset
            ' question came once and nothing else was asked; in the commands that follow, the
            ' sweep read back as 100,10000,11,LINEAR is sent again with six decimals.
            Assert.Equal({"Reset the instrument to its default settings?"}, texts)
            ' No reset; the sweep read back is sent again, then the analyzer's measurement selection.
            Assert.Equal({"*CLS", ":HEAD OFF", ":FORM:DATA ASCII", ":FORM:LONG OFF", ":MODE ANALYZER", ":SWE:TRIG SEQUENTIAL", ":LIST:STAR:STOP 100.000000,10000.000000,11,LINEAR", ":MEAS:VAL 6"},
                         sim.Received().Where(Function(m) Not m.EndsWith("?")).Take(8))
        End Using
    End Sub

    <Fact>
    Public Sub TriggerDrawsFourCurvesAndListsEveryPoint()
        ' The IM7580 is not asked the Reset question (see InAnalyzer); parameters 2 and 4 are set
        ' to Rs and X, and parameters 1 and 3 appear as Z and PH in the legends below.
        Using sim As New SimulatedInstrument("IM7580")
            sim.Query(":MODE ANALYZER;:PAR2 RS;:PAR4 X;:LIST:STAR:STOP 1E6,1E8,5")
            InAnalyzer(sim, Sub(f)
                                f.Btn_ANA_trig.PerformClick()
                                ' Each point: frequency, then Z, Rs, PH, X (parameters 1 to 4).
                                Dim v As Double() = Reply(sim)
                                ' The reply holds five numbers per point, so column(j) takes
                                ' element 5k+j of each point k: column(0) is the frequencies, and
                                ' the third point's Rs (j=2), for example, is v(12).
                                Dim column = Function(j As Integer) Enumerable.Range(0, 5).Select(Function(k) v(5 * k + j))
                                ' X values are plotted in MHz, so the 1E6 Hz start point sits at 1
                                ' and the 1E8 Hz stop at 100.
                                Dim mhz = column(0).Select(Function(x) x / 1000000)
                                ' Each series is paired with the parameter it must plot: Series1
                                ' and Series2 carry parameters 1 and 3, Series3 and Series4
                                ' parameters 2 and 4, and Series5 and Series6 repeat 2 and 4; each
                                ' must hold all five points at the MHz frequencies.
                                For Each s In {"Series1", "Series3", "Series2", "Series4", "Series5", "Series6"}.Select(Function(n, i) Tuple.Create(f.Chart1.Series(n), {1, 2, 3, 4, 2, 4}(i)))
                                    Assert.Equal(mhz, s.Item1.Points.Select(Function(p) p.XValue))
                                    Assert.Equal(column(s.Item2), s.Item1.Points.Select(Function(p) p.YValues(0)))
                                Next
                                Assert.Equal({"Z(ohm)", "PH(deg)", "Rs(ohm)", "X(ohm)"}, {"Series1", "Series2", "Series3", "Series4"}.Select(Function(n) f.Chart1.Series(n).LegendText))
                                ' Unlike the IM3570 sweep of the first test, the frequency column
                                ' here is headed in MHz, and the value columns follow parameter
                                ' order 1 to 4 rather than the series order.
                                Assert.Equal({"No.", "FREQUENCY(MHz)", "Z(ohm)", "Rs(ohm)", "PH(deg)", "X(ohm)"}, f.Dgv_ANA.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) CStr(c.HeaderCell.Value)))
                                ' Each expected row is the 1-based number, the MHz frequency with
                                ' four decimals, then the four values with four to twelve decimals
                                ' (2.5 becomes 2.5000), joined by spaces so that whole rows are
                                ' compared.
                                Dim rows = Enumerable.Range(0, 5).Select(Function(k) String.Join(" ", {(k + 1).ToString(), mhz(k).ToString("F4", Inv)}.Concat(Enumerable.Range(1, 4).Select(Function(j) v(5 * k + j).ToString("0.0000########", Inv)))))
                                ' FormattedValue is what the grid displays, so this checks the
                                ' cells' formatting as well as their numbers.
                                Assert.Equal(rows, f.Dgv_ANA.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.FormattedValue))))
                            End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub SettingsOkSendsTheSweepAndCancelKeepsTheOldOne()
        Using sim As New SimulatedInstrument("IM3570")
            sim.Query(":MODE ANALYZER;:LIST:STAR:STOP 100,10000,11,LOG")
            ' sentOnCancel starts at -1, so the assertion fails if the handler never ran.
            Dim shown As New List(Of String), sentOnCancel As Integer = -1
            InAnalyzer(sim, Sub(f)
                                ' Cancelled after choosing another source: nothing is sent, the next opening shows the old sweep.
                                Ui.WhenShown(Of Form_Analyzer_Set)(Sub(s)
                                                                       ' The sweep is read as the dialog opens, before any
                                                                       ' of the changes below.
                                                                       shown.Add(SweepShown(s))
                                                                       s.Cbx_ANA_Source.SelectedItem = "CV"
                                                                       s.Tbx_ANA_point1_start.Text = "0.2"
                                                                       s.Nbx_ANA_point1_num.Value = 21
                                                                       s.Btn_ANA_set_Cancel.PerformClick()
                                                                   End Sub)
                                Dim before As Integer = sim.Received().Count
                                f.Btn_ANA_set.PerformClick()
                                sentOnCancel = sim.Received().Count - before
                                ' Sweep the level (V) instead: the dialog offers its default sweep, changed here.
                                Ui.WhenShown(Of Form_Analyzer_Set)(Sub(s)
                                                                       shown.Add(SweepShown(s))
                                                                       s.Cbx_ANA_Source.SelectedItem = "V"
                                                                       ' Read again after the source changes: the sweep
                                                                       ' page now holds the level's default of 0.05 to 1.00
                                                                       ' in 50 linear points, the third entry checked at
                                                                       ' the end.
                                                                       shown.Add(SweepShown(s))
                                                                       ' A trigger delay typed before turning the sweep pages is kept.
                                                                       s.Tbx_ANA_TrigDelay.Text = "0.5"
                                                                       s.Tab_ANA_sweeppoint.SelectedIndex = 1
                                                                       s.Tab_ANA_sweeppoint.SelectedIndex = 0
                                                                       s.Tbx_ANA_point1_start.Text = "0.1"
                                                                       s.Tbx_ANA_point1_stop.Text = "0.9"
                                                                       s.Nbx_ANA_point1_num.Value = 9
                                                                       s.Tbx_ANA_FREQ.Text = "2000"
                                                                       s.Btn_ANA_set_OK.PerformClick()
                                                                   End Sub)
                                f.Btn_ANA_set.PerformClick()
                                ' The first data column follows the swept quantity, here V(V) in
                                ' place of a frequency.
                                Assert.Equal("V(V)", f.Dgv_ANA.Columns(1).HeaderCell.Value)
                            End Sub)
            ' The cancelled opening and the next one both show the old logarithmic sweep with two
            ' decimals, so the cancelled edits were not kept.
            Assert.Equal({"100.00 10000.00 11 LOG", "100.00 10000.00 11 LOG", "0.05 1.00 50 LINEAR"}, shown)
            Assert.Equal(0, sentOnCancel)
            Assert.Equal({"V", "0.1,0.9,9,LINEAR", "2000", "0.5"}, {":SWE:MAIN:SOUR?", ":LIST:STAR:STOP?", ":FREQ?", ":TRIG:DEL?"}.Select(AddressOf sim.Query))
        End Using
    End Sub

    <Fact>
    Public Sub GraphSettingsChangeTheChartAndResetRestoresThem()
        Using sim As New SimulatedInstrument("IM3570")
            sim.Query(":MODE ANALYZER;:LIST:STAR:STOP 100,10000,11,LOG")
            InAnalyzer(sim, Sub(f)
                                ' A sweep is triggered first so that data exists; without data a
                                ' log scale is refused, as the last test shows.
                                f.Btn_ANA_trig.PerformClick()
                                ' The area is kept in a variable so that its axes can be checked
                                ' both while the dialog is open and after it closes.
                                Dim a1 As ChartArea = f.Chart1.ChartAreas("ChartArea1")
                                Ui.WhenShown(Of Form_Analyzer_Graph)(Sub(g)
                                                                         ' Items are chosen by their text, so their order in the lists counts.
                                                                         g.Cbx_ANA_Graph_x_scale.SelectedItem = "Log"
                                                                         g.Cbx_ANA_Graph_y_para1_scale.SelectedItem = "Log"
                                                                         g.Cbx_ANA_Graph_y_para2_grid.SelectedItem = "OFF"
                                                                         g.Cbx_ANA_Graph_y_para2_view.SelectedItem = "OFF"
                                                                         ' The colour choice is queued before the click that
                                                                         ' opens the colour dialog.
                                                                         ChooseColor(Color.Red)
                                                                         g.Btn_ANA_Graph_y_para2_color.PerformClick()
                                                                         ' The changes already show on the chart while the
                                                                         ' dialog is still open, before OK.
                                                                         Assert.Equal({True, True, False, False}, {a1.AxisX.IsLogarithmic, a1.AxisY.IsLogarithmic, a1.AxisY2.MajorGrid.Enabled, f.Chart1.Series("Series2").Enabled})
                                                                         Assert.Equal(Color.Red, f.Chart1.Series("Series2").Color)
                                                                         ' Reset leaves the view switches alone.
                                                                         g.Cbx_ANA_Graph_y_para2_view.SelectedItem = "ON"
                                                                         g.Btn_ANA_set_reset.PerformClick()
                                                                         ' Reset puts both scales back to Linear, the grid to
                                                                         ' ON and the colour to Orange, while the view switch
                                                                         ' set to ON just before stays as chosen.
                                                                         Assert.Equal({"Linear", "Linear", "ON"}, {g.Cbx_ANA_Graph_x_scale.Text, g.Cbx_ANA_Graph_y_para1_scale.Text, g.Cbx_ANA_Graph_y_para2_grid.Text})
                                                                         Assert.Equal(Color.Orange, g.Btn_ANA_Graph_y_para2_color.BackColor)
                                                                         g.Btn_ANA_set_OK.PerformClick()
                                                                     End Sub)
                                f.GraphSetToolStripMenuItem.PerformClick()
                                ' After OK the chart shows the reset state, with Series2 enabled
                                ' again by the view switch.
                                Assert.Equal({False, False, True, True}, {a1.AxisX.IsLogarithmic, a1.AxisY.IsLogarithmic, a1.AxisY2.MajorGrid.Enabled, f.Chart1.Series("Series2").Enabled})
                                Assert.Equal(Color.Orange, f.Chart1.Series("Series2").Color)
                                ' The sweep's 11 points survive the settings change.
                                Assert.Equal(11, f.Chart1.Series("Series2").Points.Count)
                            End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub CursorTooltipAndZoomRunTheAnalyzerHandlers()
        Using sim As New SimulatedInstrument("IM7580")
            ' Same IM7580 setup as the trigger test: five points from 1 to 100 MHz with Z, Rs, PH
            ' and X.
            sim.Query(":MODE ANALYZER;:PAR2 RS;:PAR4 X;:LIST:STAR:STOP 1E6,1E8,5")
            ' The click writes its readout through System.Diagnostics.Trace, which is captured by
            ' a listener attached only around the click.
            Dim traced As New StringWriter(), listener As New TextWriterTraceListener(traced)
            Dim tips As New List(Of String), v As Double() = Nothing
            Dim views As New List(Of String)
            InAnalyzer(sim, Sub(f)
                                Dim c As Chart = f.Chart1
                                f.Btn_ANA_trig.PerformClick()
                                ' Autoscale fixes the Y ranges, so a value's pixel can be worked out.
                                f.Btn_ANA_scale.PerformClick()
                                ' v(10) and v(11) are the third point's frequency in Hz and its Z,
                                ' because each point takes five numbers; the frequency is divided
                                ' by a million for the MHz axis.
                                v = Reply(sim)
                                ' Over the third point of Z (Series1), then a click there.
                                Dim pt As Point = Pixel(c, "ChartArea1", c.ChartAreas("ChartArea1").AxisY, v(10) / 1000000, v(11))
                                ' Only the tip asked for by this move (the real pointer on the display moves too).
                                Dim tip As EventHandler(Of ToolTipEventArgs) = Sub(s, e) tips.Add(e.Text)
                                AddHandler c.GetToolTipText, tip
                                Mouse(c, "OnMouseMove", MouseButtons.None, pt)
                                RemoveHandler c.GetToolTipText, tip
                                System.Diagnostics.Trace.Listeners.Add(listener)
                                Mouse(c, "OnMouseDown", MouseButtons.Left, pt)
                                Mouse(c, "OnMouseUp", MouseButtons.Left, pt)
                                System.Diagnostics.Trace.Listeners.Remove(listener)
                                ' A drag over the second quarter of the upper plot zooms; the strip's left button goes back.
                                Dim p As RectangleF = Plot(c, "ChartArea1")
                                ' The drag starts a quarter of the plot's width in from its left
                                ' edge, on the row of the Z point, and ends at the middle.
                                Mouse(c, "OnMouseDown", MouseButtons.Left, New Point(CInt(p.Left + p.Width / 4), pt.Y))
                                Mouse(c, "OnMouseMove", MouseButtons.Left, New Point(CInt(p.Left + p.Width / 2), pt.Y))
                                Mouse(c, "OnMouseUp", MouseButtons.Left, New Point(CInt(p.Left + p.Width / 2), pt.Y))
                                ' Each chart area's X view is recorded as "position size"; each
                                ' call adds three records, one per area.
                                views.AddRange(c.ChartAreas.Select(Function(a) a.AxisX.ScaleView.Position & " " & a.AxisX.ScaleView.Size))
                                ' Graph settings opened and closed without a change leave the view as it is.
                                Ui.WhenShown(Of Form_Analyzer_Graph)(Sub(g) g.Btn_ANA_set_OK.PerformClick())
                                ' The graph dialog opens from the menu with its OK handler already
                                ' queued, and these three records must equal the first three.
                                f.GraphSetToolStripMenuItem.PerformClick()
                                views.AddRange(c.ChartAreas.Select(Function(a) a.AxisX.ScaleView.Position & " " & a.AxisX.ScaleView.Size))
                                ' A press 3 pixels inside the plot's lower-left corner lands on
                                ' the strip's left button, after which every area reports its view
                                ' as NaN NaN.
                                Mouse(c, "OnMouseDown", MouseButtons.Left, New Point(CInt(p.Left + 3), CInt(p.Bottom - 3)))
                                views.AddRange(c.ChartAreas.Select(Function(a) a.AxisX.ScaleView.Position & " " & a.AxisX.ScaleView.Size))
                            End Sub)
            ' Builds the expected readout for parameter j of the third point, whose values follow
            ' its frequency v(10) as v(11) to v(14).
            Dim text = Function(label As String, j As Integer, unit As String) label & " : " & v(10 + j).ToString("0.0000########", Inv) & unit
            ' Exactly one tip was asked for, giving Z at the third point.
            Assert.Equal({text("Z", 1, "(ohm)")}, tips)
            ' The click traces one line per parameter, in order 1 to 4; splitting on LF and
            ' dropping empty entries leaves those four lines.
            Assert.Equal({text("Z", 1, "(ohm)"), text("Rs", 2, "(ohm)"), text("PH", 3, "(deg)"), text("X", 4, "(ohm)")},
                         traced.ToString().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries))
            ' The lower areas follow the upper one's view.
            Assert.DoesNotContain("NaN", views(0))
            ' Six equal records (three after the zoom, three after the unchanged dialog) are
            ' followed by three NaN records after going back.
            Assert.Equal(Enumerable.Repeat(views(0), 6).Concat(Enumerable.Repeat("NaN NaN", 3)), views)
        End Using
    End Sub

    <Fact>
    Public Sub SavesTheSweepAsCsvAndTheGraphInEachImageFormat()
        ' A fresh directory under the temp path, deleted with its contents in the Finally block
        ' whether the test passes or fails.
        Dim dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(dir)
        Try
            Using sim As New SimulatedInstrument("IM3570")
                sim.Query(":MODE ANALYZER;:LIST:STAR:STOP 100,10000,3,LOG")
                Dim size As Size, v As Double() = Nothing
                ' The file type chosen in the dialog decides the format (the dialog adds its extension).
                Dim formats() As ImageFormat = {ImageFormat.Bmp, ImageFormat.Jpeg, ImageFormat.Gif, ImageFormat.Png}
                InAnalyzer(sim, Sub(f)
                                    f.Btn_ANA_trig.PerformClick()
                                    v = Reply(sim)
                                    size = f.Chart1.Size
                                    ' The CSV is saved with the second tab selected, and the
                                    ' images after the first tab is shown again.
                                    f.Tab_ANA.SelectedIndex = 1
                                    Ui.ChooseFile(Path.Combine(dir, "sweep.csv"))
                                    f.Btn_ANA_save.PerformClick()
                                    f.Tab_ANA.SelectedIndex = 0
                                    For i As Integer = 1 To 4
                                        ' No extension is given, so the saved file's extension and
                                        ' format come only from the chosen type.
                                        ChooseFileOfType(Path.Combine(dir, "graph" & i), i)
                                        f.SaveAsToolStripMenuItem.PerformClick()
                                    Next
                                End Sub)
                ' With no parameters set, the IM3570 shows Z and PH, and each point takes three
                ' numbers, with v(3k) its frequency; the frequency keeps two to four decimals
                ' (1000 becomes 1000.00), and the header has no units after Z and PH.
                Assert.Equal({"No.,FREQUENCY(Hz),Z,PH"}.Concat(Enumerable.Range(0, 3).Select(Function(k) String.Join(",", (k + 1).ToString(), v(3 * k).ToString("0.00##", Inv), v(3 * k + 1).ToString("0.0000########", Inv), v(3 * k + 2).ToString("0.0000########", Inv)))),
                             File.ReadAllLines(Path.Combine(dir, "sweep.csv")))
                For i As Integer = 1 To 4
                    Using img As Image = Image.FromFile(Path.Combine(dir, "graph" & i & {".bmp", ".jpg", ".gif", ".png"}(i - 1)))
                        ' Comparing the RawFormat GUIDs checks the actual encoding, not just the
                        ' extension.
                        Assert.Equal(formats(i - 1).Guid, img.RawFormat.Guid)
                        ' Each image has the size the chart had after the sweep.
                        Assert.Equal(size, img.Size)
                    End Using
                Next
            End Using
        Finally
            Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub LeavingPutsBackTheMeasurementSelection()
        Using sim As New SimulatedInstrument("IM3570")
            ' A selection of 30 is set before entering, so that restoring it can be told apart
            ' from the analyzer's own 6.
            sim.Query(":MEAS:VAL 30")
            InAnalyzer(sim, Sub(f) Assert.Equal("6", sim.Query(":MEAS:VAL?")))
            ' Exactly two selection commands are sent: 6 on entering and 30 on leaving.
            Assert.Equal({":MEAS:VAL 6", ":MEAS:VAL 30"}, sim.Received().Where(Function(m) m.StartsWith(":MEAS:VAL ")))
            Assert.Equal("30", sim.Query(":MEAS:VAL?"))
        End Using
    End Sub

    <Fact>
    Public Sub OnlyAnalyzerModelsEnterAndTheSettingsPagesFollowTheModel()
        Dim texts As New List(Of String)
        Using sim As New SimulatedInstrument("IM3536")
            Program.Start(Sub(main)
                              sim.UseLan(main)
                              Ui.Answer("OK", texts)
                              main.Btn_Analyzer.PerformClick()
                          End Sub)
            Assert.DoesNotContain(":MODE ANALYZER", sim.Received())
        End Using
        Assert.Equal({"The connected instrument does not support this mode."}, texts)
        ' Each model is paired with the sweep-point page titles expected in the settings dialog:
        ' one page for the IM3533-01 and four for the IM7580.
        For Each m In {Tuple.Create("IM3533-01", "START-STOP"), Tuple.Create("IM7580", "START-STOP CENTER-SPAN START-STEP POINT-INTERVAL")}
            Using sim As New SimulatedInstrument(m.Item1)
                Dim pages As String = Nothing
                InAnalyzer(sim, Sub(f)
                                    Ui.WhenShown(Of Form_Analyzer_Set)(Sub(s)
                                                                           pages = String.Join(" ", s.Tab_ANA_sweeppoint.TabPages.Cast(Of TabPage)().Select(Function(t) t.Text))
                                                                           s.Btn_ANA_set_Cancel.PerformClick()
                                                                       End Sub)
                                    f.Btn_ANA_set.PerformClick()
                                End Sub)
                Assert.Equal(m.Item2, pages)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub LogScaleIsRefusedWithoutDataAndForValuesAtOrBelowZero()
        Using sim As New SimulatedInstrument("IM3570")
            sim.Query(":MODE ANALYZER;:LIST:STAR:STOP 100,10000,11,LOG")
            Dim texts As New List(Of String), shown As New List(Of String)
            InAnalyzer(sim, Sub(f)
                                ' Opens the graph dialog, tries Log on the given box, records the
                                ' box's text after the refusal and closes the dialog with OK.
                                Dim tryLog = Sub(box As Func(Of Form_Analyzer_Graph, ComboBox))
                                                 Ui.WhenShown(Of Form_Analyzer_Graph)(Sub(g)
                                                                                          ' The OK answer is queued before Log is selected,
                                                                                          ' because the refusal message comes up in response
                                                                                          ' to that selection.
                                                                                          Ui.Answer("OK", texts)
                                                                                          box(g).SelectedItem = "Log"
                                                                                          shown.Add(box(g).Text)
                                                                                          g.Btn_ANA_set_OK.PerformClick()
                                                                                      End Sub)
                                                 f.GraphSetToolStripMenuItem.PerformClick()
                                             End Sub
                                ' Before a sweep: no log X. After it: no log Y for the phase, which is negative.
                                tryLog(Function(g) g.Cbx_ANA_Graph_x_scale)
                                f.Btn_ANA_trig.PerformClick()
                                tryLog(Function(g) g.Cbx_ANA_Graph_y_para2_scale)
                                ' Neither refused scale reached the chart's axes.
                                Assert.False(f.Chart1.ChartAreas("ChartArea1").AxisX.IsLogarithmic Or f.Chart1.ChartAreas("ChartArea1").AxisY2.IsLogarithmic)
                            End Sub)
            ' The messages come in order: no sweep yet for the X axis, then the negative phase
            ' values for the secondary Y axis.
            Assert.Equal({"Log scale needs sweep data. Run a sweep first.", "Log scale is not possible: the data contains values of 0 or less."}, texts)
            ' Each box went back to Linear after the refusal.
            Assert.Equal({"Linear", "Linear"}, shown)
        End Using
    End Sub

    '------------------------------------------------------------------------------------------
    Private Shared ReadOnly Hidden As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    ''' <summary>Connects to the stand-in, enters the analyzer from the main window (No to the Reset
    ''' question where it is asked), runs body on the screen and leaves it with its MODE button.</summary>
    Private Shared Sub InAnalyzer(ByVal sim As SimulatedInstrument, ByVal body As Action(Of Form_Analyzer), Optional ByVal texts As List(Of String) = Nothing)
        Program.Start(Sub(main)
                          sim.UseLan(main)
                          ' Only models other than the IM7580 are asked about a Reset, so a No is
                          ' queued only for them; texts, when given, collects the question.
                          If sim.Server.Instrument.ModelName <> "IM7580" Then Ui.Answer("No", texts)
                          ' The handler is queued before the Analyzer button is clicked, so it is
                          ' waiting when the screen opens.
                          Ui.WhenShown(Of Form_Analyzer)(Sub(f)
                                                             Try
                                                                 body(f)
                                                             Finally
                                                                 f.Btn_ANA_mode.PerformClick()
                                                             End Try
                                                         End Sub)
                          main.Btn_Analyzer.PerformClick()
                      End Sub)
    End Sub

    ''' <summary>When the colour dialog opens, picks this colour and presses OK.</summary>
    Private Shared Sub ChooseColor(ByVal c As Color)
        ' The colour dialog's window is recognised by its type name, and the ColorDialog and its
        ' OK button are reached through private fields of the WinForms implementation in use.
        Ui.Expect(Function(f) f.GetType().Name = "DialogForm", Sub(f)
                                                                  Dim dialog As ColorDialog = DirectCast(f.GetType().GetField("owner", Hidden).GetValue(f), ColorDialog)
                                                                  dialog.Color = c
                                                                  DirectCast(GetType(ColorDialog).GetField("okButton", Hidden).GetValue(dialog), Button).PerformClick()
                                                              End Sub)
    End Sub

    ''' <summary>When the file dialog opens, picks the file type (1-based, as FilterIndex) and saves to path.</summary>
    Private Shared Sub ChooseFileOfType(ByVal path As String, ByVal type As Integer)
        Ui.Expect(Function(f) f.GetType().Name = "DialogForm", Sub(f)
                                                                  Dim dialog As Object = f.GetType().GetField("owner", Hidden).GetValue(f)
                                                                  ' FilterIndex is 1-based and the combo box 0-based,
                                                                  ' so type 1 selects index 0.
                                                                  DirectCast(GetType(FileDialog).GetField("fileTypeComboBox", Hidden).GetValue(dialog), ComboBox).SelectedIndex = type - 1
                                                              End Sub)
        Ui.ChooseFile(path)
    End Sub

    ''' <summary>Start, stop, points and scale on the dialog's START-STOP page.</summary>
    Private Shared Function SweepShown(ByVal s As Form_Analyzer_Set) As String
        ' The point count comes from a NumericUpDown, so it prints as a whole number, such as 11.
        Return String.Join(" ", s.Tbx_ANA_point1_start.Text, s.Tbx_ANA_point1_stop.Text, s.Nbx_ANA_point1_num.Value, s.Cbx_ANA_point1_scale.Text)
    End Function

    ''' <summary>The last sweep as the instrument holds it, as numbers.</summary>
    Private Shared Function Reply(ByVal sim As SimulatedInstrument) As Double()
        Return sim.Query(":MEAS?").Split(","c).Select(Function(t) Double.Parse(t, Inv)).ToArray()
    End Function

    ''' <summary>A mouse event as the chart control gets it from the window.</summary>
    Private Shared Sub Mouse(ByVal c As Chart, ByVal name As String, ByVal button As MouseButtons, ByVal pt As Point)
        ' Ui.Invoke calls the chart's protected handler by name, so no real pointer event is
        ' needed; the event reports one click and no wheel delta.
        Ui.Invoke(c, name, New MouseEventArgs(button, 1, pt.X, pt.Y, 0))
    End Sub

    ''' <summary>The plot of a chart area in pixels (its Position and InnerPlotPosition are in percent).</summary>
    Private Shared Function Plot(ByVal c As Chart, ByVal area As String) As RectangleF
        Dim a As ChartArea = c.ChartAreas(area)
        ' Position is in percent of the chart's client area: with a client width of 800, a
        ' Position.X of 2 and a Width of 96, the area starts at 16 px and is 768 px wide.
        Dim o As New RectangleF(c.ClientSize.Width * a.Position.X / 100, c.ClientSize.Height * a.Position.Y / 100, c.ClientSize.Width * a.Position.Width / 100, c.ClientSize.Height * a.Position.Height / 100)
        ' InnerPlotPosition is in percent of the area itself: an X of 10 and a Width of 80 on that
        ' 768 px area put the plot at 16 + 76.8 = 92.8 px, 614.4 px wide.
        Return New RectangleF(o.X + o.Width * a.InnerPlotPosition.X / 100, o.Y + o.Height * a.InnerPlotPosition.Y / 100, o.Width * a.InnerPlotPosition.Width / 100, o.Height * a.InnerPlotPosition.Height / 100)
    End Function

    ''' <summary>Where a value is drawn, on linear axes with a fixed range.</summary>
    Private Shared Function Pixel(ByVal c As Chart, ByVal area As String, ByVal y As Axis, ByVal xValue As Double, ByVal yValue As Double) As Point
        Dim p As RectangleF = Plot(c, area)
        Dim x As Axis = c.ChartAreas(area).AxisX
        ' The position is interpolated linearly between each axis's Minimum and Maximum, which
        ' must be fixed values; Y is measured up from the plot's bottom because screen Y grows
        ' downward. With X from 0 to 100, an xValue of 25 on a 614.4 px plot lands 153.6 px right
        ' of the plot's left edge.
        Return New Point(CInt(p.Left + (xValue - x.Minimum) / (x.Maximum - x.Minimum) * p.Width), CInt(p.Bottom - (yValue - y.Minimum) / (y.Maximum - y.Minimum) * p.Height))
    End Function
End Class
