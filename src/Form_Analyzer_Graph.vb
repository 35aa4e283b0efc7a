''' <summary>
''' Lets the user change how the analyzer's chart shows its X axis and each measured parameter:
''' whether it is shown, its series colour, linear or log scale, and its major grid. On load it
''' sizes the layout from Variable.Model and Variable.aplilang. It then copies the current state of
''' Form_Analyzer.Chart1 and Form_Analyzer.disp_para into its combo boxes and colour buttons. Each
''' handler writes its choice straight back to that shared chart or flag array and calls
''' Form_Analyzer.DrawGraph through RedrawGraph, so changes take effect at once. Model 6 drives four
''' parameters across three chart areas, while other models show and drive only the first two, on
''' ChartArea1.
''' </summary>
Public Class Form_Analyzer_Graph
    Private Sub Form_Analyzer_Graph_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.LCR ' Set icon

        '--- Initialize --- '
        ' Disabled while filling, so CanFocus is False in the handlers (Mono: True in Load).
        Me.Enabled = False
        InitFrame()
        InitGraphSet()
        ' Re-enabling only after both fills means only later user changes reach the handlers.
        ' Every combo handler starts by exiting when CanFocus is False, which a disabled form
        ' reports.
        Me.Enabled = True

    End Sub
    ' Initialize Frame
    Private Sub InitFrame()
        Dim apli_lang As String

        ' There are two layouts per model. The taller one for Model 6 reveals the para3 and para4
        ' groups; the shorter one hides them and moves the reset and OK buttons up. English gets a
        ' taller box than Japanese. Any aplilang other than "ja-JP" or "en-US" matches no case and
        ' keeps the designer's size and visibility.
        Select Case Variable.Model ' Change group box size
            Case 6
                apli_lang = Variable.aplilang
                Select Case apli_lang
                    Case "ja-JP"
                        Gbx_ANA_Graph_y.Size = New System.Drawing.Size(365, 334)
                        Gbx_ANA_Graph_para3.Visible = True
                        Gbx_ANA_Graph_para4.Visible = True
                        Btn_ANA_set_reset.Location = New Point(12, 417)
                        Btn_ANA_set_OK.Location = New Point(302, 417)
                        Me.Size = New System.Drawing.Size(398, 480)
                    Case "en-US"
                        Gbx_ANA_Graph_y.Size = New System.Drawing.Size(365, 362)
                        Gbx_ANA_Graph_para3.Visible = True
                        Gbx_ANA_Graph_para4.Visible = True
                        Btn_ANA_set_reset.Location = New Point(12, 452)
                        Btn_ANA_set_OK.Location = New Point(302, 452)
                        Me.Size = New System.Drawing.Size(398, 518)
                End Select

                ' Set meas para visible
                Gbx_ANA_Graph_para1.Enabled = Variable.para(0)
                ' Groups are enabled, not hidden, from the Variable.para flags; under Model 6,
                ' flags 0 to 3 map in order to groups 1 to 4.
                Gbx_ANA_Graph_para2.Enabled = Variable.para(1)
                Gbx_ANA_Graph_para3.Enabled = Variable.para(2)
                Gbx_ANA_Graph_para4.Enabled = Variable.para(3)
            Case Else
                apli_lang = Variable.aplilang
                Select Case apli_lang
                    Case "ja-JP"
                        Gbx_ANA_Graph_y.Size = New System.Drawing.Size(365, 176)
                        Gbx_ANA_Graph_para3.Visible = False
                        Gbx_ANA_Graph_para4.Visible = False
                        Btn_ANA_set_reset.Location = New Point(12, 259)
                        Btn_ANA_set_OK.Location = New Point(302, 259)
                        Me.Size = New System.Drawing.Size(398, 322)
                    Case "en-US"
                        Gbx_ANA_Graph_y.Size = New System.Drawing.Size(365, 191)
                        Gbx_ANA_Graph_para3.Visible = False
                        Gbx_ANA_Graph_para4.Visible = False
                        Btn_ANA_set_reset.Location = New Point(12, 281)
                        Btn_ANA_set_OK.Location = New Point(302, 281)
                        Me.Size = New System.Drawing.Size(398, 347)
                End Select

                ' Set meas para visible
                Gbx_ANA_Graph_para1.Enabled = Variable.para(0)
                Gbx_ANA_Graph_para2.Enabled = Variable.para(2)

        End Select

    End Sub

    ' Initialize GraphSet
    Private Sub InitGraphSet()

        '--- Init X ---'
        Select Case Variable.Model
            ' Throughout this form, index 0 means linear and 1 means logarithmic. The X choice is
            ' read from ChartArea1 only, which the X handler keeps in step with ChartArea2 and
            ' ChartArea3 under Model 6.
            Case 6
                Cbx_ANA_Graph_x_scale.Enabled = True
                If Form_Analyzer.Chart1.ChartAreas("ChartArea1").AxisX.IsLogarithmic = False Then
                    Cbx_ANA_Graph_x_scale.SelectedIndex = 0
                Else
                    Cbx_ANA_Graph_x_scale.SelectedIndex = 1
                End If
            Case Else
                ' When Sweep.main_source is 4, the chart's X axis itself is forced linear and the
                ' combo is locked, so log X can't be picked for that source. Any other source
                ' keeps the current axis setting and leaves the combo usable.
                If Variable.Sweep.main_source = 4 Then
                    ' Variable
                    Form_Analyzer.Chart1.ChartAreas("ChartArea1").AxisX.IsLogarithmic = False
                    Cbx_ANA_Graph_x_scale.Enabled = False
                Else
                    Cbx_ANA_Graph_x_scale.Enabled = True
                End If
                If Form_Analyzer.Chart1.ChartAreas("ChartArea1").AxisX.IsLogarithmic = False Then
                    Cbx_ANA_Graph_x_scale.SelectedIndex = 0
                Else
                    Cbx_ANA_Graph_x_scale.SelectedIndex = 1
                End If

        End Select

        '--- Init Y PARA1 ---'
        Select Case Variable.Model
            ' Model 6 mapping: para1 is Series1 on ChartArea1.AxisY, para2 is Series3 on
            ' ChartArea2.AxisY, para3 is Series2 on ChartArea1.AxisY2, and para4 is Series4 on
            ' ChartArea2.AxisY2. View index 0 means shown and grid index 0 means grid on. The
            ' handlers below use the same mapping, so changing one side needs the other changed
            ' too.
            Case 6
                ' view
                If Form_Analyzer.disp_para(0) = True Then
                    Cbx_ANA_Graph_y_para1_view.SelectedIndex = 0
                Else
                    Cbx_ANA_Graph_y_para1_view.SelectedIndex = 1
                End If
                ' color
                Btn_ANA_Graph_y_para1_color.BackColor = Form_Analyzer.Chart1.Series("Series1").Color
                ' scale
                If Form_Analyzer.Chart1.ChartAreas("ChartArea1").AxisY.IsLogarithmic = False Then
                    Cbx_ANA_Graph_y_para1_scale.SelectedIndex = 0
                Else
                    Cbx_ANA_Graph_y_para1_scale.SelectedIndex = 1
                End If
                ' grid
                If Form_Analyzer.Chart1.ChartAreas("ChartArea1").AxisY.MajorGrid.Enabled = True Then
                    Cbx_ANA_Graph_y_para1_grid.SelectedIndex = 0
                Else
                    Cbx_ANA_Graph_y_para1_grid.SelectedIndex = 1
                End If
                ' view
                If Form_Analyzer.disp_para(1) = True Then
                    Cbx_ANA_Graph_y_para2_view.SelectedIndex = 0
                Else
                    Cbx_ANA_Graph_y_para2_view.SelectedIndex = 1
                End If
                ' color
                Btn_ANA_Graph_y_para2_color.BackColor = Form_Analyzer.Chart1.Series("Series3").Color
                ' scale
                If Form_Analyzer.Chart1.ChartAreas("ChartArea2").AxisY.IsLogarithmic = False Then
                    Cbx_ANA_Graph_y_para2_scale.SelectedIndex = 0
                Else
                    Cbx_ANA_Graph_y_para2_scale.SelectedIndex = 1
                End If
                ' grid
                If Form_Analyzer.Chart1.ChartAreas("ChartArea2").AxisY.MajorGrid.Enabled = True Then
                    Cbx_ANA_Graph_y_para2_grid.SelectedIndex = 0
                Else
                    Cbx_ANA_Graph_y_para2_grid.SelectedIndex = 1
                End If
                ' view
                If Form_Analyzer.disp_para(2) = True Then
                    Cbx_ANA_Graph_y_para3_view.SelectedIndex = 0
                Else
                    Cbx_ANA_Graph_y_para3_view.SelectedIndex = 1
                End If
                ' color
                Btn_ANA_Graph_y_para3_color.BackColor = Form_Analyzer.Chart1.Series("Series2").Color
                ' scale
                If Form_Analyzer.Chart1.ChartAreas("ChartArea1").AxisY2.IsLogarithmic = False Then
                    Cbx_ANA_Graph_y_para3_scale.SelectedIndex = 0
                Else
                    Cbx_ANA_Graph_y_para3_scale.SelectedIndex = 1
                End If
                ' grid
                If Form_Analyzer.Chart1.ChartAreas("ChartArea1").AxisY2.MajorGrid.Enabled = True Then
                    Cbx_ANA_Graph_y_para3_grid.SelectedIndex = 0
                Else
                    Cbx_ANA_Graph_y_para3_grid.SelectedIndex = 1
                End If
                ' view
                If Form_Analyzer.disp_para(3) = True Then
                    Cbx_ANA_Graph_y_para4_view.SelectedIndex = 0
                Else
                    Cbx_ANA_Graph_y_para4_view.SelectedIndex = 1
                End If
                ' color
                Btn_ANA_Graph_y_para4_color.BackColor = Form_Analyzer.Chart1.Series("Series4").Color
                ' scale
                If Form_Analyzer.Chart1.ChartAreas("ChartArea2").AxisY2.IsLogarithmic = False Then
                    Cbx_ANA_Graph_y_para4_scale.SelectedIndex = 0
                Else
                    Cbx_ANA_Graph_y_para4_scale.SelectedIndex = 1
                End If
                ' grid
                If Form_Analyzer.Chart1.ChartAreas("ChartArea2").AxisY2.MajorGrid.Enabled = True Then
                    Cbx_ANA_Graph_y_para4_grid.SelectedIndex = 0
                Else
                    Cbx_ANA_Graph_y_para4_grid.SelectedIndex = 1
                End If
            ' Other models: para1 is Series1 on ChartArea1.AxisY and para2 is Series2 on the
            ' secondary Y axis of the same area. The para3 and para4 controls are not filled,
            ' since InitFrame hides their groups.
            Case Else
                ' view
                If Form_Analyzer.disp_para(0) = True Then
                    Cbx_ANA_Graph_y_para1_view.SelectedIndex = 0
                Else
                    Cbx_ANA_Graph_y_para1_view.SelectedIndex = 1
                End If
                ' color
                Btn_ANA_Graph_y_para1_color.BackColor = Form_Analyzer.Chart1.Series("Series1").Color
                ' scale
                If Form_Analyzer.Chart1.ChartAreas("ChartArea1").AxisY.IsLogarithmic = False Then
                    Cbx_ANA_Graph_y_para1_scale.SelectedIndex = 0
                Else
                    Cbx_ANA_Graph_y_para1_scale.SelectedIndex = 1
                End If
                ' grid
                If Form_Analyzer.Chart1.ChartAreas("ChartArea1").AxisY.MajorGrid.Enabled = True Then
                    Cbx_ANA_Graph_y_para1_grid.SelectedIndex = 0
                Else
                    Cbx_ANA_Graph_y_para1_grid.SelectedIndex = 1
                End If
                ' view
                If Form_Analyzer.disp_para(1) = True Then
                    Cbx_ANA_Graph_y_para2_view.SelectedIndex = 0
                Else
                    Cbx_ANA_Graph_y_para2_view.SelectedIndex = 1
                End If
                ' color
                Btn_ANA_Graph_y_para2_color.BackColor = Form_Analyzer.Chart1.Series("Series2").Color
                ' scale
                If Form_Analyzer.Chart1.ChartAreas("ChartArea1").AxisY2.IsLogarithmic = False Then
                    Cbx_ANA_Graph_y_para2_scale.SelectedIndex = 0
                Else
                    Cbx_ANA_Graph_y_para2_scale.SelectedIndex = 1
                End If
                ' grid
                If Form_Analyzer.Chart1.ChartAreas("ChartArea1").AxisY2.MajorGrid.Enabled = True Then
                    Cbx_ANA_Graph_y_para2_grid.SelectedIndex = 0
                Else
                    Cbx_ANA_Graph_y_para2_grid.SelectedIndex = 1
                End If
        End Select

    End Sub

    ' REDRAW GRAPH
    Private Sub RedrawGraph()

        ' Every handler funnels here after changing chart properties or disp_para, so the whole
        ' chart is redrawn from the state just set.
        Form_Analyzer.DrawGraph()

    End Sub

    '--- Setting Change ---

    '!!!!! X !!!!!'
    Private Sub Cbx_ANA_Graph_x_scale_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_ANA_Graph_x_scale.SelectedIndexChanged
        ' While Load fills the controls the form is disabled, so this exit keeps programmatic
        ' SelectedIndex changes from writing back, showing messages or redrawing. Every combo
        ' handler below repeats this guard.
        If Me.CanFocus = False Then
            Exit Sub
        End If

        ' X axis scale
        If Cbx_ANA_Graph_x_scale.SelectedIndex = 0 Then ' Linear
            Form_Analyzer.Chart1.ChartAreas("ChartArea1").AxisX.IsLogarithmic = False
            Select Case Variable.Model
                Case 6
                    ' Under Model 6 all three chart areas share one X scale, so their AxisX flags
                    ' switch together; other models touch ChartArea1 only.
                    Form_Analyzer.Chart1.ChartAreas("ChartArea2").AxisX.IsLogarithmic = False
                    Form_Analyzer.Chart1.ChartAreas("ChartArea3").AxisX.IsLogarithmic = False
            End Select
        Else
            ' Log X is refused when no sweeps are recorded (CantsetLog1 message) or when
            ' CheckMinus(-1) returns False (ChangeLinearX message). The -1 selects the X check,
            ' while the Y handlers pass their parameter index 0 to 3.
            If Variable.sweepcount > 0 Then
                If CheckMinus(-1) = False Then ' Check abs(Min)
                    MsgBox(My.Resources.ChangeLinearX)
                    ' Setting index 0 on the now-enabled form fires this handler again, which
                    ' takes the linear branch and redraws. Exit Sub then skips a second redraw
                    ' here.
                    Cbx_ANA_Graph_x_scale.SelectedIndex = 0
                    Exit Sub
                Else
                    Form_Analyzer.Chart1.ChartAreas("ChartArea1").AxisX.IsLogarithmic = True
                    Select Case Variable.Model
                        Case 6
                            Form_Analyzer.Chart1.ChartAreas("ChartArea2").AxisX.IsLogarithmic = True
                            Form_Analyzer.Chart1.ChartAreas("ChartArea3").AxisX.IsLogarithmic = True
                    End Select
                End If
            Else
                MsgBox(My.Resources.CantsetLog1)
                Cbx_ANA_Graph_x_scale.SelectedIndex = 0
                Exit Sub
            End If
        End If

        RedrawGraph()

    End Sub

    '!!!!! Y PARA1 !!!!!'
    Private Sub Cbx_ANA_Graph_y_para1_view_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_ANA_Graph_y_para1_view.SelectedIndexChanged
        If Me.CanFocus = False Then
            Exit Sub
        End If

        ' Para1 view
        If Cbx_ANA_Graph_y_para1_view.SelectedIndex = 0 Then
            Form_Analyzer.disp_para(0) = True ' show
        Else
            Form_Analyzer.disp_para(0) = False ' not show
        End If

        RedrawGraph()

    End Sub

    Private Sub Btn_ANA_Graph_y_para1_color_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ANA_Graph_y_para1_color.Click
        ' Cancel in the dialog changes nothing and skips the redraw. Under Model 6 the
        ' ChartArea1.AxisY labels are also recoloured to match the series.
        ColorDialog.AllowFullOpen = True
        If ColorDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            Form_Analyzer.Chart1.Series("Series1").Color = ColorDialog.Color
            Btn_ANA_Graph_y_para1_color.BackColor = ColorDialog.Color
            Select Case Variable.Model
                Case 6
                    Form_Analyzer.Chart1.ChartAreas("ChartArea1").AxisY.LabelStyle.ForeColor = ColorDialog.Color
            End Select
            RedrawGraph()
        End If

    End Sub

    Private Sub Cbx_ANA_Graph_y_para1_scale_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_ANA_Graph_y_para1_scale.SelectedIndexChanged
        If Me.CanFocus = False Then
            Exit Sub
        End If

        ' Para1 scale
        If Cbx_ANA_Graph_y_para1_scale.SelectedIndex = 0 Then
            Form_Analyzer.Chart1.ChartAreas("ChartArea1").AxisY.IsLogarithmic = False
        Else
            ' And evaluates both sides, so CheckMinus(0) runs even when sweepcount is 0. Log is
            ' kept only if there are sweeps and the check passes. On refusal the combo returns to
            ' 0, which re-fires this handler's linear branch, and the redraw below still runs, so
            ' two redraws occur.
            If Variable.sweepcount > 0 And CheckMinus(0) = True Then ' Check Data All > 0
                Form_Analyzer.Chart1.ChartAreas("ChartArea1").AxisY.IsLogarithmic = True
            Else
                MsgBox(My.Resources.CantsetLog2)
                Cbx_ANA_Graph_y_para1_scale.SelectedIndex = 0
            End If
        End If

        RedrawGraph()

    End Sub

    Private Sub Cbx_ANA_Graph_y_para1_grid_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_ANA_Graph_y_para1_grid.SelectedIndexChanged
        If Me.CanFocus = False Then
            Exit Sub
        End If

        ' Para1 grid
        If Cbx_ANA_Graph_y_para1_grid.SelectedIndex = 0 Then
            ' Index 0 turns the major grid on and 1 turns it off, the same mapping InitGraphSet
            ' reads back.
            Form_Analyzer.Chart1.ChartAreas("ChartArea1").AxisY.MajorGrid.Enabled = True
        Else
            Form_Analyzer.Chart1.ChartAreas("ChartArea1").AxisY.MajorGrid.Enabled = False
        End If

        RedrawGraph()

    End Sub

    '!!!!! Y PARA2 !!!!!'
    Private Sub Cbx_ANA_Graph_y_para2_view_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_ANA_Graph_y_para2_view.SelectedIndexChanged
        If Me.CanFocus = False Then
            Exit Sub
        End If

        ' Para2 view
        If Cbx_ANA_Graph_y_para2_view.SelectedIndex = 0 Then
            ' disp_para slots 0 to 3 match para1 to para4 in every model. The array lives on
            ' Form_Analyzer, so the choice outlasts this form and InitGraphSet reads it back next
            ' time.
            Form_Analyzer.disp_para(1) = True ' show
        Else
            Form_Analyzer.disp_para(1) = False ' not show
        End If

        RedrawGraph()

    End Sub

    Private Sub Btn_ANA_Graph_y_para2_color_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ANA_Graph_y_para2_color.Click
        ColorDialog.AllowFullOpen = True
        If ColorDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Under Model 6, para2 is Series3, and its axis labels on ChartArea3.AxisY take the
            ' colour too. Other models recolour Series2 and leave its label colour alone.
            Select Case Variable.Model
                Case 6
                    Form_Analyzer.Chart1.Series("Series3").Color = ColorDialog.Color
                    Btn_ANA_Graph_y_para2_color.BackColor = ColorDialog.Color
                    Form_Analyzer.Chart1.ChartAreas("ChartArea3").AxisY.LabelStyle.ForeColor = ColorDialog.Color
                Case Else
                    Form_Analyzer.Chart1.Series("Series2").Color = ColorDialog.Color
                    Btn_ANA_Graph_y_para2_color.BackColor = ColorDialog.Color
            End Select
            RedrawGraph()
        End If

    End Sub

    Private Sub Cbx_ANA_Graph_y_para2_scale_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_ANA_Graph_y_para2_scale.SelectedIndexChanged
        If Me.CanFocus = False Then
            Exit Sub
        End If

        ' Para2 scale

        Select Case Variable.Model
            ' Under Model 6, para2's scale is switched on both ChartArea2 and ChartArea3 AxisY,
            ' though InitGraphSet reads it back from ChartArea2 only. Other models use
            ' ChartArea1.AxisY2.
            Case 6
                If Cbx_ANA_Graph_y_para2_scale.SelectedIndex = 0 Then
                    Form_Analyzer.Chart1.ChartAreas("ChartArea2").AxisY.IsLogarithmic = False
                    Form_Analyzer.Chart1.ChartAreas("ChartArea3").AxisY.IsLogarithmic = False
                Else
                    If Variable.sweepcount > 0 And CheckMinus(1) = True Then ' Check Data All > 0
                        Form_Analyzer.Chart1.ChartAreas("ChartArea2").AxisY.IsLogarithmic = True
                        Form_Analyzer.Chart1.ChartAreas("ChartArea3").AxisY.IsLogarithmic = True
                    Else
                        MsgBox(My.Resources.CantsetLog2)
                        Cbx_ANA_Graph_y_para2_scale.SelectedIndex = 0
                    End If
                End If
            Case Else
                If Cbx_ANA_Graph_y_para2_scale.SelectedIndex = 0 Then
                    Form_Analyzer.Chart1.ChartAreas("ChartArea1").AxisY2.IsLogarithmic = False
                Else
                    If Variable.sweepcount > 0 And CheckMinus(1) = True Then ' Check Data All > 0
                        Form_Analyzer.Chart1.ChartAreas("ChartArea1").AxisY2.IsLogarithmic = True
                    Else
                        MsgBox(My.Resources.CantsetLog2)
                        Cbx_ANA_Graph_y_para2_scale.SelectedIndex = 0
                    End If
                End If
        End Select

        RedrawGraph()

    End Sub

    Private Sub Cbx_ANA_Graph_y_para2_grid_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_ANA_Graph_y_para2_grid.SelectedIndexChanged
        If Me.CanFocus = False Then
            Exit Sub
        End If

        ' Para2 grid
        Select Case Variable.Model
            ' Unlike the para2 scale, the Model 6 para2 grid is set on ChartArea2.AxisY alone.
            Case 6
                If Cbx_ANA_Graph_y_para2_grid.SelectedIndex = 0 Then
                    Form_Analyzer.Chart1.ChartAreas("ChartArea2").AxisY.MajorGrid.Enabled = True
                Else
                    Form_Analyzer.Chart1.ChartAreas("ChartArea2").AxisY.MajorGrid.Enabled = False
                End If
            Case Else
                If Cbx_ANA_Graph_y_para2_grid.SelectedIndex = 0 Then
                    Form_Analyzer.Chart1.ChartAreas("ChartArea1").AxisY2.MajorGrid.Enabled = True
                Else
                    Form_Analyzer.Chart1.ChartAreas("ChartArea1").AxisY2.MajorGrid.Enabled = False
                End If
        End Select

        RedrawGraph()

    End Sub

    '!!!!! Y PARA3 !!!!!'
    Private Sub Cbx_ANA_Graph_y_para3_view_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_ANA_Graph_y_para3_view.SelectedIndexChanged
        If Me.CanFocus = False Then
            Exit Sub
        End If

        ' Para3 view
        If Cbx_ANA_Graph_y_para3_view.SelectedIndex = 0 Then
            Form_Analyzer.disp_para(2) = True ' show
        Else
            Form_Analyzer.disp_para(2) = False ' not show
        End If

        RedrawGraph()

    End Sub

    Private Sub Btn_ANA_Graph_y_para3_color_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ANA_Graph_y_para3_color.Click
        ColorDialog.AllowFullOpen = True
        If ColorDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The para3 group is only visible under Model 6 (see InitFrame), so only that case
            ' applies a colour: Series2 plus the labels of ChartArea1.AxisY2. The redraw still
            ' runs for any OK.
            Select Case Variable.Model
                Case 6
                    Form_Analyzer.Chart1.Series("Series2").Color = ColorDialog.Color
                    Btn_ANA_Graph_y_para3_color.BackColor = ColorDialog.Color
                    Form_Analyzer.Chart1.ChartAreas("ChartArea1").AxisY2.LabelStyle.ForeColor = ColorDialog.Color
            End Select
            RedrawGraph()
        End If

    End Sub

    Private Sub Cbx_ANA_Graph_y_para3_scale_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_ANA_Graph_y_para3_scale.SelectedIndexChanged
        If Me.CanFocus = False Then
            Exit Sub
        End If

        ' Para3 scale

        Select Case Variable.Model
            ' Under Model 6, para3 sits on ChartArea1.AxisY2, the same axis para2 uses under other
            ' models. Log needs sweeps and CheckMinus(2) to be True, and a refusal resets the
            ' combo to 0 as for the other parameters.
            Case 6
                If Cbx_ANA_Graph_y_para3_scale.SelectedIndex = 0 Then
                    Form_Analyzer.Chart1.ChartAreas("ChartArea1").AxisY2.IsLogarithmic = False
                Else
                    If Variable.sweepcount > 0 And CheckMinus(2) = True Then ' Check Data All > 0
                        Form_Analyzer.Chart1.ChartAreas("ChartArea1").AxisY2.IsLogarithmic = True
                    Else
                        MsgBox(My.Resources.CantsetLog2)
                        Cbx_ANA_Graph_y_para3_scale.SelectedIndex = 0
                    End If
                End If
            ' No other model shows para3, so this branch changes nothing and only the redraw below
            ' runs.
            Case Else

        End Select

        RedrawGraph()

    End Sub

    Private Sub Cbx_ANA_Graph_y_para3_grid_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_ANA_Graph_y_para3_grid.SelectedIndexChanged
        If Me.CanFocus = False Then
            Exit Sub
        End If

        ' Para3 grid
        Select Case Variable.Model
            Case 6
                If Cbx_ANA_Graph_y_para3_grid.SelectedIndex = 0 Then
                    ' The para3 grid is set on ChartArea1.AxisY2, the axis whose state
                    ' InitGraphSet reads for this combo.
                    Form_Analyzer.Chart1.ChartAreas("ChartArea1").AxisY2.MajorGrid.Enabled = True
                Else
                    Form_Analyzer.Chart1.ChartAreas("ChartArea1").AxisY2.MajorGrid.Enabled = False
                End If
            Case Else

        End Select

        RedrawGraph()

    End Sub

    '!!!!! Y PARA4 !!!!!'
    Private Sub Cbx_ANA_Graph_y_para4_view_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_ANA_Graph_y_para4_view.SelectedIndexChanged
        If Me.CanFocus = False Then
            Exit Sub
        End If

        ' Para4 view
        If Cbx_ANA_Graph_y_para4_view.SelectedIndex = 0 Then
            Form_Analyzer.disp_para(3) = True ' show
        Else
            Form_Analyzer.disp_para(3) = False ' not show
        End If

        RedrawGraph()

    End Sub

    Private Sub Btn_ANA_Graph_y_para4_color_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ANA_Graph_y_para4_color.Click
        ColorDialog.AllowFullOpen = True
        If ColorDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            Select Case Variable.Model
                Case 6
                    ' para4 is Series4, and its labels are recoloured on ChartArea3.AxisY2. Its
                    ' scale below is on ChartArea2 and ChartArea3 AxisY2, and its grid on
                    ' ChartArea2 only.
                    Form_Analyzer.Chart1.Series("Series4").Color = ColorDialog.Color
                    Btn_ANA_Graph_y_para4_color.BackColor = ColorDialog.Color
                    Form_Analyzer.Chart1.ChartAreas("ChartArea3").AxisY2.LabelStyle.ForeColor = ColorDialog.Color
            End Select
            RedrawGraph()
        End If

    End Sub

    Private Sub Cbx_ANA_Graph_y_para4_scale_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_ANA_Graph_y_para4_scale.SelectedIndexChanged
        If Me.CanFocus = False Then
            Exit Sub
        End If

        ' Para4 scale

        Select Case Variable.Model
            Case 6
                ' Both secondary Y axes of ChartArea2 and ChartArea3 are switched together, while
                ' InitGraphSet reads the setting from ChartArea2 only. Log needs sweeps and
                ' CheckMinus(3) to be True.
                If Cbx_ANA_Graph_y_para4_scale.SelectedIndex = 0 Then
                    Form_Analyzer.Chart1.ChartAreas("ChartArea2").AxisY2.IsLogarithmic = False
                    Form_Analyzer.Chart1.ChartAreas("ChartArea3").AxisY2.IsLogarithmic = False
                Else
                    If Variable.sweepcount > 0 And CheckMinus(3) = True Then ' Check Data All > 0
                        Form_Analyzer.Chart1.ChartAreas("ChartArea2").AxisY2.IsLogarithmic = True
                        Form_Analyzer.Chart1.ChartAreas("ChartArea3").AxisY2.IsLogarithmic = True
                    Else
                        MsgBox(My.Resources.CantsetLog2)
                        Cbx_ANA_Graph_y_para4_scale.SelectedIndex = 0
                    End If
                End If
            Case Else

        End Select

        RedrawGraph()

    End Sub

    Private Sub Cbx_ANA_Graph_y_para4_grid_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_ANA_Graph_y_para4_grid.SelectedIndexChanged
        If Me.CanFocus = False Then
            Exit Sub
        End If

        ' Para4 grid
        Select Case Variable.Model
            Case 6
                If Cbx_ANA_Graph_y_para4_grid.SelectedIndex = 0 Then
                    ' The para4 grid is set on ChartArea2.AxisY2 only; ChartArea3 is left as it
                    ' is.
                    Form_Analyzer.Chart1.ChartAreas("ChartArea2").AxisY2.MajorGrid.Enabled = True
                Else
                    Form_Analyzer.Chart1.ChartAreas("ChartArea2").AxisY2.MajorGrid.Enabled = False
                End If
            Case Else

        End Select

        RedrawGraph()

    End Sub

    '--- OK Click ---'
    Private Sub Btn_ANA_set_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ANA_set_OK.Click
        ' Each change has already been written to the chart as it was made, so closing keeps them
        ' and nothing is reverted.
        Me.Close() ' Close Form
    End Sub

    '--- Reset Click ---'
    Private Sub Btn_ANA_set_reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ANA_set_reset.Click
        ' After Form_Analyzer resets its graph settings, InitGraphSet re-reads the chart so the
        ' controls match it. The form is enabled here, so each SelectedIndex that changes fires
        ' its handler, which writes the value it just read back to the chart and redraws.
        Form_Analyzer.ResetGraphset()
        InitGraphSet()
    End Sub
End Class
