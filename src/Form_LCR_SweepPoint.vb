''' <summary>
''' Builds the list of sweep points for Form_LCR_Sweep from a start value, a stop value, a point
''' count and a scale choice. On load, the scale combo box stays editable only when the sweep mode
''' read from Form_LCR_Sweep is 0; every other mode pins it to index 1 (linear spacing). On OK, both
''' ends are parsed and checked against the limits for the current Variable.Model and sweep mode.
''' The points are then spaced, and each is rounded and formatted by SetValueStep before the joined
''' lines replace the target text box and this form closes. The checks and the formatting both
''' re-read the sweep mode from the Form_LCR_Sweep default instance, so that form's mode must be set
''' before this form is used.
''' </summary>
Public Class Form_LCR_SweepPoint

    Private Sub Form_LCR_SweepPoint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.LCR

        ' Scale コンボボックスの設定値が不正な値の時にデフォルト設定(Liner)にする 
        If (Cbx_LCR_sweep_scale.SelectedIndex <> 0) And (Cbx_LCR_sweep_scale.SelectedIndex <> 1) Then
            Cbx_LCR_sweep_scale.SelectedIndex = 1
        End If

        ' Both model branches behave the same. Mode 0 leaves the scale free, and any other mode
        ' forces index 1 and disables the box, so only mode 0 can reach the logarithmic branch of
        ' the OK handler.
        Select Case Variable.Model
            Case 6
                Dim sweepmode As Integer
                ' Form_LCR_Sweep used as a value here is the Visual Basic default form instance,
                ' the same object whose text box the OK handler fills.
                sweepmode = Form_LCR_Sweep.Get_LCR_Sweepmode
                Select Case sweepmode
                    Case 0
                        Cbx_LCR_sweep_scale.Enabled = True
                    Case Else
                        Cbx_LCR_sweep_scale.SelectedIndex = 1
                        Cbx_LCR_sweep_scale.Enabled = False
                End Select

            Case Else
                Dim sweepmode As Integer
                sweepmode = Form_LCR_Sweep.Get_LCR_Sweepmode
                Select Case sweepmode
                    Case 0
                        Cbx_LCR_sweep_scale.Enabled = True
                    Case Else
                        Cbx_LCR_sweep_scale.SelectedIndex = 1
                        Cbx_LCR_sweep_scale.Enabled = False
                End Select

        End Select
    End Sub

    Private Sub Btn_LCR_sweep_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LCR_sweep_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Works in a fixed order: parse start, parse stop, read count, validate both ends, then
    ''' generate. The first failure shows a message and leaves the sweep form's list untouched.
    ''' </summary>
    Private Sub Btn_LCR_sweep_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LCR_sweep_OK.Click
        Dim str_start As Double
        Dim str_stop As Double

        Dim Count As Integer

        Dim bln_status As Boolean

        ' bln_status reports whether the text parsed. It is reused for the stop value, so each
        ' result is checked right after its own parse.
        str_start = Tbx_LCR_sweep_start.Text.StringToDouble(bln_status)
        If Not bln_status Then
            MsgBox(My.Resources.ErrStartvalue)
            Exit Sub
        End If
        str_stop = Tbx_LCR_sweep_stop.Text.StringToDouble(bln_status)
        If Not bln_status Then
            MsgBox(My.Resources.ErrStopvalue)
            Exit Sub
        End If
        Try
            ' Any exception while reading or converting the spin box value to Integer is reported
            ' as a count error.
            Count = Nbx_LCR_sweep_num.Value
        Catch ex As Exception
            MsgBox(My.Resources.ErrCountvalue)
            Exit Sub
        End Try


        ' When a check fails, ValueCheck_StartStop has already shown its message, so this handler
        ' just ends without closing the form. Start is checked first, so at most one message
        ' appears.
        If ValueCheck_StartStop(str_start) Then
            If ValueCheck_StartStop(str_stop) Then
                ' 作成処理
                Dim num As Integer
                Dim tmpVal As Double
                Dim Forms_Sweep As Form_LCR_Sweep = Form_LCR_Sweep
                ' The list is cleared before anything is built. If the scale index were neither 0
                ' nor 1, no case would run and the list would be left empty.
                Forms_Sweep.Tbx_LCR_sweeppoint_list.Clear()

                ' With a single point only the start value is written, although stop is still
                ' checked. This also avoids dividing by Count - 1 = 0.
                If Count = 1 Then
                    Forms_Sweep.Tbx_LCR_sweeppoint_list.Text = SetValueStep(str_start)
                Else
                    Dim lp_str As String
                    lp_str = ""
                    Select Case Cbx_LCR_sweep_scale.SelectedIndex
                        Case 1
                            Dim tmpStrt As String
                            Dim diffVal As Double
                            ' Both branches give the same signed step. For example, start 1000,
                            ' stop 100 and Count 4 give -300, which yields 1000, 700, 400, 100.
                            If str_start < str_stop Then
                                diffVal = (str_stop - str_start) / (Count - 1)
                            Else
                                diffVal = (str_start - str_stop) / (Count - 1) * (-1)
                            End If

                            ' Points are joined with CRLF, and no separator comes before the first
                            ' one. A Count of 0 or less makes the loop run zero times and leaves
                            ' an empty list.
                            For num = 0 To (Count - 1)
                                tmpVal = str_start + diffVal * num
                                tmpStrt = SetValueStep(tmpVal)
                                If num > 0 Then
                                    lp_str = lp_str + vbCrLf
                                End If
                                lp_str = lp_str + tmpStrt
                            Next
                        Case 0
                            Dim tmpStrt As String
                            Dim logStart As Double
                            Dim logStop As Double
                            ' The spacing is done on natural logs, so start and stop must be
                            ' positive: Math.Log returns NaN for negatives and negative infinity
                            ' for zero. For example, 100 to 10000 with Count 3 has a log step of
                            ' ln 10, giving 100, 1000, 10000.
                            logStart = Math.Log(str_start)
                            logStop = Math.Log(str_stop)
                            Dim diffVal As Double
                            If str_start < str_stop Then
                                diffVal = (logStop - logStart) / (Count - 1)
                            Else
                                diffVal = (logStart - logStop) / (Count - 1) * (-1)
                            End If

                            For num = 0 To (Count - 1)
                                tmpVal = logStart + diffVal * num
                                ' Math.Exp turns the log position back into a value before it is
                                ' rounded and formatted.
                                tmpStrt = SetValueStep(Math.Exp(tmpVal))
                                If num > 0 Then
                                    lp_str = lp_str + vbCrLf
                                End If
                                lp_str = lp_str + tmpStrt
                            Next
                    End Select
                    Forms_Sweep.Tbx_LCR_sweeppoint_list.Text = lp_str
                End If
                ' The form closes only after the list has been written. Every failure path above
                ' leaves it open.
                Me.Close()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Returns True only when the sweep mode is 0 to 3 and the matching limit check passes. Any
    ''' other mode returns False with no message. val is passed ByVal, so the unit scaling below
    ''' affects only the checked value, never the point written to the list.
    ''' </summary>
    Private Function ValueCheck_StartStop(ByVal val As Double) As Boolean
        ValueCheck_StartStop = False
        Select Case Variable.Model
            Case 6
                Dim mode As Integer
                Dim Forms_Sweep As Form_LCR_Sweep = Form_LCR_Sweep
                mode = Forms_Sweep.Get_LCR_Sweepmode
                Select Case mode
                    Case 0
                        ' For model 6, a mode 0 entry is multiplied by 1,000,000 before CheckFreq.
                        ' For example, 0.5 is checked as 500000.
                        val = val * 1000000
                        If CheckFreq(val, Variable.Model) = False Then
                            MsgBox(My.Resources.ErrFreq)
                            Exit Function
                        End If
                        ValueCheck_StartStop = True
                    Case 1
                        If CheckLevVal(val, 0, Variable.Model) = False Then
                            MsgBox(My.Resources.ErrP)
                            Exit Function
                        End If
                        ValueCheck_StartStop = True
                    Case 2
                        ' Modes 2 and 3 divide by 1000 before the level check. For example, 250 is
                        ' checked as 0.25.
                        val = val / 1000
                        If CheckLevVal(val, 1, Variable.Model) = False Then
                            MsgBox(My.Resources.ErrV)
                            Exit Function
                        End If
                        ValueCheck_StartStop = True
                    Case 3
                        val = val / 1000
                        If CheckLevVal(val, 2, Variable.Model) = False Then
                            MsgBox(My.Resources.ErrI)
                            Exit Function
                        End If
                        ValueCheck_StartStop = True
                End Select

            Case Else
                Dim mode As Integer
                Dim Forms_Sweep As Form_LCR_Sweep = Form_LCR_Sweep
                mode = Forms_Sweep.Get_LCR_Sweepmode
                Select Case mode
                    Case 0
                        ' Other models pass the entry unscaled. Their CheckLevVal kind argument is
                        ' still mode minus one, but they show different error resources than model
                        ' 6.
                        If CheckFreq(val, Variable.Model) = False Then
                            MsgBox(My.Resources.ErrFreq)
                            Exit Function
                        End If
                        ValueCheck_StartStop = True
                    Case 1
                        If CheckLevVal(val, 0, Variable.Model) = False Then
                            MsgBox(My.Resources.ErrV)
                            Exit Function
                        End If
                        ValueCheck_StartStop = True
                    Case 2
                        If CheckLevVal(val, 1, Variable.Model) = False Then
                            MsgBox(My.Resources.ErrCV)
                            Exit Function
                        End If
                        ValueCheck_StartStop = True
                    Case 3
                        If CheckLevVal(val, 2, Variable.Model) = False Then
                            MsgBox(My.Resources.ErrCC)
                            Exit Function
                        End If
                        ValueCheck_StartStop = True
                End Select

        End Select

    End Function


    ''' <summary>
    ''' Mode 0 goes to SetValueStepFreq. Modes 1 to 3 round with Variable.ToHalfAdjust and then
    ''' format with a fixed number of decimals chosen by model and mode. Any other mode returns an
    ''' empty string.
    ''' </summary>
    Private Function SetValueStep(ByVal val As Double) As String
        SetValueStep = ""
        Select Case Variable.Model
            Case 6
                Dim mode As Integer
                Dim Forms_Sweep As Form_LCR_Sweep = Form_LCR_Sweep
                mode = Forms_Sweep.Get_LCR_Sweepmode
                Select Case mode
                    Case 0
                        SetValueStep = SetValueStepFreq(val)
                    Case 1
                        val = Variable.ToHalfAdjust(val, 2)
                        SetValueStep = val.ValueToString("F1")
                    Case 2
                        val = Variable.ToHalfAdjust(val, 1)
                        SetValueStep = val.ValueToString("F0")
                    Case 3
                        val = Variable.ToHalfAdjust(val, 3)
                        SetValueStep = val.ValueToString("F2")
                End Select

            Case Else
                Dim mode As Integer
                Dim Forms_Sweep As Form_LCR_Sweep = Form_LCR_Sweep
                mode = Forms_Sweep.Get_LCR_Sweepmode
                Select Case mode
                    Case 0
                        SetValueStep = SetValueStepFreq(val)
                    Case 1
                        val = Variable.ToHalfAdjust(val, 3)
                        SetValueStep = val.ValueToString("0.000")
                    Case 2
                        val = Variable.ToHalfAdjust(val, 3)
                        SetValueStep = val.ValueToString("0.000")
                    Case 3
                        val = Variable.ToHalfAdjust(val, 5)
                        SetValueStep = val.ValueToString("0.00000")
                End Select

        End Select

    End Function

    ''' <summary>
    ''' Picks the rounding step from the magnitude of val, with bands that differ by model. Values
    ''' outside every band of a model return an empty string, which the OK handler still adds to the
    ''' list as an empty line.
    ''' </summary>
    Private Function SetValueStepFreq(ByVal val As Double) As String
        SetValueStepFreq = ""
        Select Case Variable.Model
            Case 0
                ' For model 0, the bands from 1000 upward are rounded in thousands or millions and
                ' then scaled back. Values of 10,000,000 or more match no branch.
                If (val < 1000) Then
                    val = Variable.ToHalfAdjust(val, 2)
                    SetValueStepFreq = val.ValueToString("0.00")
                ElseIf (val < 10000) Then
                    val = val / 1000
                    val = Variable.ToHalfAdjust(val, 4)
                    val = val * 1000
                    SetValueStepFreq = val.ValueToString("0.0")
                ElseIf (val < 100000) Then
                    val = val / 1000
                    val = Variable.ToHalfAdjust(val, 3)
                    val = val * 1000
                    SetValueStepFreq = val.ValueToString("0")
                ElseIf (val < 1000000) Then
                    val = val / 1000
                    val = Variable.ToHalfAdjust(val, 2)
                    val = val * 1000
                    SetValueStepFreq = val.ValueToString("0")
                ElseIf (val < 10000000) Then
                    val = val / 1000000
                    val = Variable.ToHalfAdjust(val, 4)
                    val = val * 1000000
                    SetValueStepFreq = val.ValueToString("0")
                End If

            Case 4
                If (val < 1000) Then
                    ' For model 4, Math.Round with AwayFromZero rounds halves upward for positive
                    ' values. For example, 12.345 becomes 12.35 and is formatted with two
                    ' decimals.
                    val = Math.Round(val, 2, MidpointRounding.AwayFromZero)
                    SetValueStepFreq = val.ValueToString("F2")
                ElseIf val < 10000 Then
                    val = Math.Round(val, 1, MidpointRounding.AwayFromZero)
                    SetValueStepFreq = val.ValueToString("F1")
                ElseIf val < 100000 Then
                    val = Math.Round(val, 0, MidpointRounding.AwayFromZero)
                    SetValueStepFreq = val.ValueToString("F0")
                ElseIf val < 1000000 Then
                    ' Between 100,000 and 1,000,000 the value is rounded to tens. For example,
                    ' 123456 becomes 12345.6, then 12346, and finally 123460.
                    val = val / 10
                    val = Math.Round(val, 0, MidpointRounding.AwayFromZero)
                    val = val * 10
                    SetValueStepFreq = val.ValueToString("F0")

                Else
                    ' From 1,000,000 upward the value is rounded to hundreds. For example, 1234567
                    ' becomes 12345.67, then 12346, and finally 1234600.
                    val = val / 100
                    val = Math.Round(val, 0, MidpointRounding.AwayFromZero)
                    val = val * 100
                    SetValueStepFreq = val.ValueToString("F0")
                End If
            Case 6
                ' For model 6, values are kept in the units the user typed, because the factor of
                ' 1,000,000 exists only inside ValueCheck_StartStop. For example, 2.345678 becomes
                ' 2.3457.
                If (val < 10) Then
                    val = Math.Round(val, 4, MidpointRounding.AwayFromZero)
                    SetValueStepFreq = val.ValueToString("F4")
                ElseIf val < 100 Then
                    val = Math.Round(val, 3, MidpointRounding.AwayFromZero)
                    SetValueStepFreq = val.ValueToString("F3")

                Else
                    val = Math.Round(val, 2, MidpointRounding.AwayFromZero)
                    SetValueStepFreq = val.ValueToString("F2")
                End If
            Case Else
                ' The default band set starts with three decimals below 100. Values of 1,000,000
                ' or more match no branch.
                If (val < 100) Then
                    val = Variable.ToHalfAdjust(val, 3)
                    SetValueStepFreq = val.ValueToString("0.000")
                ElseIf (val < 1000) Then
                    val = Variable.ToHalfAdjust(val, 2)
                    SetValueStepFreq = val.ValueToString("0.00")
                ElseIf (val < 10000) Then
                    val = val / 1000
                    val = Variable.ToHalfAdjust(val, 4)
                    val = val * 1000
                    SetValueStepFreq = val.ValueToString("0.0")
                ElseIf (val < 100000) Then
                    val = val / 1000
                    val = Variable.ToHalfAdjust(val, 3)
                    val = val * 1000
                    SetValueStepFreq = val.ValueToString("0")
                ElseIf (val < 1000000) Then
                    val = val / 1000
                    val = Variable.ToHalfAdjust(val, 2)
                    val = val * 1000
                    SetValueStepFreq = val.ValueToString("0")
                End If
        End Select

    End Function

End Class
