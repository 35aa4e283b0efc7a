''' <summary>
''' Runs repeated, spaced LCR measurements and writes one text line per reading to an output stream
''' (a CSV file or a new or existing spreadsheet). The start button opens the chosen stream, and
''' SaveData writes a header and then calls TrgMeas in a loop until the count is reached, stop is
''' pressed or a read or write fails; the stream is then closed. The loop and the stop button share
''' flag_meascheck, and TrgMeas pumps window messages so that stop clicks are handled mid-run. The
''' output choice sets MaxLineNumber, which UpdateLabel uses to bound the measurement count.
''' </summary>
Public Class Form_LCR_Interval
    ''' <summary>
    ''' True only while the loop may run; the stop button or a failed reading clears it, and its
    ''' final value picks the end or abort message.
    ''' </summary>
    Private flag_meascheck As Boolean
    ''' <summary>
    ''' Zero means the count is unbounded (CSV); the spreadsheet outputs set it to 1048576.
    ''' </summary>
    Private MaxLineNumber As Decimal

    Private Sub Form_LCR_Interval_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = My.Resources.LCR
        ' UpdateLabel is called directly because the radio-button handler does nothing while the
        ' form cannot take focus.
        InitPara()
        UpdateLabel()
        BtnEnable()
    End Sub

    'initialize parameters
    Private Sub InitPara()
        MaxLineNumber = 0
        Rbtn_LCR_csv.Checked = True
        Lbl_LCR_meascounts.Text = "0"
        Pgb_LCR_meas.Value = 0
        ' Model 7 never reads or labels monitor values, so the box is disabled for it.
        Cbx_LCR_moni.Enabled = (Variable.Model <> 7)
    End Sub

    'meas start
    Private Sub Btn_LCR_measstart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LCR_measstart.Click
        Dim btn As Boolean = False
        BtnDisable()
        Lbl_LCR_meascounts.Text = "0"
        flag_meascheck = False

        ' Stream index 0, 1 or 2 follows the radio buttons; if none is checked, btn stays False,
        ' nothing is measured and the buttons are re-enabled.
        If Rbtn_LCR_excelnew.Checked Then
            btn = OutputData.OpenStream(0)
        ElseIf Rbtn_LCR_excel.Checked Then
            btn = OutputData.OpenStream(1)
        ElseIf Rbtn_LCR_csv.Checked Then
            btn = OutputData.OpenStream(2)
        End If

        If btn = True Then
            If Rbtn_LCR_excelnew.Checked Or Rbtn_LCR_excel.Checked = True Then
                Me.BringToFront()
                Me.Activate()
            End If
            SaveData()
            OutputData.CloseStream()
        End If
        BtnEnable()
    End Sub

    'meas stop
    Private Sub Btn_LCR_measstop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LCR_measstop.Click
        flag_meascheck = False
        ' Clearing the flag ends the loop at its next check, which can come after the current
        ' wait.
        TmrStop()
    End Sub

    'back
    Private Sub Btn_LCR_meascancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LCR_meascancel.Click
        Me.Close()
    End Sub

    'save data
    Private Sub SaveData()
        If (Cbx_LCR_set.Checked) Then
            Form_LCR_Sweep.OutputInstrumentSettings()
        End If
        OutputHeader()
        Dim Maximum As Integer
        flag_meascheck = True
        ' Converting the Decimal count to Integer throws above Integer.MaxValue, e.g. 3000000000;
        ' the catch caps the progress range instead.
        Try
            Maximum = Nbx_LCR_meascount.Value
        Catch ex As Exception
            Maximum = Integer.MaxValue
        End Try
        ' A count of zero means measure until stopped, so the progress bar gets the largest range.
        If Nbx_LCR_meascount.Value <> 0 Then
            Pgb_LCR_meas.Maximum = Maximum
        Else
            Pgb_LCR_meas.Maximum = Integer.MaxValue
        End If
        ' count feeds the Integer progress bar and stops at Integer.MaxValue; count_d keeps the
        ' exact number for the label and the loop bound.
        Dim count As Integer = 1
        Dim count_d As Decimal = 1
        Do While Nbx_LCR_meascount.Value = 0 Or count_d <= Nbx_LCR_meascount.Value
            If flag_meascheck = False Then
                Exit Do
            End If
            If TrgMeas() = False Then
                flag_meascheck = False
                Exit Do
            End If
            Pgb_LCR_meas.Value = count
            Lbl_LCR_meascounts.Text = count_d.ToString("F0")
            ' The wait follows every reading, including the last.
            TmrWaitMin(Nbx_LCR_time.Value)
            If (count < Integer.MaxValue) Then
                count = count + 1
            End If
            If (count_d < Decimal.MaxValue) Then
                count_d = count_d + 1
            End If
        Loop
        If flag_meascheck = True Then
            MsgBox(My.Resources.EndMeas, MsgBoxStyle.MsgBoxSetForeground)
        Else
            MsgBox(My.Resources.AbortMeas, MsgBoxStyle.MsgBoxSetForeground)
        End If
    End Sub


    'write :MEAS
    Private Function TrgMeas() As Boolean
        Dim dataout As String = ""
        Dim strread As String = ""

        ' Starts the row with date and time fields to match the header's DATE,TIME; the trailing
        ' comma separates the reading.
        dataout = Date.Now.ToString("yyyy-MM-dd,HH:mm:ss,")

        WriteData("*TRG;")
        ' Waits without limit for the triggered reading; a failure makes the caller abort.
        If WriteReadData(":MEAS?", strread, TimeoutForever, True) = False Then
            Return False
        End If
        dataout += strread

        ' Monitor values are added under the same conditions that put their columns in the header.
        If Variable.Model <> 7 Then
            If Cbx_LCR_moni.Checked Then
                If WriteReadData(":MONI?", strread, TimeoutDefault, True) = False Then
                    Return False
                End If
                dataout += "," + strread
            End If
        End If

        Dim Flag As Boolean = OutputStreamLine(dataout)
        ' Lets pending clicks such as stop run during the loop.
        System.Windows.Forms.Application.DoEvents()

        ' A failed line write also ends the loop as an abort.
        Return Flag
    End Function


    'output header
    Private Sub OutputHeader()
        Dim dataout As String = ""
        Dim count As Integer
        dataout = "DATE,TIME"

        ' IsACDC 0, 1 or 2 selects AC, DC or both status columns; any other value adds none.
        Dim acdc As Integer = IsACDC()
        If Variable.Model <> 7 Then
            If acdc = 0 Then
                dataout = dataout + ",AC Status"
            ElseIf acdc = 2 Then
                dataout = dataout + ",AC Status,DC Status"
            ElseIf acdc = 1 Then
                dataout = dataout + ",DC Status"
            End If
        End If

        ' Each model has its own label table; zero entries in para are skipped, and model 7 scans
        ' only up to GetMaxParameter inclusive.
        Select Case Variable.Model
            Case 4
                For count = 0 To para.Length - 1
                    If para(count) <> 0 Then
                        dataout = dataout + "," + paralabel_IM3536(para(count))
                    End If
                Next
            Case 6
                For count = 0 To para.Length - 1
                    If para(count) <> 0 Then
                        dataout = dataout + "," + paralabel_IM7580(para(count))
                    End If
                Next
            Case 7
                For count = 0 To GetMaxParameter()
                    If para(count) <> 0 Then
                        dataout = dataout + "," + paralabel_LCR3511(para(count))
                    End If
                Next
            Case Else
                For count = 0 To para.Length - 1
                    If para(count) <> 0 Then
                        dataout = dataout + "," + paralabel_All(para(count))
                    End If
                Next
        End Select
        ' Model 6 gets only the two AC monitor columns; the other models get four.
        If Variable.Model <> 7 Then
            If (Cbx_LCR_moni.Checked) Then
                Select Case Variable.Model
                    Case 6
                        dataout = dataout + ",AC Vmoni,AC Imoni"
                    Case Else
                        dataout = dataout + ",AC Vmoni,AC Imoni,DC Vmoni,DC Imoni"
                End Select
            End If
        End If
        OutputStreamLine(dataout)
    End Sub

    'button enable
    Private Sub BtnEnable()
        Gbx_LCR_save.Enabled = True
        Gbx_LCR_output.Enabled = True
        Btn_LCR_measstart.Enabled = True
        Btn_LCR_measstop.Enabled = False
        Btn_LCR_meascancel.Enabled = True
    End Sub

    'button disable
    Private Sub BtnDisable()
        Gbx_LCR_save.Enabled = False
        Gbx_LCR_output.Enabled = False
        Btn_LCR_measstart.Enabled = False
        Btn_LCR_measstop.Enabled = True
        Btn_LCR_meascancel.Enabled = False
    End Sub

    Private Sub Rbtn_LCR_output_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rbtn_LCR_csv.CheckedChanged, Rbtn_LCR_excel.CheckedChanged, Rbtn_LCR_excelnew.CheckedChanged
        If Me.CanFocus Then
            If Rbtn_LCR_excelnew.Checked Or Rbtn_LCR_excel.Checked Then
                ' Capping the count, e.g. 2000000 becomes 1048576, and the minimum rises to 1
                ' because unlimited runs are not allowed here.
                MaxLineNumber = &H100000
            ElseIf Rbtn_LCR_csv.Checked Then
                MaxLineNumber = 0
            Else
                Exit Sub
            End If
            UpdateLabel()
        End If
    End Sub

    Private Sub UpdateLabel()
        If MaxLineNumber <> 0 Then
            If Nbx_LCR_meascount.Value > MaxLineNumber Then
                Nbx_LCR_meascount.Value = MaxLineNumber
            End If
            Nbx_LCR_meascount.Minimum = 1
            Nbx_LCR_meascount.Maximum = MaxLineNumber
        Else
            Nbx_LCR_meascount.Minimum = 0
            Nbx_LCR_meascount.Maximum = Decimal.MaxValue
        End If

        If MaxLineNumber <> 0 Then
            ' Shows the bound, e.g. "(1", the range symbol, "1048576)"; an unbounded range leaves
            ' the upper end empty.
            Lbl_LCR_meascount_range.Text = "(1" + My.Resources.RangeSymbol + MaxLineNumber.ToString("F0") + ")"
        Else
            Lbl_LCR_meascount_range.Text = "(0" + My.Resources.RangeSymbol + ")"
        End If
    End Sub

End Class
