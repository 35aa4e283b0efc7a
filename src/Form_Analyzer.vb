' Drives a sweep-analysis window. On load it sends a fixed sequence of setup calls, clears the
' shared SweepMeas buffer, and prepares the chart and the Dgv_ANA grid. The trigger button runs
' ExecTrg and parses the comma-separated reply of GetMeasure into SweepMeas and sweepcount.
' DrawGraph then replots up to four traces and DrawList fills the grid from that same buffer.
' DrawGraph also records each trace's minimum and maximum in the shared para1_min to para4_max
' fields, which CalcGraphPosY turns into Y ranges when autoscale is pressed, so a draw must come
' before autoscaling. Most steps split on Model: Model 6 uses four trace slots across three chart
' areas, other models show para(0) and para(2) on ChartArea1 only, and closing the form writes
' back the measurement selection saved at load.
Imports System.Windows.Forms.DataVisualization.Charting

Public Class Form_Analyzer
    ''' <summary>
    ''' Holds the MeasureValid value captured at load, set only when GetMeasVal returned True;
    ''' FormClosed hands it back to Variable_lib.SetMeasVal. The empty string means there is nothing
    ''' to restore, so it must not be set to "" for any other reason.
    ''' </summary>
    Public saveMeasureValid As String = ""
    ''' <summary>
    ''' Display switches for the four trace slots, indexes 0 to 3. A series is enabled only when its
    ''' switch is True and the matching para entry is nonzero. On models other than 6, disp_para(1)
    ''' gates the trace of para(2), and InitDispPara leaves entries 2 and 3 unchanged.
    ''' </summary>
    Public disp_para(3) As Boolean

    ''' <summary>
    ''' Floor for a logarithmic Y minimum in CalcGraphPosY: when a computed lower bound comes out at
    ''' zero or below, this tiny positive value replaces it, because a logarithmic axis cannot start
    ''' at or below zero.
    ''' </summary>
    Const GRAPH_MINIMUM = 1.0E-16
    ''' <summary>
    ''' Relative margin for logarithmic autoscaling: CalcGraphPosY raises the top by 40 percent of
    ''' the maximum and lowers the bottom by 40 percent of the minimum, so values from 2 to 50 give
    ''' a range of 1.2 to 70. DrawGraph also uses it as the Y interval when a logarithmic span is
    ''' narrow.
    ''' </summary>
    Const AUTOSCALE_MARGIN = 0.4

    ''' <summary>
    ''' Runs the instrument setup in a fixed order before any drawing: formats and mode first, then
    ''' the sweep configuration, then ForceANAset and SetMeasVal, and only after that the local
    ''' buffer, chart and grid. The starting cursor is kept in mcsr and put back at the end, because
    ''' the full-setup branch switches to the wait cursor.
    ''' </summary>
    Private Sub Form_Analyzer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim mcsr As System.Windows.Forms.Cursor

        Icon = My.Resources.LCR

        mcsr = Cursor

        Call CheckCommandErr()

        SetDataFormat(0)
        SetLongFormat(0)
        SetMode(modeStr(1))

        ' Only Model 6 sends SetMeasItem here; other models go straight to reading the measurement
        ' selection.
        If Model = 6 Then SetMeasItem(0, 0, 0)

        ' The selection is captured before SetMeasVal("6") further down overwrites it, so
        ' FormClosed can put the earlier value back. If GetMeasVal fails, saveMeasureValid stays
        ' empty and nothing is restored on close.
        If GetMeasVal() Then
            saveMeasureValid = MeasureValid
        End If

        ' OrElse short-circuits, so for Model 6 Reset() is never called and the full setup always
        ' runs. For other models Reset() runs first; a False result takes the full setup, while
        ' True takes the shorter branch below.
        If Model = 6 OrElse Reset() = False Then
            Cursor = Cursors.WaitCursor

            SyncANAset()
            SetSweepTrig(_SWEEPTRIG.SEQUENTIAL)
            Select Case Model
                Case 6
                    ' Model 6 keeps one sweep table per sweep source, indexed by
                    ' Sweep.main_source, and the start, stop, point count and scale all come from
                    ' the table of the selected source; other models use the single Sweep record.
                    SetSweepPoint(0, Sweep_IM7580(Sweep.main_source).sweep1_start, Sweep_IM7580(Sweep.main_source).sweep1_stop, Sweep_IM7580(Sweep.main_source).sweep_num, Sweep_IM7580(Sweep.main_source).sweep1_scale)
                Case Else
                    SetSweepPoint(0, Sweep.sweep1_start, Sweep.sweep1_stop, Sweep.sweep_num, Sweep.sweep1_scale)
            End Select
        Else
            ' Reset() returned True: only the mode and the sequential sweep trigger are sent
            ' again, and the sweep points are not reconfigured.
            SetMode(modeStr(1))
            SetSweepTrig(_SWEEPTRIG.SEQUENTIAL)
        End If
        ' Run after both branches, so the analyzer settings and the measurement selection are
        ' forced whatever Reset() returned.
        ForceANAset()
        SetMeasVal("6")
    
        ' InitDispPara must run before ResetGraphset, because ResetGraphset reads disp_para to
        ' decide which series are enabled. InitSweepMeas also sets sweepcount to 0, so later code
        ' sees no results until a trigger completes.
        InitSweepMeas()
        InitDispPara()

        ResetGraphset()
        InitGraph()
        InitList()

        ' Empties all six series so the first view shows axes only; DrawGraph refills them after a
        ' trigger.
        Chart1.Series("Series1").Points.Clear()
        Chart1.Series("Series2").Points.Clear()
        Chart1.Series("Series3").Points.Clear()
        Chart1.Series("Series4").Points.Clear()
        Chart1.Series("Series5").Points.Clear()
        Chart1.Series("Series6").Points.Clear()
      
        Cursor = mcsr
    End Sub

    ''' <summary>
    ''' Zeroes every slot of Variable.SweepMeas over the full array length, not only the configured
    ''' point count, and sets sweepcount to 0, which DrawGraph, CalcGraphPosY and SaveList read as
    ''' "no results". para3 and para4 are cleared only for Model 6, the only model that writes them.
    ''' </summary>
    Sub InitSweepMeas()
        Dim i As Integer

        For i = 0 To Variable.SweepMeas.Length - 1
            Variable.SweepMeas(i).point = 0.0#
            Variable.SweepMeas(i).para1 = 0.0#
            Variable.SweepMeas(i).para2 = 0.0#
            Select Case Model
                Case 6
                    Variable.SweepMeas(i).para3 = 0.0#
                    Variable.SweepMeas(i).para4 = 0.0#
            End Select
        Next
        sweepcount = 0
    End Sub

    ''' <summary>
    ''' Turns on the display switches for the slots the current model uses: slots 0 and 1 for every
    ''' model, slots 2 and 3 only for Model 6. Nothing here turns a switch off.
    ''' </summary>
    Private Sub InitDispPara()
        disp_para(0) = True
        disp_para(1) = True
        Select Case Model
            Case 6
                disp_para(2) = True
                disp_para(3) = True
        End Select
    End Sub

    ''' <summary>
    ''' Sets legend captions from each slot's label plus unit string and returns the X zoom to its
    ''' unzoomed state. Model 6 maps para(0) to Series1, para(1) to Series3, para(2) to Series2 and
    ''' para(3) to Series4. Other models show para(0) on Series1 and para(2) on Series2 and blank
    ''' the Series3 and Series4 captions. Series5 and Series6 receive no caption here.
    ''' </summary>
    Sub InitGraph()
        Select Case Model
            Case 6
                Chart1.Series("Series1").LegendText = paralabel_Ana_IM7580(para(0)) + GetParaUnitStr2(para(0))
                Chart1.Series("Series3").LegendText = paralabel_Ana_IM7580(para(1)) + GetParaUnitStr2(para(1))
                Chart1.Series("Series2").LegendText = paralabel_Ana_IM7580(para(2)) + GetParaUnitStr2(para(2))
                Chart1.Series("Series4").LegendText = paralabel_Ana_IM7580(para(3)) + GetParaUnitStr2(para(3))
            Case Else
                Chart1.Series("Series1").LegendText = paralabel_All(para(0)) + GetParaUnitStr2(para(0))
                Chart1.Series("Series2").LegendText = paralabel_All(para(2)) + GetParaUnitStr2(para(2))
                Chart1.Series("Series3").LegendText = ""
                Chart1.Series("Series4").LegendText = ""
        End Select

        ' ZoomReset with 0 discards every stored zoom level on the axis, so a fresh draw starts
        ' from the full range.
        Chart1.ChartAreas("ChartArea1").AxisX.ScaleView.ZoomReset(0)
        Select Case Model
            Case 6
                Chart1.ChartAreas("ChartArea2").AxisX.ScaleView.ZoomReset(0)
                Chart1.ChartAreas("ChartArea3").AxisX.ScaleView.ZoomReset(0)
        End Select

        ' A NaN position removes the cursor line; ChartArea2's cursor is cleared only for Model 6,
        ' and ChartArea3 is not touched here.
        Chart1.ChartAreas("ChartArea1").CursorX.Position = Double.NaN
        Select Case Model
            Case 6
                Chart1.ChartAreas("ChartArea2").CursorX.Position = Double.NaN
        End Select
    End Sub

    ''' <summary>
    ''' Puts all three chart areas back to automatic axis ranges by writing NaN to every minimum and
    ''' maximum. It then applies the per-model axis styling, the series enable flags and the
    ''' colours, and switches every axis to linear.
    ''' </summary>
    Sub ResetGraphset()
        Chart1.ChartAreas("ChartArea1").CursorX.Position = Double.NaN
        Chart1.ChartAreas("ChartArea2").CursorX.Position = Double.NaN

        Chart1.ChartAreas("ChartArea1").AxisX.Minimum = Double.NaN
        Chart1.ChartAreas("ChartArea1").AxisX.Maximum = Double.NaN
        Chart1.ChartAreas("ChartArea2").AxisX.Minimum = Double.NaN
        Chart1.ChartAreas("ChartArea2").AxisX.Maximum = Double.NaN
        Chart1.ChartAreas("ChartArea3").AxisX.Minimum = Double.NaN
        Chart1.ChartAreas("ChartArea3").AxisX.Maximum = Double.NaN

        Chart1.ChartAreas("ChartArea1").AxisY.Maximum = Double.NaN
        Chart1.ChartAreas("ChartArea1").AxisY.Minimum = Double.NaN
        Chart1.ChartAreas("ChartArea1").AxisY2.Maximum = Double.NaN
        Chart1.ChartAreas("ChartArea1").AxisY2.Minimum = Double.NaN

        Chart1.ChartAreas("ChartArea2").AxisY.Maximum = Double.NaN
        Chart1.ChartAreas("ChartArea2").AxisY.Minimum = Double.NaN
        Chart1.ChartAreas("ChartArea2").AxisY2.Maximum = Double.NaN
        Chart1.ChartAreas("ChartArea2").AxisY2.Minimum = Double.NaN

        Chart1.ChartAreas("ChartArea3").AxisY.Maximum = Double.NaN
        Chart1.ChartAreas("ChartArea3").AxisY.Minimum = Double.NaN
        Chart1.ChartAreas("ChartArea3").AxisY2.Maximum = Double.NaN
        Chart1.ChartAreas("ChartArea3").AxisY2.Minimum = Double.NaN

        Select Case Model
            Case 6

                ' The X grid, tick marks and labels belong to ChartArea1 by default; DrawGraph
                ' moves them to ChartArea2 when ChartArea1 has no visible trace.
                Chart1.ChartAreas("ChartArea1").AxisX.IsLogarithmic = False
                Chart1.ChartAreas("ChartArea2").AxisX.IsLogarithmic = False
                Chart1.ChartAreas("ChartArea3").AxisX.IsLogarithmic = False

                Chart1.ChartAreas("ChartArea1").AxisX.MajorGrid.Enabled = True
                Chart1.ChartAreas("ChartArea2").AxisX.MajorGrid.Enabled = False
                Chart1.ChartAreas("ChartArea3").AxisX.MajorGrid.Enabled = False

                Chart1.ChartAreas("ChartArea1").AxisX.MajorTickMark.Enabled = True
                Chart1.ChartAreas("ChartArea2").AxisX.MajorTickMark.Enabled = False
                Chart1.ChartAreas("ChartArea3").AxisX.MajorTickMark.Enabled = False

                ' In sweep_set_mode 3, DrawGraph plots each value against its point number i + 1
                ' instead of the sweep value, so X labels are whole numbers ("D"); otherwise sweep
                ' values are shown with two decimals.
                If Sweep.sweep_set_mode = 3 Then
                    Chart1.ChartAreas("ChartArea1").AxisX.LabelStyle.Format = "D"
                    Chart1.ChartAreas("ChartArea2").AxisX.LabelStyle.Format = "D"
                    Chart1.ChartAreas("ChartArea3").AxisX.LabelStyle.Format = "D"
                Else
                    Chart1.ChartAreas("ChartArea1").AxisX.LabelStyle.Format = "F2"
                    Chart1.ChartAreas("ChartArea2").AxisX.LabelStyle.Format = "F2"
                    Chart1.ChartAreas("ChartArea3").AxisX.LabelStyle.Format = "F2"
                End If

                Chart1.ChartAreas("ChartArea1").AxisY.IsLogarithmic = False
                Chart1.ChartAreas("ChartArea2").AxisY.IsLogarithmic = False
                Chart1.ChartAreas("ChartArea3").AxisY.IsLogarithmic = False

                ' ChartArea2 and ChartArea3 get opposite styling: ChartArea2 draws the Y grid
                ' lines but no tick marks, and ChartArea3 draws tick marks but no grid. The rest
                ' of the class writes their Y and Y2 ranges, intervals and linear switches
                ' together, so the two areas stay in step.
                Chart1.ChartAreas("ChartArea1").AxisY.MajorGrid.Enabled = True
                Chart1.ChartAreas("ChartArea2").AxisY.MajorGrid.Enabled = True
                Chart1.ChartAreas("ChartArea3").AxisY.MajorGrid.Enabled = False

                Chart1.ChartAreas("ChartArea1").AxisY.MajorTickMark.Enabled = True
                Chart1.ChartAreas("ChartArea2").AxisY.MajorTickMark.Enabled = False
                Chart1.ChartAreas("ChartArea3").AxisY.MajorTickMark.Enabled = True

                Chart1.ChartAreas("ChartArea1").AxisY.LabelStyle.Format = "G4"
                Chart1.ChartAreas("ChartArea2").AxisY.LabelStyle.Format = "G4"
                Chart1.ChartAreas("ChartArea3").AxisY.LabelStyle.Format = "G4"

                Chart1.ChartAreas("ChartArea1").AxisY2.IsLogarithmic = False
                Chart1.ChartAreas("ChartArea2").AxisY2.IsLogarithmic = False
                Chart1.ChartAreas("ChartArea3").AxisY2.IsLogarithmic = False

                Chart1.ChartAreas("ChartArea1").AxisY2.MajorGrid.Enabled = True
                Chart1.ChartAreas("ChartArea2").AxisY2.MajorGrid.Enabled = True
                Chart1.ChartAreas("ChartArea3").AxisY2.MajorGrid.Enabled = False

                Chart1.ChartAreas("ChartArea1").AxisY2.MajorTickMark.Enabled = True
                Chart1.ChartAreas("ChartArea2").AxisY2.MajorTickMark.Enabled = False
                Chart1.ChartAreas("ChartArea3").AxisY2.MajorTickMark.Enabled = True

                Chart1.ChartAreas("ChartArea1").AxisY2.LabelStyle.Format = "G4"
                Chart1.ChartAreas("ChartArea2").AxisY2.LabelStyle.Format = "G4"
                Chart1.ChartAreas("ChartArea3").AxisY2.LabelStyle.Format = "G4"

                ' The Boolean switch and the numeric para entry are combined with a bitwise And.
                ' True is -1 in every bit, so the result equals para(0), and False gives 0. The
                ' series therefore shows only when the switch is on and para(0) is nonzero.
                Chart1.Series("Series1").Enabled = disp_para(0) And para(0)
                ' Colour codes 1 to 25 go through GraphColorToColor. Any code outside that range,
                ' such as an unset 0, falls back to a fixed default per slot: LimeGreen, Orange,
                ' Yellow and Cyan for slots 0 to 3.
                If graphcolor(0) < 1 Or graphcolor(0) > 25 Then
                    Chart1.Series("Series1").Color = System.Drawing.Color.LimeGreen
                Else
                    Chart1.Series("Series1").Color = GraphColorToColor(graphcolor(0))
                End If
                ' The axis labels take the trace's colour so each axis can be matched to its
                ' trace: slot 0 colours ChartArea1's Y labels, slot 1 ChartArea3's Y, slot 2
                ' ChartArea1's Y2 and slot 3 ChartArea3's Y2.
                Chart1.ChartAreas("ChartArea1").AxisY.LabelStyle.ForeColor = Chart1.Series("Series1").Color

                Chart1.Series("Series3").Enabled = disp_para(1) And para(1)
                ' Series5 carries the same para2 values as Series3, because DrawGraph adds every
                ' point to both, so its visibility is tied to Series3; Series6 follows Series4 in
                ' the same way.
                Chart1.Series("Series5").Enabled = Chart1.Series("Series3").Enabled
                If graphcolor(1) < 1 Or graphcolor(1) > 25 Then
                    Chart1.Series("Series3").Color = System.Drawing.Color.Orange
                Else
                    Chart1.Series("Series3").Color = GraphColorToColor(graphcolor(1))
                End If
                Chart1.ChartAreas("ChartArea3").AxisY.LabelStyle.ForeColor = Chart1.Series("Series3").Color

                Chart1.Series("Series2").Enabled = disp_para(2) And para(2)
                If graphcolor(2) < 1 Or graphcolor(2) > 25 Then
                    Chart1.Series("Series2").Color = System.Drawing.Color.Yellow
                Else
                    Chart1.Series("Series2").Color = GraphColorToColor(graphcolor(2))
                End If
                Chart1.ChartAreas("ChartArea1").AxisY2.LabelStyle.ForeColor = Chart1.Series("Series2").Color

                Chart1.Series("Series4").Enabled = disp_para(3) And para(3)
                Chart1.Series("Series6").Enabled = Chart1.Series("Series4").Enabled
                If graphcolor(3) < 1 Or graphcolor(3) > 25 Then
                    Chart1.Series("Series4").Color = System.Drawing.Color.Cyan
                Else
                    Chart1.Series("Series4").Color = GraphColorToColor(graphcolor(3))
                End If
                Chart1.ChartAreas("ChartArea3").AxisY2.LabelStyle.ForeColor = Chart1.Series("Series4").Color
            ' Other models draw two traces on ChartArea1 only, on the primary and secondary Y
            ' axes. They use fixed colours and black axis labels, and graphcolor is not consulted.
            Case Else
                Chart1.ChartAreas("ChartArea1").AxisX.IsLogarithmic = False
                Chart1.ChartAreas("ChartArea2").AxisX.IsLogarithmic = False
                Chart1.ChartAreas("ChartArea3").AxisX.IsLogarithmic = False

                Chart1.ChartAreas("ChartArea1").AxisX.MajorGrid.Enabled = True
                Chart1.ChartAreas("ChartArea2").AxisX.MajorGrid.Enabled = False
                Chart1.ChartAreas("ChartArea3").AxisX.MajorGrid.Enabled = False

                Chart1.ChartAreas("ChartArea1").AxisX.MajorTickMark.Enabled = True
                Chart1.ChartAreas("ChartArea2").AxisX.MajorTickMark.Enabled = False
                Chart1.ChartAreas("ChartArea3").AxisX.MajorTickMark.Enabled = False

                If Sweep.sweep_set_mode = 3 Then
                    Chart1.ChartAreas("ChartArea1").AxisX.LabelStyle.Format = "D"
                    Chart1.ChartAreas("ChartArea2").AxisX.LabelStyle.Format = "D"
                    Chart1.ChartAreas("ChartArea3").AxisX.LabelStyle.Format = "D"
                Else
                    Chart1.ChartAreas("ChartArea1").AxisX.LabelStyle.Format = "G5"
                    Chart1.ChartAreas("ChartArea2").AxisX.LabelStyle.Format = "G5"
                    Chart1.ChartAreas("ChartArea3").AxisX.LabelStyle.Format = "G5"
                End If

                Chart1.ChartAreas("ChartArea1").AxisY.IsLogarithmic = False
                Chart1.ChartAreas("ChartArea2").AxisY.IsLogarithmic = False
                Chart1.ChartAreas("ChartArea3").AxisY.IsLogarithmic = False

                Chart1.ChartAreas("ChartArea1").AxisY.MajorGrid.Enabled = True
                Chart1.ChartAreas("ChartArea2").AxisY.MajorGrid.Enabled = True
                Chart1.ChartAreas("ChartArea3").AxisY.MajorGrid.Enabled = False

                Chart1.ChartAreas("ChartArea1").AxisY.MajorTickMark.Enabled = True
                Chart1.ChartAreas("ChartArea2").AxisY.MajorTickMark.Enabled = False
                Chart1.ChartAreas("ChartArea3").AxisY.MajorTickMark.Enabled = False

                Chart1.ChartAreas("ChartArea1").AxisY.LabelStyle.Format = "G4"
                Chart1.ChartAreas("ChartArea2").AxisY.LabelStyle.Format = "G4"
                Chart1.ChartAreas("ChartArea3").AxisY.LabelStyle.Format = "G4"

                Chart1.ChartAreas("ChartArea1").AxisY2.IsLogarithmic = False
                Chart1.ChartAreas("ChartArea2").AxisY2.IsLogarithmic = False
                Chart1.ChartAreas("ChartArea3").AxisY2.IsLogarithmic = False

                Chart1.ChartAreas("ChartArea1").AxisY2.MajorGrid.Enabled = True
                Chart1.ChartAreas("ChartArea2").AxisY2.MajorGrid.Enabled = False
                Chart1.ChartAreas("ChartArea3").AxisY2.MajorGrid.Enabled = False

                Chart1.ChartAreas("ChartArea1").AxisY2.MajorTickMark.Enabled = True

                Chart1.ChartAreas("ChartArea1").AxisY2.LabelStyle.Format = "G4"
                Chart1.ChartAreas("ChartArea2").AxisY2.LabelStyle.Format = "G4"
                Chart1.ChartAreas("ChartArea3").AxisY2.LabelStyle.Format = "G4"

                Chart1.Series("Series1").Enabled = disp_para(0) And para(0)
                Chart1.Series("Series1").Color = System.Drawing.Color.LimeGreen
                Chart1.ChartAreas("ChartArea1").AxisY.LabelStyle.ForeColor = System.Drawing.Color.Black

                ' On these models the second trace shows para(2), yet its display switch is
                ' disp_para(1), the second switch.
                Chart1.Series("Series2").Enabled = disp_para(1) And para(2)
                Chart1.Series("Series2").Color = System.Drawing.Color.Orange
                Chart1.ChartAreas("ChartArea1").AxisY2.LabelStyle.ForeColor = System.Drawing.Color.Black

                ' Series3 to Series6 are used only by Model 6 and stay hidden here.
                Chart1.Series("Series3").Enabled = False
                Chart1.Series("Series5").Enabled = False
                Chart1.Series("Series4").Enabled = False
                Chart1.Series("Series6").Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds the graph from Variable.SweepMeas. It refreshes legends, decides which chart areas
    ''' are visible and which one owns scrolling and the X cursor, and drops logarithmic scaling
    ''' where CheckMinus rejects the data. It then refills every series, records each trace's min
    ''' and max for CalcGraphPosY, and sets the X range and Y intervals. It must run after
    ''' GetMeasureData has filled the buffer and before CalcGraphPosY.
    ''' </summary>
    Sub DrawGraph()
        Dim i As Integer, k As Integer, y As Double
        ' One flag per trace slot, False until the first accepted value. That value seeds both the
        ' minimum and the maximum, so the running Math.Min and Math.Max start from real data
        ' instead of the sentinel range.
        Dim para_min_flg(3) As Boolean

        InitGraph()

        Select Case Model
            Case 6
                ' Recomputed from the current disp_para and para values, since InitGraph above
                ' changes only captions, zoom and cursors.
                Chart1.Series("Series1").Enabled = disp_para(0) And para(0)
                Chart1.Series("Series3").Enabled = disp_para(1) And para(1)
                Chart1.Series("Series5").Enabled = Chart1.Series("Series3").Enabled
                Chart1.Series("Series2").Enabled = disp_para(2) And para(2)
                Chart1.Series("Series4").Enabled = disp_para(3) And para(3)
                Chart1.Series("Series6").Enabled = Chart1.Series("Series4").Enabled

                ' Layout choice for Model 6. When a trace from Series1/Series2 and one from
                ' Series3/Series4 are shown, all three areas are visible; with only the first
                ' pair, ChartArea1 alone; with only the second pair, ChartArea2 and ChartArea3;
                ' with none, no area. The scroll bar and X cursor selection go to ChartArea1
                ' whenever it is visible, to ChartArea2 when only the second pair shows, and
                ' ChartArea3 never receives them here.
                If (Chart1.Series("Series1").Enabled Or Chart1.Series("Series2").Enabled) And _
                   (Chart1.Series("Series3").Enabled Or Chart1.Series("Series4").Enabled) Then
                    Chart1.ChartAreas("ChartArea1").Visible = True
                    Chart1.ChartAreas("ChartArea2").Visible = True
                    Chart1.ChartAreas("ChartArea3").Visible = True
                    Chart1.ChartAreas("ChartArea1").AxisX.ScrollBar.Enabled = True
                    Chart1.ChartAreas("ChartArea2").AxisX.ScrollBar.Enabled = False
                    Chart1.ChartAreas("ChartArea1").CursorX.IsUserEnabled = True
                    Chart1.ChartAreas("ChartArea1").CursorX.IsUserSelectionEnabled = True
                    Chart1.ChartAreas("ChartArea2").CursorX.IsUserEnabled = False
                    Chart1.ChartAreas("ChartArea2").CursorX.IsUserSelectionEnabled = False
                ElseIf Chart1.Series("Series1").Enabled Or Chart1.Series("Series2").Enabled Then
                    Chart1.ChartAreas("ChartArea1").Visible = True
                    Chart1.ChartAreas("ChartArea2").Visible = False
                    Chart1.ChartAreas("ChartArea3").Visible = False
                    Chart1.ChartAreas("ChartArea1").AxisX.ScrollBar.Enabled = True
                    Chart1.ChartAreas("ChartArea2").AxisX.ScrollBar.Enabled = False
                    Chart1.ChartAreas("ChartArea1").CursorX.IsUserEnabled = True
                    Chart1.ChartAreas("ChartArea1").CursorX.IsUserSelectionEnabled = True
                    Chart1.ChartAreas("ChartArea2").CursorX.IsUserEnabled = False
                    Chart1.ChartAreas("ChartArea2").CursorX.IsUserSelectionEnabled = False
                ElseIf Chart1.Series("Series3").Enabled Or Chart1.Series("Series4").Enabled Then
                    Chart1.ChartAreas("ChartArea1").Visible = False
                    Chart1.ChartAreas("ChartArea2").Visible = True
                    Chart1.ChartAreas("ChartArea3").Visible = True
                    Chart1.ChartAreas("ChartArea1").AxisX.ScrollBar.Enabled = False
                    Chart1.ChartAreas("ChartArea2").AxisX.ScrollBar.Enabled = True
                    Chart1.ChartAreas("ChartArea1").CursorX.IsUserEnabled = False
                    Chart1.ChartAreas("ChartArea1").CursorX.IsUserSelectionEnabled = False
                    Chart1.ChartAreas("ChartArea2").CursorX.IsUserEnabled = True
                    Chart1.ChartAreas("ChartArea2").CursorX.IsUserSelectionEnabled = True
                Else
                    Chart1.ChartAreas("ChartArea1").Visible = False
                    Chart1.ChartAreas("ChartArea2").Visible = False
                    Chart1.ChartAreas("ChartArea3").Visible = False
                    Chart1.ChartAreas("ChartArea1").AxisX.ScrollBar.Enabled = False
                    Chart1.ChartAreas("ChartArea2").AxisX.ScrollBar.Enabled = False
                    Chart1.ChartAreas("ChartArea1").CursorX.IsUserEnabled = False
                    Chart1.ChartAreas("ChartArea1").CursorX.IsUserSelectionEnabled = False
                    Chart1.ChartAreas("ChartArea2").CursorX.IsUserEnabled = False
                    Chart1.ChartAreas("ChartArea2").CursorX.IsUserSelectionEnabled = False
                End If
            Case Else
                Chart1.Series("Series1").Enabled = disp_para(0) And para(0)
                Chart1.Series("Series2").Enabled = disp_para(1) And para(2)

                ' Other models use ChartArea1 alone. It is visible, with the scroll bar and cursor
                ' enabled, when either trace is shown, and every area is hidden otherwise.
                If Chart1.Series("Series1").Enabled Or Chart1.Series("Series2").Enabled Then
                    Chart1.ChartAreas("ChartArea1").Visible = True
                    Chart1.ChartAreas("ChartArea2").Visible = False
                    Chart1.ChartAreas("ChartArea3").Visible = False
                    Chart1.ChartAreas("ChartArea1").AxisX.ScrollBar.Enabled = True
                    Chart1.ChartAreas("ChartArea2").AxisX.ScrollBar.Enabled = False
                    Chart1.ChartAreas("ChartArea1").CursorX.IsUserEnabled = True
                    Chart1.ChartAreas("ChartArea1").CursorX.IsUserSelectionEnabled = True
                    Chart1.ChartAreas("ChartArea2").CursorX.IsUserEnabled = False
                    Chart1.ChartAreas("ChartArea2").CursorX.IsUserSelectionEnabled = False
                Else
                    Chart1.ChartAreas("ChartArea1").Visible = False
                    Chart1.ChartAreas("ChartArea2").Visible = False
                    Chart1.ChartAreas("ChartArea3").Visible = False
                    Chart1.ChartAreas("ChartArea1").AxisX.ScrollBar.Enabled = False
                    Chart1.ChartAreas("ChartArea2").AxisX.ScrollBar.Enabled = False
                    Chart1.ChartAreas("ChartArea1").CursorX.IsUserEnabled = False
                    Chart1.ChartAreas("ChartArea1").CursorX.IsUserSelectionEnabled = False
                    Chart1.ChartAreas("ChartArea2").CursorX.IsUserEnabled = False
                    Chart1.ChartAreas("ChartArea2").CursorX.IsUserSelectionEnabled = False
                End If
        End Select

        '目盛線が表示域内にない時、目盛線を消す
        Select Case Model
            Case 6
                ' Checked for Model 6 only. When neither Series1 nor Series2 is enabled,
                ' ChartArea1 is hidden, so its X grid, ticks and labels are switched off and
                ' ChartArea2 takes them over. Otherwise ChartArea1 keeps the X scale and
                ' ChartArea2's copy is turned off.
                If Chart1.Series("Series1").Enabled = False And Chart1.Series("Series2").Enabled = False Then
                    Chart1.ChartAreas("ChartArea1").AxisX.MajorGrid.Enabled = False
                    Chart1.ChartAreas("ChartArea1").AxisX.MajorTickMark.Enabled = False
                    Chart1.ChartAreas("ChartArea1").AxisX.LabelStyle.Enabled = False
                    Chart1.ChartAreas("ChartArea2").AxisX.MajorGrid.Enabled = True
                    Chart1.ChartAreas("ChartArea2").AxisX.MajorTickMark.Enabled = True
                    Chart1.ChartAreas("ChartArea2").AxisX.LabelStyle.Enabled = True
                Else
                    Chart1.ChartAreas("ChartArea1").AxisX.MajorGrid.Enabled = True
                    Chart1.ChartAreas("ChartArea1").AxisX.MajorTickMark.Enabled = True
                    Chart1.ChartAreas("ChartArea1").AxisX.LabelStyle.Enabled = True
                    Chart1.ChartAreas("ChartArea2").AxisX.MajorGrid.Enabled = False
                    Chart1.ChartAreas("ChartArea2").AxisX.MajorTickMark.Enabled = False
                    Chart1.ChartAreas("ChartArea2").AxisX.LabelStyle.Enabled = False
                End If
        End Select

        ' Logarithmic axes are checked only when a sweep returned data. CheckMinus receives -1 for
        ' the X values and a trace slot number for Y; when it returns False, the axis is switched
        ' to linear and the matching resource message is shown. For Model 6 the X switch is
        ' applied to all three areas together.
        If sweepcount > 0 Then
            If Chart1.ChartAreas("ChartArea1").AxisX.IsLogarithmic Then
                If CheckMinus(-1) = False Then
                    MsgBox(My.Resources.ChangeLinearX)
                    Chart1.ChartAreas("ChartArea1").AxisX.IsLogarithmic = False
                    Select Case Model
                        Case 6
                            Chart1.ChartAreas("ChartArea2").AxisX.IsLogarithmic = False
                            Chart1.ChartAreas("ChartArea3").AxisX.IsLogarithmic = False
                    End Select
                End If
            End If

            Select Case Model
                Case 6
                    If para(0) Then
                        If Chart1.ChartAreas("ChartArea1").AxisY.IsLogarithmic Then
                            If CheckMinus(0) = False Then
                                MsgBox(My.Resources.ChangeLinear1)
                                Chart1.ChartAreas("ChartArea1").AxisY.IsLogarithmic = False
                            End If
                        End If
                    End If

                    ' The para(1) trace is checked on ChartArea2's Y axis, but ChartArea3's Y axis
                    ' is switched with it so both areas keep the same scale type; para(3) does the
                    ' same on the Y2 axes.
                    If para(1) Then
                        If Chart1.ChartAreas("ChartArea2").AxisY.IsLogarithmic Then
                            If CheckMinus(1) = False Then
                                MsgBox(My.Resources.ChangeLinear2)
                                Chart1.ChartAreas("ChartArea2").AxisY.IsLogarithmic = False
                                Chart1.ChartAreas("ChartArea3").AxisY.IsLogarithmic = False
                            End If
                        End If
                    End If

                    If para(2) Then
                        If Chart1.ChartAreas("ChartArea1").AxisY2.IsLogarithmic Then
                            If CheckMinus(2) = False Then
                                MsgBox(My.Resources.ChangeLinear3)
                                Chart1.ChartAreas("ChartArea1").AxisY2.IsLogarithmic = False
                            End If
                        End If
                    End If

                    If para(3) Then
                        If Chart1.ChartAreas("ChartArea2").AxisY2.IsLogarithmic Then
                            If CheckMinus(3) = False Then
                                MsgBox(My.Resources.ChangeLinear4)
                                Chart1.ChartAreas("ChartArea2").AxisY2.IsLogarithmic = False
                                Chart1.ChartAreas("ChartArea3").AxisY2.IsLogarithmic = False
                            End If
                        End If
                    End If
                Case Else
                    If para(0) Then
                        If Chart1.ChartAreas("ChartArea1").AxisY.IsLogarithmic Then
                            If CheckMinus(0) = False Then
                                MsgBox(My.Resources.ChangeLinear1)
                                Chart1.ChartAreas("ChartArea1").AxisY.IsLogarithmic = False
                            End If
                        End If
                    End If

                    ' On these models para(2)'s values are stored in SweepMeas.para2, the second
                    ' buffer slot, so CheckMinus is given slot 1 and the second message is shown.
                    If para(2) Then
                        If Chart1.ChartAreas("ChartArea1").AxisY2.IsLogarithmic Then
                            If CheckMinus(1) = False Then
                                MsgBox(My.Resources.ChangeLinear2)
                                Chart1.ChartAreas("ChartArea1").AxisY2.IsLogarithmic = False
                            End If
                        End If
                    End If
            End Select

        Else
            '掃引結果が無い場合、グラフの軸を設定する
            If Chart1.ChartAreas("ChartArea1").AxisX.IsLogarithmic Then
                ' With sweepcount at 0 there is no data to check, so a logarithmic X axis is
                ' turned off unconditionally, with a message; logarithmic Y axes are left as they
                ' are.
                MsgBox(My.Resources.ChangeLinear)
                Chart1.ChartAreas("ChartArea1").AxisX.IsLogarithmic = False
                Select Case Model
                    Case 6
                        Chart1.ChartAreas("ChartArea2").AxisX.IsLogarithmic = False
                        Chart1.ChartAreas("ChartArea3").AxisX.IsLogarithmic = False
                End Select
            End If
        End If

        ' Clears before refilling so repeated draws do not stack points from earlier sweeps;
        ' Series5 and Series6 are cleared too, since they mirror Series3 and Series4.
        Chart1.Series("Series1").Points.Clear()
        Chart1.Series("Series2").Points.Clear()
        Chart1.Series("Series3").Points.Clear()
        Chart1.Series("Series4").Points.Clear()
        Chart1.Series("Series5").Points.Clear()
        Chart1.Series("Series6").Points.Clear()

        ' Sentinel ranges that stay in place when a trace has no accepted value. For example, if
        ' CheckMeasError rejects every para1 value, para1_min stays -1.0E-06 and para1_max stays
        ' 1.0E+06. CalcGraphPosY then builds a linear range of roughly -1.0E+05 to 1.1E+06 from
        ' them.
        para1_min = -1.0E-06
        para1_max = 1.0E+06
        para2_min = -1.0E-06
        para2_max = 1.0E+06
        para_min_flg(0) = False
        para_min_flg(1) = False

        Select Case Model
            Case 6
                para3_min = -1.0E-06
                para3_max = 1.0E+06
                para4_min = -1.0E-06
                para4_max = 1.0E+06
                ' para3 and para4 ranges are reset only for Model 6, the only model that fills
                ' them.
                para_min_flg(2) = False
                para_min_flg(3) = False
        End Select

        ' The X range is cleared first so the values assigned below replace the range from the
        ' previous draw; on other models ChartArea2 and ChartArea3 are left on the automatic
        ' range.
        Chart1.ChartAreas("ChartArea1").AxisX.Minimum = Double.NaN
        Chart1.ChartAreas("ChartArea1").AxisX.Maximum = Double.NaN
        Chart1.ChartAreas("ChartArea2").AxisX.Minimum = Double.NaN
        Chart1.ChartAreas("ChartArea2").AxisX.Maximum = Double.NaN
        Chart1.ChartAreas("ChartArea3").AxisX.Minimum = Double.NaN
        Chart1.ChartAreas("ChartArea3").AxisX.Maximum = Double.NaN

        ' k is the configured number of sweep points, taken for Model 6 from the table of the
        ' selected source. The loop reads SweepMeas up to index k - 1, so k may not exceed the
        ' array length. Outside mode 3 the X range reads SweepMeas(k - 1), which needs k to be at
        ' least 1.
        Select Case Model
            Case 6
                k = Sweep_IM7580(Sweep.main_source).sweep_num
            Case Else
                k = Sweep.sweep_num
        End Select

        If Sweep.sweep_set_mode = 3 Then
            '対数掃引（LOG Frequency)の時（掃引点それぞれに掃引モードが異なる場合）
            Chart1.ChartAreas("ChartArea1").AxisX.Minimum = 1
            ' In mode 3 the X axis counts point numbers from 1 to k; with k = 201 it spans 1 to
            ' 201, matching the i + 1 X values used when the points are added.
            Chart1.ChartAreas("ChartArea1").AxisX.Maximum = k
            Select Case Model
                Case 6
                    Chart1.ChartAreas("ChartArea2").AxisX.Minimum = 1
                    Chart1.ChartAreas("ChartArea2").AxisX.Maximum = k
                    Chart1.ChartAreas("ChartArea3").AxisX.Minimum = 1
                    Chart1.ChartAreas("ChartArea3").AxisX.Maximum = k
            End Select
        Else
            ' The X range runs from the first to the last sweep value, ordered so that Minimum is
            ' the smaller. A sweep from 100 down to 1 gives Minimum 1 and Maximum 100, so
            ' descending sweeps still get a valid range.
            If Variable.SweepMeas(0).point < Variable.SweepMeas(k - 1).point Then
                '開始値 <終了値の時
                Chart1.ChartAreas("ChartArea1").AxisX.Minimum = Variable.SweepMeas(0).point
                Chart1.ChartAreas("ChartArea1").AxisX.Maximum = Variable.SweepMeas(k - 1).point
                Select Case Model
                    Case 6
                        Chart1.ChartAreas("ChartArea2").AxisX.Minimum = Variable.SweepMeas(0).point
                        Chart1.ChartAreas("ChartArea2").AxisX.Maximum = Variable.SweepMeas(k - 1).point
                        Chart1.ChartAreas("ChartArea3").AxisX.Minimum = Variable.SweepMeas(0).point
                        Chart1.ChartAreas("ChartArea3").AxisX.Maximum = Variable.SweepMeas(k - 1).point
                End Select
            Else
                '開始値 >終了値の時
                Chart1.ChartAreas("ChartArea1").AxisX.Minimum = Variable.SweepMeas(k - 1).point
                Chart1.ChartAreas("ChartArea1").AxisX.Maximum = Variable.SweepMeas(0).point
                Select Case Model
                    Case 6
                        Chart1.ChartAreas("ChartArea2").AxisX.Minimum = Variable.SweepMeas(k - 1).point
                        Chart1.ChartAreas("ChartArea2").AxisX.Maximum = Variable.SweepMeas(0).point
                        Chart1.ChartAreas("ChartArea3").AxisX.Minimum = Variable.SweepMeas(k - 1).point
                        Chart1.ChartAreas("ChartArea3").AxisX.Maximum = Variable.SweepMeas(0).point
                End Select
            End If
        End If

        ' Y ranges go back to automatic; CalcGraphPosY sets them explicitly when autoscale is
        ' pressed.
        Chart1.ChartAreas("ChartArea1").AxisY.Maximum = Double.NaN
        Chart1.ChartAreas("ChartArea1").AxisY.Minimum = Double.NaN
        Chart1.ChartAreas("ChartArea1").AxisY2.Maximum = Double.NaN
        Chart1.ChartAreas("ChartArea1").AxisY2.Minimum = Double.NaN
        Chart1.ChartAreas("ChartArea2").AxisY.Maximum = Double.NaN
        Chart1.ChartAreas("ChartArea2").AxisY.Minimum = Double.NaN
        Chart1.ChartAreas("ChartArea2").AxisY2.Maximum = Double.NaN
        Chart1.ChartAreas("ChartArea2").AxisY2.Minimum = Double.NaN
        Chart1.ChartAreas("ChartArea3").AxisY.Maximum = Double.NaN
        Chart1.ChartAreas("ChartArea3").AxisY.Minimum = Double.NaN
        Chart1.ChartAreas("ChartArea3").AxisY2.Maximum = Double.NaN
        Chart1.ChartAreas("ChartArea3").AxisY2.Minimum = Double.NaN

        ' Walks all k configured points, not only the sweepcount points actually read. Slots
        ' beyond sweepcount hold the zeros from InitSweepMeas and pass through CheckMeasError like
        ' any other value.
        For i = 0 To k - 1
            Select Case Model
                Case 6
                    ' Only values for which CheckMeasError returns True are plotted and taken into
                    ' the min/max. A rejected value gives that trace no point at this X, while the
                    ' other traces of the same point are handled independently.
                    If CheckMeasError(Variable.SweepMeas(i).para1) Then
                        If Sweep.sweep_set_mode = 3 Then
                            '対数掃引(LOGFrequency, LOGLevel）の時（掃引点それぞれに掃引モードが異なる場合）
                            Chart1.Series("Series1").Points.Add(New DataVisualization.Charting.DataPoint(i + 1, Variable.SweepMeas(i).para1))
                        Else
                            ' Outside mode 3 the X value is the sweep value, already
                            ' unit-converted by GetMeasureData for Model 6; with source 0 a
                            ' reading of 1000000 is plotted at 1.0.
                            Chart1.Series("Series1").Points.Add(New DataVisualization.Charting.DataPoint(Variable.SweepMeas(i).point, Variable.SweepMeas(i).para1))
                        End If

                        If Not para_min_flg(0) Then
                            para1_min = Variable.SweepMeas(i).para1
                            para1_max = Variable.SweepMeas(i).para1
                            para_min_flg(0) = True
                        Else
                            para1_min = Math.Min(para1_min, Variable.SweepMeas(i).para1)
                            para1_max = Math.Max(para1_max, Variable.SweepMeas(i).para1)
                        End If
                    End If

                    ' para2 is added to both Series3 and Series5 with identical coordinates, so
                    ' the two series hold the same points.
                    If CheckMeasError(Variable.SweepMeas(i).para2) Then
                        If Sweep.sweep_set_mode = 3 Then
                            '対数掃引(LOGFrequency, LOGLevel）の時（掃引点それぞれに掃引モードが異なる場合）
                            Chart1.Series("Series3").Points.Add(New DataVisualization.Charting.DataPoint(i + 1, Variable.SweepMeas(i).para2))
                            Chart1.Series("Series5").Points.Add(New DataVisualization.Charting.DataPoint(i + 1, Variable.SweepMeas(i).para2))
                        Else
                            Chart1.Series("Series3").Points.Add(New DataVisualization.Charting.DataPoint(Variable.SweepMeas(i).point, Variable.SweepMeas(i).para2))
                            Chart1.Series("Series5").Points.Add(New DataVisualization.Charting.DataPoint(Variable.SweepMeas(i).point, Variable.SweepMeas(i).para2))
                        End If

                        If Not para_min_flg(1) Then
                            para2_min = Variable.SweepMeas(i).para2
                            para2_max = Variable.SweepMeas(i).para2
                            para_min_flg(1) = True
                        Else
                            para2_min = Math.Min(para2_min, Variable.SweepMeas(i).para2)
                            para2_max = Math.Max(para2_max, Variable.SweepMeas(i).para2)
                        End If
                    End If

                    If CheckMeasError(Variable.SweepMeas(i).para3) Then
                        If Sweep.sweep_set_mode = 3 Then
                            '対数掃引(LOGFrequency, LOGLevel）の時（掃引点それぞれに掃引モードが異なる場合）
                            Chart1.Series("Series2").Points.Add(New DataVisualization.Charting.DataPoint(i + 1, Variable.SweepMeas(i).para3))
                        Else
                            Chart1.Series("Series2").Points.Add(New DataVisualization.Charting.DataPoint(Variable.SweepMeas(i).point, Variable.SweepMeas(i).para3))
                        End If

                        If Not para_min_flg(2) Then
                            para3_min = Variable.SweepMeas(i).para3
                            para3_max = Variable.SweepMeas(i).para3
                            para_min_flg(2) = True
                        Else
                            para3_min = Math.Min(para3_min, Variable.SweepMeas(i).para3)
                            para3_max = Math.Max(para3_max, Variable.SweepMeas(i).para3)
                        End If
                    End If

                    ' para4 is added the same way, to Series4 and its mirror Series6.
                    If CheckMeasError(Variable.SweepMeas(i).para4) Then
                        If Sweep.sweep_set_mode = 3 Then
                            '対数掃引(LOGFrequency, LOGLevel）の時（掃引点それぞれに掃引モードが異なる場合）
                            Chart1.Series("Series4").Points.Add(New DataVisualization.Charting.DataPoint(i + 1, Variable.SweepMeas(i).para4))
                            Chart1.Series("Series6").Points.Add(New DataVisualization.Charting.DataPoint(i + 1, Variable.SweepMeas(i).para4))
                        Else
                            Chart1.Series("Series4").Points.Add(New DataVisualization.Charting.DataPoint(Variable.SweepMeas(i).point, Variable.SweepMeas(i).para4))
                            Chart1.Series("Series6").Points.Add(New DataVisualization.Charting.DataPoint(Variable.SweepMeas(i).point, Variable.SweepMeas(i).para4))
                        End If

                        If Not para_min_flg(3) Then
                            para4_min = Variable.SweepMeas(i).para4
                            para4_max = Variable.SweepMeas(i).para4
                            para_min_flg(3) = True
                        Else
                            para4_min = Math.Min(para4_min, Variable.SweepMeas(i).para4)
                            para4_max = Math.Max(para4_max, Variable.SweepMeas(i).para4)
                        End If
                    End If
                Case Else
                    ' On other models the buffer's para1 and para2 hold the para(0) and para(2)
                    ' traces and go to Series1 and Series2.
                    If CheckMeasError(Variable.SweepMeas(i).para1) Then
                        If Sweep.sweep_set_mode = 3 Then
                            '対数掃引(LOGFrequency, LOGLevel）の時（掃引点それぞれに掃引モードが異なる場合）
                            Chart1.Series("Series1").Points.Add(New DataVisualization.Charting.DataPoint(i + 1, Variable.SweepMeas(i).para1))
                        Else
                            Chart1.Series("Series1").Points.Add(New DataVisualization.Charting.DataPoint(Variable.SweepMeas(i).point, Variable.SweepMeas(i).para1))
                        End If
                        If Not para_min_flg(0) Then
                            para1_min = Variable.SweepMeas(i).para1
                            para1_max = Variable.SweepMeas(i).para1
                            para_min_flg(0) = True
                        Else
                            para1_min = Math.Min(para1_min, Variable.SweepMeas(i).para1)
                            para1_max = Math.Max(para1_max, Variable.SweepMeas(i).para1)
                        End If
                    End If

                    If CheckMeasError(Variable.SweepMeas(i).para2) Then
                        If Sweep.sweep_set_mode = 3 Then
                            '対数掃引(LOGFrequency, LOGLevel）の時（掃引点それぞれに掃引モードが異なる場合）
                            Chart1.Series("Series2").Points.Add(New DataVisualization.Charting.DataPoint(i + 1, Variable.SweepMeas(i).para2))
                        Else
                            Chart1.Series("Series2").Points.Add(New DataVisualization.Charting.DataPoint(Variable.SweepMeas(i).point, Variable.SweepMeas(i).para2))

                        End If
                        If Not para_min_flg(1) Then
                            para2_min = Variable.SweepMeas(i).para2
                            para2_max = Variable.SweepMeas(i).para2
                            para_min_flg(1) = True
                        Else
                            para2_min = Math.Min(para2_min, Variable.SweepMeas(i).para2)
                            para2_max = Math.Max(para2_max, Variable.SweepMeas(i).para2)
                        End If
                    End If
            End Select
        Next

        ' Sets each Y axis interval to 0, which lets the chart choose its own spacing, unless the
        ' axis is logarithmic and the whole-number part of max minus min is at most 1. In that
        ' case AUTOSCALE_MARGIN is used. Values from 0.5 to 1.2 give Floor(0.7) = 0 and an
        ' interval of 0.4, while values from 3 to 50 give 47 and automatic spacing.
        Select Case Model

            Case 6

                y = 0.0#
                If Chart1.ChartAreas("ChartArea1").AxisY.IsLogarithmic Then
                    If Math.Floor(para1_max - para1_min) <= 1.0# Then
                        y = AUTOSCALE_MARGIN
                    End If
                End If
                Chart1.ChartAreas("ChartArea1").AxisY.Interval = y

                y = 0.0#
                If Chart1.ChartAreas("ChartArea2").AxisY.IsLogarithmic Then
                    If Math.Floor(para2_max - para2_min) <= 1.0# Then
                        y = AUTOSCALE_MARGIN
                    End If
                End If
                ' The para(1) result is written to both ChartArea2 and ChartArea3 so their Y
                ' spacing matches; the para(3) result is treated the same way on Y2.
                Chart1.ChartAreas("ChartArea2").AxisY.Interval = y
                Chart1.ChartAreas("ChartArea3").AxisY.Interval = y

                y = 0.0#
                If Chart1.ChartAreas("ChartArea1").AxisY2.IsLogarithmic Then
                    If Math.Floor(para3_max - para3_min) <= 1.0# Then
                        y = AUTOSCALE_MARGIN
                    End If
                End If
                Chart1.ChartAreas("ChartArea1").AxisY2.Interval = y

                y = 0.0#
                If Chart1.ChartAreas("ChartArea2").AxisY2.IsLogarithmic Then
                    If Math.Floor(para4_max - para4_min) <= 1.0# Then
                        y = AUTOSCALE_MARGIN
                    End If
                End If
                Chart1.ChartAreas("ChartArea2").AxisY2.Interval = y
                Chart1.ChartAreas("ChartArea3").AxisY2.Interval = y
            Case Else
                y = 0.0#
                If Chart1.ChartAreas("ChartArea1").AxisY.IsLogarithmic Then
                    If Math.Floor(para1_max - para1_min) <= 1.0# Then
                        y = AUTOSCALE_MARGIN
                    End If
                End If
                Chart1.ChartAreas("ChartArea1").AxisY.Interval = y

                y = 0.0#
                If Chart1.ChartAreas("ChartArea1").AxisY2.IsLogarithmic Then
                    If Math.Floor(para2_max - para2_min) <= 1.0# Then
                        y = AUTOSCALE_MARGIN
                    End If
                End If
                Chart1.ChartAreas("ChartArea1").AxisY2.Interval = y
        End Select
    End Sub

    '
    '   測定データリスト作成
    '
    Sub InitList()
        ' Resets the result grid: it sets headers from the sweep source and slot labels with
        ' units, applies number formats and the invariant culture, and leaves an empty row set.
        ' Columns 0 to 5 hold the point number, the sweep value and up to four results. DrawList
        ' relies on the empty row set.
        Select Case Model
            Case 6
                Dgv_ANA.Columns(1).HeaderCell.Value = sweepmainStr_IM7580(Sweep.main_source) & "(" & sweepmainunitStr_IM7580(Sweep.main_source) & ")"
                Dgv_ANA.Columns(2).HeaderCell.Value = paralabel_Ana_IM7580(para(0)) + GetParaUnitStr2(para(0))
                Dgv_ANA.Columns(3).HeaderCell.Value = paralabel_Ana_IM7580(para(1)) + GetParaUnitStr2(para(1))
                Dgv_ANA.Columns(4).HeaderCell.Value = paralabel_Ana_IM7580(para(2)) + GetParaUnitStr2(para(2))
                Dgv_ANA.Columns(5).HeaderCell.Value = paralabel_Ana_IM7580(para(3)) + GetParaUnitStr2(para(3))

                Dgv_ANA.Columns(0).DefaultCellStyle.Format = "D"
                ' The sweep column's decimals depend on the source. A main_source outside 0 to 3
                ' leaves whatever format the column already had. SaveList writes with the same
                ' formats.
                Select Case Sweep.main_source
                    Case 0 'Frequency
                        '測定結果
                        Dgv_ANA.Columns(1).DefaultCellStyle.Format = "F4"
                    Case 1 'Level
                        '測定結果
                        Dgv_ANA.Columns(1).DefaultCellStyle.Format = "F1"
                    Case 2 'DC_Bias
                        '測定結果
                        Dgv_ANA.Columns(1).DefaultCellStyle.Format = "F0"
                    Case 3 'Time
                        '測定結果
                        Dgv_ANA.Columns(1).DefaultCellStyle.Format = "F2"
                End Select
                ' Results show at least four and at most twelve decimals: 1.5 appears as 1.5000,
                ' and 0.000123456789012 appears as 0.000123456789.
                Dgv_ANA.Columns(2).DefaultCellStyle.Format = "0.0000########"
                Dgv_ANA.Columns(3).DefaultCellStyle.Format = "0.0000########"
                Dgv_ANA.Columns(4).DefaultCellStyle.Format = "0.0000########"
                Dgv_ANA.Columns(5).DefaultCellStyle.Format = "0.0000########"

                ' The invariant culture keeps the decimal separator a period regardless of the
                ' Windows regional settings.
                Dgv_ANA.Columns(0).DefaultCellStyle.FormatProvider = System.Globalization.CultureInfo.InvariantCulture
                Dgv_ANA.Columns(1).DefaultCellStyle.FormatProvider = System.Globalization.CultureInfo.InvariantCulture
                Dgv_ANA.Columns(2).DefaultCellStyle.FormatProvider = System.Globalization.CultureInfo.InvariantCulture
                Dgv_ANA.Columns(3).DefaultCellStyle.FormatProvider = System.Globalization.CultureInfo.InvariantCulture
                Dgv_ANA.Columns(4).DefaultCellStyle.FormatProvider = System.Globalization.CultureInfo.InvariantCulture
                Dgv_ANA.Columns(5).DefaultCellStyle.FormatProvider = System.Globalization.CultureInfo.InvariantCulture
            Case Else
                Dgv_ANA.Columns(1).HeaderCell.Value = sweepmainStr(Sweep.main_source) & "(" & sweepmainunitStr(Sweep.main_source) & ")"
                Dgv_ANA.Columns(2).HeaderCell.Value = paralabel_All(para(0)) + GetParaUnitStr2(para(0))
                Dgv_ANA.Columns(3).HeaderCell.Value = paralabel_All(para(2)) + GetParaUnitStr2(para(2))
                ' Columns 4 and 5 get no header on these models, and DrawList leaves their cells
                ' empty.
                Dgv_ANA.Columns(4).HeaderCell.Value = ""
                Dgv_ANA.Columns(5).HeaderCell.Value = ""

                ' The sweep value shows two to four decimals, so 1000.5 appears as 1000.50 and
                ' 12.34567 as 12.3457; the rows themselves are cleared only after all columns are
                ' styled.
                Dgv_ANA.Columns(0).DefaultCellStyle.Format = "D"
                '掃引データフォーマット
                Dgv_ANA.Columns(1).DefaultCellStyle.Format = "0.00##"
                '測定結果
                Dgv_ANA.Columns(2).DefaultCellStyle.Format = "0.0000########"
                Dgv_ANA.Columns(3).DefaultCellStyle.Format = "0.0000########"

                Dgv_ANA.Columns(0).DefaultCellStyle.FormatProvider = System.Globalization.CultureInfo.InvariantCulture
                Dgv_ANA.Columns(1).DefaultCellStyle.FormatProvider = System.Globalization.CultureInfo.InvariantCulture
                Dgv_ANA.Columns(2).DefaultCellStyle.FormatProvider = System.Globalization.CultureInfo.InvariantCulture
                Dgv_ANA.Columns(3).DefaultCellStyle.FormatProvider = System.Globalization.CultureInfo.InvariantCulture
        End Select

        Dgv_ANA.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Copies Variable.SweepMeas into the grid, one row per configured point (k rows, not
    ''' sweepcount), numbering rows from 1. On models other than 6, column 3 holds para2, which
    ''' carries the para(2) trace.
    ''' </summary>
    Private Sub DrawList()
        Dim k As Integer, i As Integer

        InitList()
        Select Case Model
            Case 6
                k = Sweep_IM7580(Sweep.main_source).sweep_num
            Case Else
                k = Sweep.sweep_num
        End Select

        For i = 0 To k - 1
            ' InitList has just emptied the grid, so the row added here has index i and the
            ' Item(column, i) writes land on it. Adding to a grid that had not been emptied would
            ' put the values in the wrong rows.
            Dgv_ANA.Rows.Add()
            Dgv_ANA.Item(0, i).Value = i + 1
            Dgv_ANA.Item(1, i).Value = Variable.SweepMeas(i).point
            Dgv_ANA.Item(2, i).Value = Variable.SweepMeas(i).para1
            Dgv_ANA.Item(3, i).Value = Variable.SweepMeas(i).para2
            Select Case Model
                Case 6
                    Dgv_ANA.Item(4, i).Value = Variable.SweepMeas(i).para3
                    Dgv_ANA.Item(5, i).Value = Variable.SweepMeas(i).para4
            End Select
        Next
    End Sub

    ''' <summary>
    ''' ExecAutoscale runs before CalcGraphPosY, which sets the Y ranges from the min/max recorded
    ''' by the last DrawGraph. Pressed before any trigger, sweepcount is 0 and CalcGraphPosY changes
    ''' nothing.
    ''' </summary>
    Private Sub Btn_ANA_scale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ANA_scale.Click
        ExecAutoscale()

        CalcGraphPosY()
    End Sub

    ''' <summary>
    ''' The selected tab picks the output: tab 0 saves the chart as an image, and any other tab
    ''' writes the list data. The Save As menu item uses the same rule.
    ''' </summary>
    Private Sub Btn_ANA_save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ANA_save.Click
        If Tab_ANA.SelectedIndex = 0 Then
            SaveGraph()
        Else
            SaveList()
        End If
    End Sub

    ''' <summary>
    ''' Closing raises FormClosed, which restores the measurement selection captured at load.
    ''' </summary>
    Private Sub Btn_ANA_mode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ANA_mode.Click
        Close()
    End Sub

    Private Sub Btn_ANA_set_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ANA_set.Click
        ' The settings dialog is shown modally, so this form waits until it is closed.
        Form_Analyzer_Set.ShowDialog()
    End Sub

    ''' <summary>
    ''' One measurement cycle, in order: trigger, lock the controls, read and parse the reply,
    ''' redraw the graph, refill the list, unlock the controls. DrawGraph and DrawList both read the
    ''' buffer GetMeasureData has just filled, so they must follow it. The wait cursor covers the
    ''' whole cycle, and the previous cursor is restored afterwards.
    ''' </summary>
    Private Sub Btn_ANA_trig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ANA_trig.Click
        Dim mcsr As System.Windows.Forms.Cursor

        mcsr = Cursor
        Cursor = Cursors.WaitCursor

        ExecTrg(0)
        EnabledMeas()
        GetMeasureData()
        DrawGraph()
        DrawList()
        EnabledIdle()

        Cursor = mcsr
    End Sub

    ''' <summary>
    ''' Reads one reply with GetMeasure and splits it at commas into a flat list: for each point,
    ''' the sweep value, then one value per selected slot (para entry nonzero) in slot order. For
    ''' example, Model 6 with para(0) and para(2) selected, source 0, and reply
    ''' "1000000,0.5,12,2000000,0.6,13" gives points 1.0 and 2.0, para1 0.5 and 0.6, para3 12 and
    ''' 13, and sweepcount 2. With k = 3 the third pass finds no tokens left and stops.
    ''' </summary>
    Private Sub GetMeasureData()
        Dim ret As String
        Dim s_meas() As String
        Dim i As Integer, k As Integer
        Dim skip_flg As Boolean
        Dim j As Integer

        ' The buffer is cleared first so slots this reply does not fill hold 0 rather than values
        ' from an earlier sweep.
        InitSweepMeas()

        ret = ""
        ' ret is filled by GetMeasure and read only after the call; an empty ret still splits into
        ' a single empty element.
        GetMeasure(ret)
        s_meas = ret.Split(",")
        Select Case Model
            Case 6
                k = Sweep_IM7580(Sweep.main_source).sweep_num
            Case Else
                k = Sweep.sweep_num
        End Select
        ' sweepcount counts points whose sweep value was read; j is the running token index,
        ' shared across all points.
        sweepcount = 0
        j = 0

        For i = 0 To k - 1
            ' A reply shorter than expected ends the loop here, leaving sweepcount at the number
            ' of points already started.
            If j >= s_meas.Length Then
                '最終点が取得できない場合
                Exit For
            End If

            Variable.SweepMeas(i).point = StringExtensions.StringToDouble(s_meas(j), skip_flg)
            j = j + 1
            ' Incremented as soon as the sweep value is read, so a point whose result tokens are
            ' missing still counts, with its results set to 0 below.
            sweepcount = sweepcount + 1
            ' 単位補正
            Select Case Model
                ' Unit conversion for Model 6 only: source 0 divides by 1000000 (1500000 becomes
                ' 1.5), sources 2 and 3 multiply by 1000 (0.25 becomes 250), and source 1 is kept
                ' as read. Other models store the raw value.
                Case 6
                    Select Case Sweep.main_source
                        Case 0
                            '周波数の場合、MHzに丸める
                            Variable.SweepMeas(i).point = Variable.SweepMeas(i).point / 1000000
                        Case 2
                            'Bias
                            Variable.SweepMeas(i).point = Variable.SweepMeas(i).point * 1000
                        Case 3
                            '時間の場合、msecに丸める
                            Variable.SweepMeas(i).point = Variable.SweepMeas(i).point * 1000.0#
                    End Select

                    ' A selected slot consumes the next token. An unselected slot, or one reached
                    ' after the tokens run out, is set to 0 and consumes nothing. The order of
                    ' these tests must match the column order of the reply, slot 0 first.
                    If para(0) AndAlso j < s_meas.Length Then
                        Variable.SweepMeas(i).para1 = StringExtensions.StringToDouble(s_meas(j), skip_flg)
                        j = j + 1
                    Else
                        Variable.SweepMeas(i).para1 = 0.0#
                    End If

                    If para(1) AndAlso j < s_meas.Length Then
                        Variable.SweepMeas(i).para2 = StringExtensions.StringToDouble(s_meas(j), skip_flg)
                        j = j + 1
                    Else
                        Variable.SweepMeas(i).para2 = 0.0#
                    End If

                    If para(2) AndAlso j < s_meas.Length Then
                        Variable.SweepMeas(i).para3 = StringExtensions.StringToDouble(s_meas(j), skip_flg)
                        j = j + 1
                    Else
                        Variable.SweepMeas(i).para3 = 0.0#
                    End If

                    If para(3) AndAlso j < s_meas.Length Then
                        Variable.SweepMeas(i).para4 = StringExtensions.StringToDouble(s_meas(j), skip_flg)
                        j = j + 1
                    Else
                        Variable.SweepMeas(i).para4 = 0.0#
                    End If

                Case Else
                    ' Other models read only para(0) and para(2), storing them in para1 and para2.
                    If para(0) AndAlso j < s_meas.Length Then
                        Variable.SweepMeas(i).para1 = StringExtensions.StringToDouble(s_meas(j), skip_flg)
                        j = j + 1
                    Else
                        Variable.SweepMeas(i).para1 = 0.0#
                    End If

                    If para(2) AndAlso j < s_meas.Length Then
                        Variable.SweepMeas(i).para2 = StringExtensions.StringToDouble(s_meas(j), skip_flg)
                        j = j + 1
                    Else
                        Variable.SweepMeas(i).para2 = 0.0#
                    End If
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Sets explicit Y ranges, once per selected trace, from the min/max that DrawGraph recorded. A
    ''' logarithmic axis whose data CheckMinus rejects is made linear first, without a message.
    ''' Linear axes get a tenth of the span added on each side; logarithmic axes get
    ''' AUTOSCALE_MARGIN of the extremes, with GRAPH_MINIMUM as floor. A range is written only when
    ''' the computed maximum exceeds the minimum; otherwise the axis keeps its current range.
    ''' </summary>
    Private Sub CalcGraphPosY()
        Dim para_space As Double
        Dim para_min As Double
        Dim para_max As Double
        Dim interval As Double

        ' Without results nothing changes, and the axes keep the automatic ranges left by
        ' DrawGraph or ResetGraphset.
        If sweepcount > 0 Then
            Select Case Model
                Case 6
                    ' Each block starts space, minimum and maximum from 0, so a branch that
                    ' assigns only one bound leaves the other at 0.
                    If para(0) Then
                        para_space = 0.0#
                        para_min = 0.0#
                        para_max = 0.0#
                        If Chart1.ChartAreas("ChartArea1").AxisY.IsLogarithmic Then
                            If CheckMinus(0) = False Then
                                Chart1.ChartAreas("ChartArea1").AxisY.IsLogarithmic = False
                            End If
                        End If
                        If Chart1.ChartAreas("ChartArea1").AxisY.IsLogarithmic = False Then
                            ' The linear margin is a tenth of the span, so 2 to 12 gives 1 to 13.
                            ' With equal values it is a tenth of the value: 5 and 5 give 4.5 to
                            ' 5.5. For 0 and 0 there is no margin, the maximum equals the minimum,
                            ' and the axis is left alone. For -5 and -5 the result is -5.5 over
                            ' -4.5, reversed, which the check below also skips.
                            If para1_max > para1_min Then
                                para_space = (para1_max - para1_min) / 10.0#
                            Else
                                para_space = para1_max / 10.0#
                            End If
                            para_max = para1_max + para_space
                            para_min = para1_min - para_space
                        Else
                            ' Logarithmic with one distinct value: 40 percent of that value is
                            ' added on each side, so 5 gives 3 to 7, and a lower bound at or below
                            ' 0 becomes GRAPH_MINIMUM.
                            If Not (para1_max > para1_min) Then
                                para_space = para1_max * AUTOSCALE_MARGIN
                                para_max = para1_max + para_space
                                para_min = para1_min - para_space
                                If para_min <= 0.0# Then
                                    para_min = GRAPH_MINIMUM
                                End If
                            Else
                                ' Logarithmic with a spread: the top becomes 1.4 times the maximum
                                ' and the bottom 0.6 times the minimum, each only when that
                                ' extreme is positive, so 2 and 50 give 1.2 to 70. A non-positive
                                ' minimum leaves the bottom at its starting 0.
                                If para1_max > 0.0# Then
                                    para_space = para1_max * AUTOSCALE_MARGIN
                                    para_max = para1_max + para_space
                                End If
                                If para1_min > 0.0# Then
                                    para_space = para1_min * AUTOSCALE_MARGIN
                                    para_min = para1_min - para_space
                                    If para_min <= 0.0# Then
                                        para_min = GRAPH_MINIMUM
                                    End If
                                End If
                            End If
                        End If

                        ' Only a proper range is applied. On a logarithmic axis the interval
                        ' becomes 0.1 when the whole-number part of the range is at most 10, and 0
                        ' for automatic spacing otherwise: 1.2 to 3 gives Floor(1.8) = 1 and 0.1,
                        ' while 1.2 to 70 gives 68 and 0. Linear axes keep the interval DrawGraph
                        ' set.
                        If para_max > para_min Then
                            Chart1.ChartAreas("ChartArea1").AxisY.Maximum = para_max
                            Chart1.ChartAreas("ChartArea1").AxisY.Minimum = para_min
                            If Chart1.ChartAreas("ChartArea1").AxisY.IsLogarithmic Then
                                interval = 0.0#
                                If Math.Floor(para_max - para_min) <= 10.0# Then
                                    interval = 0.1
                                End If
                                Chart1.ChartAreas("ChartArea1").AxisY.Interval = interval
                            End If
                        End If

                    End If

                    ' para(1) is checked on ChartArea2, but its range and interval are applied to
                    ' ChartArea3 as well, keeping the two areas aligned; para(3) below does the
                    ' same on the Y2 axes.
                    If para(1) Then
                        para_space = 0.0#
                        para_min = 0.0#
                        para_max = 0.0#
                        If Chart1.ChartAreas("ChartArea2").AxisY.IsLogarithmic Then
                            If CheckMinus(1) = False Then
                                Chart1.ChartAreas("ChartArea2").AxisY.IsLogarithmic = False
                                Chart1.ChartAreas("ChartArea3").AxisY.IsLogarithmic = False
                            End If
                        End If
                        If Chart1.ChartAreas("ChartArea2").AxisY.IsLogarithmic = False Then
                            If para2_max > para2_min Then
                                para_space = (para2_max - para2_min) / 10.0#
                            Else
                                para_space = para2_max / 10.0#
                            End If
                            para_max = para2_max + para_space
                            para_min = para2_min - para_space
                        Else
                            If Not (para2_max > para2_min) Then
                                para_space = para2_max * AUTOSCALE_MARGIN
                                para_max = para2_max + para_space
                                para_min = para2_min - para_space
                                If para_min <= 0.0# Then
                                    para_min = GRAPH_MINIMUM
                                End If
                            Else
                                If para2_max > 0.0# Then
                                    para_space = para2_max * AUTOSCALE_MARGIN
                                    para_max = para2_max + para_space
                                End If
                                If para2_min > 0.0# Then
                                    para_space = para2_min * AUTOSCALE_MARGIN
                                    para_min = para2_min - para_space
                                    If para_min <= 0.0# Then
                                        para_min = GRAPH_MINIMUM
                                    End If
                                End If
                            End If
                        End If

                        If para_max > para_min Then
                            Chart1.ChartAreas("ChartArea2").AxisY.Maximum = para_max
                            Chart1.ChartAreas("ChartArea2").AxisY.Minimum = para_min
                            Chart1.ChartAreas("ChartArea3").AxisY.Maximum = para_max
                            Chart1.ChartAreas("ChartArea3").AxisY.Minimum = para_min
                            If Chart1.ChartAreas("ChartArea2").AxisY.IsLogarithmic Then
                                interval = 0.0#
                                If Math.Floor(para_max - para_min) <= 10.0# Then
                                    interval = 0.1
                                End If
                                Chart1.ChartAreas("ChartArea2").AxisY.Interval = interval
                                Chart1.ChartAreas("ChartArea3").AxisY.Interval = interval
                            End If
                        End If
                    End If

                    If para(2) Then
                        para_space = 0.0#
                        para_min = 0.0#
                        para_max = 0.0#
                        If Chart1.ChartAreas("ChartArea1").AxisY2.IsLogarithmic Then
                            If CheckMinus(2) = False Then
                                Chart1.ChartAreas("ChartArea1").AxisY2.IsLogarithmic = False
                            End If
                        End If
                        If Chart1.ChartAreas("ChartArea1").AxisY2.IsLogarithmic = False Then
                            If para3_max > para3_min Then
                                para_space = (para3_max - para3_min) / 10.0#
                            Else
                                para_space = para3_max / 10.0#
                            End If
                            para_max = para3_max + para_space
                            para_min = para3_min - para_space
                        Else
                            If Not (para3_max > para3_min) Then
                                para_space = para3_max * AUTOSCALE_MARGIN
                                para_max = para3_max + para_space
                                para_min = para3_min - para_space
                                If para_min <= 0.0# Then
                                    para_min = GRAPH_MINIMUM
                                End If
                            Else
                                If para3_max > 0.0# Then
                                    para_space = para3_max * AUTOSCALE_MARGIN
                                    para_max = para3_max + para_space
                                End If
                                If para3_min > 0.0# Then
                                    para_space = para3_min * AUTOSCALE_MARGIN
                                    para_min = para3_min - para_space
                                    If para_min <= 0.0# Then
                                        para_min = GRAPH_MINIMUM
                                    End If
                                End If
                            End If
                        End If

                        If para_max > para_min Then
                            Chart1.ChartAreas("ChartArea1").AxisY2.Maximum = para_max
                            Chart1.ChartAreas("ChartArea1").AxisY2.Minimum = para_min
                            If Chart1.ChartAreas("ChartArea1").AxisY2.IsLogarithmic Then
                                interval = 0.0#
                                If Math.Floor(para_max - para_min) <= 10.0# Then
                                    interval = 0.1
                                End If
                                Chart1.ChartAreas("ChartArea1").AxisY2.Interval = interval
                            End If
                        End If
                    End If

                    If para(3) Then
                        para_space = 0.0#
                        para_min = 0.0#
                        para_max = 0.0#
                        If Chart1.ChartAreas("ChartArea2").AxisY2.IsLogarithmic Then
                            If CheckMinus(3) = False Then
                                Chart1.ChartAreas("ChartArea2").AxisY2.IsLogarithmic = False
                                Chart1.ChartAreas("ChartArea3").AxisY2.IsLogarithmic = False
                            End If
                        End If
                        If Chart1.ChartAreas("ChartArea2").AxisY2.IsLogarithmic = False Then
                            If para4_max > para4_min Then
                                para_space = (para4_max - para4_min) / 10.0#
                            Else
                                para_space = para4_max / 10.0#
                            End If
                            para_max = para4_max + para_space
                            para_min = para4_min - para_space
                        Else
                            If Not (para4_max > para4_min) Then
                                para_space = para4_max * AUTOSCALE_MARGIN
                                para_max = para4_max + para_space
                                para_min = para4_min - para_space
                                If para_min <= 0.0# Then
                                    para_min = GRAPH_MINIMUM
                                End If
                            Else
                                If para4_max > 0.0# Then
                                    para_space = para4_max * AUTOSCALE_MARGIN
                                    para_max = para4_max + para_space
                                End If
                                If para4_min > 0.0# Then
                                    para_space = para4_min * AUTOSCALE_MARGIN
                                    para_min = para4_min - para_space
                                    If para_min <= 0.0# Then
                                        para_min = GRAPH_MINIMUM
                                    End If
                                End If
                            End If
                        End If

                        If para_max > para_min Then
                            Chart1.ChartAreas("ChartArea2").AxisY2.Maximum = para_max
                            Chart1.ChartAreas("ChartArea2").AxisY2.Minimum = para_min
                            Chart1.ChartAreas("ChartArea3").AxisY2.Maximum = para_max
                            Chart1.ChartAreas("ChartArea3").AxisY2.Minimum = para_min
                            If Chart1.ChartAreas("ChartArea2").AxisY2.IsLogarithmic Then
                                interval = 0.0#
                                If Math.Floor(para_max - para_min) <= 10.0# Then
                                    interval = 0.1
                                End If
                                Chart1.ChartAreas("ChartArea2").AxisY2.Interval = interval
                                Chart1.ChartAreas("ChartArea3").AxisY2.Interval = interval
                            End If
                        End If
                    End If
                ' Other models handle two traces on ChartArea1. para(2)'s values live in para2_min
                ' and para2_max, and its CheckMinus slot is 1, matching DrawGraph.
                Case Else
                    If para(0) Then
                        para_space = 0.0#
                        para_min = 0.0#
                        para_max = 0.0#
                        If Chart1.ChartAreas("ChartArea1").AxisY.IsLogarithmic Then
                            If CheckMinus(0) = False Then
                                Chart1.ChartAreas("ChartArea1").AxisY.IsLogarithmic = False
                            End If
                        End If
                        If Chart1.ChartAreas("ChartArea1").AxisY.IsLogarithmic = False Then
                            If para1_max > para1_min Then
                                para_space = (para1_max - para1_min) / 10.0#
                            Else
                                para_space = para1_max / 10.0#
                            End If
                            para_max = para1_max + para_space
                            para_min = para1_min - para_space
                        Else
                            If Not (para1_max > para1_min) Then
                                para_space = para1_max * AUTOSCALE_MARGIN
                                para_max = para1_max + para_space
                                para_min = para1_min - para_space
                                If para_min <= 0.0# Then
                                    para_min = GRAPH_MINIMUM
                                End If
                            Else
                                If para1_max > 0.0# Then
                                    para_space = para1_max * AUTOSCALE_MARGIN
                                    para_max = para1_max + para_space
                                End If
                                If para1_min > 0.0# Then
                                    para_space = para1_min * AUTOSCALE_MARGIN
                                    para_min = para1_min - para_space
                                    If para_min <= 0.0# Then
                                        para_min = GRAPH_MINIMUM
                                    End If
                                End If
                            End If
                        End If

                        If para_max > para_min Then
                            Chart1.ChartAreas("ChartArea1").AxisY.Maximum = para_max
                            Chart1.ChartAreas("ChartArea1").AxisY.Minimum = para_min
                            If Chart1.ChartAreas("ChartArea1").AxisY.IsLogarithmic Then
                                interval = 0.0#
                                If Math.Floor(para_max - para_min) <= 10.0# Then
                                    interval = 0.1
                                End If
                                Chart1.ChartAreas("ChartArea1").AxisY.Interval = interval
                            End If
                        End If

                    End If

                    If para(2) Then
                        para_space = 0.0#
                        para_min = 0.0#
                        para_max = 0.0#
                        If Chart1.ChartAreas("ChartArea1").AxisY2.IsLogarithmic Then
                            If CheckMinus(1) = False Then
                                Chart1.ChartAreas("ChartArea1").AxisY2.IsLogarithmic = False
                            End If
                        End If
                        If Chart1.ChartAreas("ChartArea1").AxisY2.IsLogarithmic = False Then
                            If para2_max > para2_min Then
                                para_space = (para2_max - para2_min) / 10.0#
                            Else
                                para_space = para2_max / 10.0#
                            End If
                            para_max = para2_max + para_space
                            para_min = para2_min - para_space
                        Else
                            If Not (para2_max > para2_min) Then
                                para_space = para2_max * AUTOSCALE_MARGIN
                                para_max = para2_max + para_space
                                para_min = para2_min - para_space
                                If para_min <= 0.0# Then
                                    para_min = GRAPH_MINIMUM
                                End If
                            Else
                                If para2_max > 0.0# Then
                                    para_space = para2_max * AUTOSCALE_MARGIN
                                    para_max = para2_max + para_space
                                End If
                                If para2_min > 0.0# Then
                                    para_space = para2_min * AUTOSCALE_MARGIN
                                    para_min = para2_min - para_space
                                    If para_min <= 0.0# Then
                                        para_min = GRAPH_MINIMUM
                                    End If
                                End If
                            End If
                        End If

                        If para_max > para_min Then
                            Chart1.ChartAreas("ChartArea1").AxisY2.Maximum = para_max
                            Chart1.ChartAreas("ChartArea1").AxisY2.Minimum = para_min
                            If Chart1.ChartAreas("ChartArea1").AxisY2.IsLogarithmic Then
                                interval = 0.0#
                                If Math.Floor(para_max - para_min) <= 10.0# Then
                                    interval = 0.1
                                End If
                                Chart1.ChartAreas("ChartArea1").AxisY2.Interval = interval
                            End If
                        End If
                    End If

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Writes the list as comma-separated text through OutputData: a header line, then one line per
    ''' configured point when a sweep has results. Only slots with a nonzero para entry get a
    ''' column, in slot order, and values use the same format strings as the grid. CloseStream is
    ''' called only when OpenStream succeeded.
    ''' </summary>
    Private Sub SaveList()
        Dim s_line As String
        Dim i As Integer

        s_line = ""

        '測定データ出力先をオープンする
        If OutputData.OpenStream(2) Then
            s_line = "No."
            Select Case Model
                Case 6
                    s_line = s_line & "," & sweepmainStr_IM7580(Sweep.main_source) & "(" & sweepmainunitStr_IM7580(Sweep.main_source) & ")"
                    ' Header columns carry the label without the unit suffix the grid headers
                    ' have. Each column appears only when its para entry is nonzero, and the data
                    ' rows use the same tests, so header and rows stay aligned.
                    If para(0) <> 0 Then s_line = s_line & "," & paralabel_Ana_IM7580(para(0))
                    If para(1) <> 0 Then s_line = s_line & "," & paralabel_Ana_IM7580(para(1))
                    If para(2) <> 0 Then s_line = s_line & "," & paralabel_Ana_IM7580(para(2))
                    If para(3) <> 0 Then s_line = s_line & "," & paralabel_Ana_IM7580(para(3))
                Case Else
                    s_line = s_line & "," & sweepmainStr(Sweep.main_source) & "(" & sweepmainunitStr(Sweep.main_source) & ")"
                    If para(0) <> 0 Then s_line = s_line & "," & paralabel_All(para(0))
                    If para(2) <> 0 Then s_line = s_line & "," & paralabel_All(para(2))
            End Select
            OutputData.OutputStreamLine(s_line)

            ' With no results the file gets the header line only.
            If sweepcount > 0 Then
                Select Case Model
                    Case 6
                        ' Rows run over all configured points, not only sweepcount, so slots the
                        ' last reply did not reach are written as zeros.
                        For i = 0 To Sweep_IM7580(Sweep.main_source).sweep_num - 1
                            s_line = ValueToString(i + 1, "D")
                            ' Decimal counts per source match InitList's column formats, so the
                            ' file shows the same digits as the grid.
                            Select Case Sweep.main_source
                                Case 0 'Frequency
                                    '測定結果
                                    s_line = s_line & "," & ValueToString(Variable.SweepMeas(i).point, "F4")
                                Case 1 'Level
                                    '測定結果
                                    s_line = s_line & "," & ValueToString(Variable.SweepMeas(i).point, "F1")
                                Case 2 'DC_Bias
                                    '測定結果
                                    s_line = s_line & "," & ValueToString(Variable.SweepMeas(i).point, "F0")
                                Case 3 'Time
                                    '測定結果
                                    s_line = s_line & "," & ValueToString(Variable.SweepMeas(i).point, "F2")
                            End Select
                            If para(0) <> 0 Then
                                s_line = s_line & "," & ValueToString(Variable.SweepMeas(i).para1, "0.0000########")
                            End If
                            If para(1) <> 0 Then
                                s_line = s_line & "," & ValueToString(Variable.SweepMeas(i).para2, "0.0000########")
                            End If
                            If para(2) <> 0 Then
                                s_line = s_line & "," & ValueToString(Variable.SweepMeas(i).para3, "0.0000########")
                            End If
                            If para(3) <> 0 Then
                                s_line = s_line & "," & ValueToString(Variable.SweepMeas(i).para4, "0.0000########")
                            End If
                            OutputData.OutputStreamLine(s_line)
                        Next
                    Case Else
                        For i = 0 To Sweep.sweep_num - 1
                            s_line = ValueToString(i + 1, "D")
                            '掃引データフォーマット
                            s_line = s_line & "," & ValueToString(Variable.SweepMeas(i).point, "0.00##")

                            If para(0) <> 0 Then
                                s_line = s_line & "," & ValueToString(Variable.SweepMeas(i).para1, "0.0000########")
                            End If
                            If para(2) <> 0 Then
                                s_line = s_line & "," & ValueToString(Variable.SweepMeas(i).para2, "0.0000########")
                            End If
                            OutputData.OutputStreamLine(s_line)
                        Next
                End Select
            End If
            'データ出力あったら（最後にまとめて）
            OutputData.CloseStream()
        End If
    End Sub

    ''' <summary>
    ''' Asks for a file name, defaulting to the current local time in the pattern
    ''' yyyy-MM-dd_HH-mm-ss, and writes Chart1 in the format of the chosen filter. Nothing is
    ''' written when the dialog is cancelled or when a tab other than 0 is selected.
    ''' </summary>
    Private Sub SaveGraph()
        Dim saveas As String
        Dim filename As String
        Dim d_time As Date, s_time As String
        Dim imf As ChartImageFormat

        saveas = ""

        d_time = Date.Now
        s_time = ValueToString(d_time, "yyyy-MM-dd_HH-mm-ss")
        ' The filter order fixes the FilterIndex values, which count from 1: 1 BMP, 2 JPEG, 3 GIF,
        ' 4 PNG. Reordering the list requires reordering the Select Case below. The image format
        ' follows the chosen filter, not the extension typed.
        SaveFileDialog.Filter = "BMP (*.bmp)|*.bmp|JPEG (*.jpg)|*.jpg|GIF (*.gif)|*.gif|PNG (*.png)|*.png"
        SaveFileDialog.Title = My.Resources.Saveas
        SaveFileDialog.FileName = s_time
        If SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            filename = SaveFileDialog.FileName
            saveas = filename

            If Tab_ANA.SelectedIndex = 0 Then
                Select Case SaveFileDialog.FilterIndex
                    Case 1
                        imf = ChartImageFormat.Bmp
                    Case 2
                        imf = ChartImageFormat.Jpeg
                    Case 3
                        imf = ChartImageFormat.Gif
                    Case 4
                        imf = ChartImageFormat.Png
                End Select
                Chart1.SaveImage(saveas, imf)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same routing as the save button: tab 0 saves the chart image, and any other tab writes the
    ''' list.
    ''' </summary>
    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        If Tab_ANA.SelectedIndex = 0 Then
            SaveGraph()
        Else
            SaveList()
        End If
    End Sub

    ''' <summary>
    ''' Closing raises FormClosed, which restores the saved measurement selection.
    ''' </summary>
    Private Sub ExitAnalyzerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitAnalyzerToolStripMenuItem.Click
        Close()
    End Sub

    Private Sub GraphSetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraphSetToolStripMenuItem.Click
        ' The graph settings dialog is shown modally.
        Form_Analyzer_Graph.ShowDialog()
    End Sub

    ''' <summary>
    ''' Re-enables the five buttons and three menu items that EnabledMeas disables. The two methods
    ''' must name the same controls, or one would stay locked after a measurement.
    ''' </summary>
    Private Sub EnabledIdle()
        Btn_ANA_mode.Enabled = True
        Btn_ANA_set.Enabled = True
        Btn_ANA_scale.Enabled = True
        Btn_ANA_save.Enabled = True
        Btn_ANA_trig.Enabled = True

        SaveAsToolStripMenuItem.Enabled = True
        ExitAnalyzerToolStripMenuItem.Enabled = True
        GraphSetToolStripMenuItem.Enabled = True
    End Sub

    ''' <summary>
    ''' Locks every button and menu item that could start another measurement, change settings,
    ''' close the form or save while a measurement cycle runs.
    ''' </summary>
    Private Sub EnabledMeas()
        Btn_ANA_mode.Enabled = False
        Btn_ANA_set.Enabled = False
        Btn_ANA_scale.Enabled = False
        Btn_ANA_save.Enabled = False
        Btn_ANA_trig.Enabled = False

        SaveAsToolStripMenuItem.Enabled = False
        ExitAnalyzerToolStripMenuItem.Enabled = False
        GraphSetToolStripMenuItem.Enabled = False
    End Sub

    ''' <summary>
    ''' Fills the tooltip of the hovered data point with its trace label, its Y value to four to
    ''' twelve decimals, and its unit. The hit test's PointIndex indexes the hovered series' own
    ''' Points, and the series-to-slot mapping matches InitGraph. Series5 and Series6 have no
    ''' branch, so hovering them sets no text.
    ''' </summary>
    Private Sub Chart1_GetToolTipText(ByVal sender As Object, ByVal e As System.Windows.Forms.DataVisualization.Charting.ToolTipEventArgs) Handles Chart1.GetToolTipText
        Dim h As Integer
        Dim dp As DataPoint

        If e.HitTestResult.ChartElementType = ChartElementType.DataPoint Then
            h = e.HitTestResult.PointIndex
            dp = e.HitTestResult.Series.Points(h)
            Select Case Model
                Case 6
                    If e.HitTestResult.Series.Name = "Series1" Then
                        e.Text = paralabel_Ana_IM7580(para(0)) + " : " + StringExtensions.ValueToString(dp.YValues(0), "0.0000########") + GetParaUnitStr2(para(0))
                    ElseIf e.HitTestResult.Series.Name = "Series3" Then
                        e.Text = paralabel_Ana_IM7580(para(1)) + " : " + StringExtensions.ValueToString(dp.YValues(0), "0.0000########") + GetParaUnitStr2(para(1))
                    ElseIf e.HitTestResult.Series.Name = "Series2" Then
                        e.Text = paralabel_Ana_IM7580(para(2)) + " : " + StringExtensions.ValueToString(dp.YValues(0), "0.0000########") + GetParaUnitStr2(para(2))
                    ElseIf e.HitTestResult.Series.Name = "Series4" Then
                        e.Text = paralabel_Ana_IM7580(para(3)) + " : " + StringExtensions.ValueToString(dp.YValues(0), "0.0000########") + GetParaUnitStr2(para(3))
                    End If
                Case Else
                    If e.HitTestResult.Series.Name = "Series1" Then
                        e.Text = paralabel_All(para(0)) + " : " + StringExtensions.ValueToString(dp.YValues(0), "0.0000########") + GetParaUnitStr2(para(0))
                    ElseIf e.HitTestResult.Series.Name = "Series2" Then
                        e.Text = paralabel_All(para(2)) + " : " + StringExtensions.ValueToString(dp.YValues(0), "0.0000########") + GetParaUnitStr2(para(2))
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Writes the values nearest the cursor to Trace output only. Series are taken by name:
    ''' Series(n) by position would follow the Designer order (Series3 first), not the names.
    ''' </summary>
    Private Sub Chart1_CursorPositionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataVisualization.Charting.CursorEventArgs) Handles Chart1.CursorPositionChanged
        Dim dp As DataPoint

        ' A NaN position means the cursor was cleared, so nothing is written.
        If Double.IsNaN(e.NewPosition) = False Then
            Select Case Model
                Case 6
                    If Chart1.Series("Series1").Enabled Then
                        ' Only enabled series are searched, and when SearchNearlyDataPoint returns
                        ' Nothing that trace is skipped; the other enabled traces follow the same
                        ' pattern below.
                        dp = Functions.SearchNearlyDataPoint(Chart1.Series("Series1").Points, e.NewPosition)
                        If dp IsNot Nothing Then
                            Trace.WriteLine(paralabel_Ana_IM7580(para(0)) + " : " + StringExtensions.ValueToString(dp.YValues(0), "0.0000########") + GetParaUnitStr2(para(0)))
                        End If
                    End If

                    If Chart1.Series("Series3").Enabled Then
                        dp = Functions.SearchNearlyDataPoint(Chart1.Series("Series3").Points, e.NewPosition)
                        If dp IsNot Nothing Then
                            Trace.WriteLine(paralabel_Ana_IM7580(para(1)) + " : " + StringExtensions.ValueToString(dp.YValues(0), "0.0000########") + GetParaUnitStr2(para(1)))
                        End If
                    End If

                    If Chart1.Series("Series2").Enabled Then
                        dp = Functions.SearchNearlyDataPoint(Chart1.Series("Series2").Points, e.NewPosition)
                        If dp IsNot Nothing Then
                            Trace.WriteLine(paralabel_Ana_IM7580(para(2)) + " : " + StringExtensions.ValueToString(dp.YValues(0), "0.0000########") + GetParaUnitStr2(para(2)))
                        End If
                    End If

                    If Chart1.Series("Series4").Enabled Then
                        dp = Functions.SearchNearlyDataPoint(Chart1.Series("Series4").Points, e.NewPosition)
                        If dp IsNot Nothing Then
                            Trace.WriteLine(paralabel_Ana_IM7580(para(3)) + " : " + StringExtensions.ValueToString(dp.YValues(0), "0.0000########") + GetParaUnitStr2(para(3)))
                        End If
                    End If
                Case Else
                    If Chart1.Series("Series1").Enabled Then
                        dp = Functions.SearchNearlyDataPoint(Chart1.Series("Series1").Points, e.NewPosition)
                        If dp IsNot Nothing Then
                            Trace.WriteLine(paralabel_All(para(0)) + " : " + StringExtensions.ValueToString(dp.YValues(0), "0.0000########") + GetParaUnitStr2(para(0)))
                        End If
                    End If

                    If Chart1.Series("Series2").Enabled Then
                        dp = Functions.SearchNearlyDataPoint(Chart1.Series("Series2").Points, e.NewPosition)
                        If dp IsNot Nothing Then
                            Trace.WriteLine(paralabel_All(para(2)) + " : " + StringExtensions.ValueToString(dp.YValues(0), "0.0000########") + GetParaUnitStr2(para(2)))
                        End If
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Model 6 only: a zoom or scroll on ChartArea1's X axis is copied to ChartArea2 and ChartArea3
    ''' so all areas show the same X window; position 10 with size 5 zooms both to 10 to 15. A NaN
    ''' position or size means the view was reset, so the other two are reset as well. Nothing
    ''' happens unless Series3 or Series4 is shown, and changes made on ChartArea2 are not copied
    ''' back.
    ''' </summary>
    Private Sub Chart1_AxisViewChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataVisualization.Charting.ViewEventArgs) Handles Chart1.AxisViewChanged
        Select Case Model
            Case 6
                If e.ChartArea.Name = "ChartArea1" Then
                    If Chart1.Series("Series3").Enabled Or Chart1.Series("Series4").Enabled Then
                        If Double.IsNaN(e.NewPosition) = False And Double.IsNaN(e.NewSize) = False Then
                            Chart1.ChartAreas("ChartArea2").AxisX.ScaleView.Zoom(e.NewPosition, e.NewPosition + e.NewSize)
                            Chart1.ChartAreas("ChartArea3").AxisX.ScaleView.Zoom(e.NewPosition, e.NewPosition + e.NewSize)
                        Else
                            Chart1.ChartAreas("ChartArea2").AxisX.ScaleView.ZoomReset(0)
                            Chart1.ChartAreas("ChartArea3").AxisX.ScaleView.ZoomReset(0)
                        End If
                    End If
                End If
        End Select
    End Sub

    Private Sub Form_Analyzer_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        'アナライザーを抜ける時、必要なら測定データ選択を戻す
        If saveMeasureValid <> "" Then
            ' Written back only when a selection was captured at load, undoing the SetMeasVal("6")
            ' sent during Form_Analyzer_Load.
            Variable_lib.SetMeasVal(saveMeasureValid)
        End If
    End Sub
End Class
