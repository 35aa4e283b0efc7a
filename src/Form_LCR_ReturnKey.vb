''' <summary>
''' A Windows form that records measurements from the connected instrument into a new spreadsheet,
''' an existing spreadsheet or a CSV stream. Start opens the chosen output, writes the optional
''' instrument settings and a header row, then sets the trigger mode. Each press of the measure
''' button writes one timestamped data row. Stop closes the stream and sets trigger mode 1.
''' BtnEnable and BtnDisable switch the buttons between the idle state and the recording state, so
''' measuring is only possible while a stream is open.
''' </summary>
Public Class Form_LCR_ReturnKey
    Private MaxLineNumber As Decimal

    Private Sub Form_LCR_ReturnKey_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.LCR
        InitPara()
        BtnEnable()
    End Sub

    Private Sub InitPara()
        MaxLineNumber = 0
        Rbtn_LCR_csv.Checked = True
        ' For model value 7 the monitor option is unavailable; TrgMeas and OutputHeader also skip
        ' the monitor columns for that model.
        Cbx_LCR_moni.Enabled = Not (Variable.Model = 7)
    End Sub

    Private Sub Btn_LCR_measstart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LCR_measstart.Click
        Dim ret As Boolean = False
        BtnDisable()

        ' The selected radio button maps to the OpenStream argument: new spreadsheet 0, existing
        ' spreadsheet 1, CSV 2.
        If Rbtn_LCR_excelnew.Checked Then
            ret = OutputData.OpenStream(0)
        ElseIf Rbtn_LCR_excel.Checked Then
            ret = OutputData.OpenStream(1)
        ElseIf Rbtn_LCR_csv.Checked Then
            ret = OutputData.OpenStream(2)
        End If

        If ret Then
            ' Brings this form back to the front when a spreadsheet output was chosen.
            If (Rbtn_LCR_excelnew.Checked Or Rbtn_LCR_excel.Checked) Then
                Me.BringToFront()
                Me.Activate()
            End If
            SaveData()
            Btn_LCR_meas.Focus()
        Else
            BtnEnable()
        End If

    End Sub

    Private Sub Btn_LCR_meascancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LCR_meascancel.Click
        Me.Close()
    End Sub

    Private Sub Btn_LCR_measstop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LCR_measstop.Click
        OutputData.CloseStream()

        Variable_lib.SetTrig(1)
        MsgBox(My.Resources.EndMeas)
        BtnEnable()
    End Sub

    Private Sub Btn_LCR_meas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LCR_meas.Click
        ' Detaches the handler while TrgMeas runs, so a click handled during the blocking
        ' instrument query cannot start a nested measurement. The handler is attached again
        ' afterwards.
        RemoveHandler Btn_LCR_meas.Click, AddressOf Btn_LCR_meas_Click
        TrgMeas()
        AddHandler Btn_LCR_meas.Click, AddressOf Btn_LCR_meas_Click
    End Sub

    Private Sub SaveData()
        If (Cbx_LCR_set.Checked) Then
            Form_LCR_Sweep.OutputInstrumentSettings()
        End If
        ' The header is written before the trigger mode is set, so it comes before any data row.
        OutputHeader()

        If LCR_Rbtn_int.Checked Then
            Variable_lib.SetTrig(0)
        ElseIf LCR_Rbtn_ext.Checked Then
            Variable_lib.SetTrig(1)
        End If

    End Sub

    Private Sub TrgMeas()
        Dim str_temp As String = ""
        Dim str_moni As String = ""
        ' The format yields two comma-separated fields plus a trailing comma, matching the DATE
        ' and TIME header columns, so the measurement reply follows directly.
        str_temp = Date.Now.ToString("yyyy-MM-dd,HH:mm:ss,")
        If LCR_Rbtn_ext.Checked Then
            InterfaceLib.WriteData("*TRG;")
        End If
        ' Waits without a time limit for the reading. On failure the row is dropped and no partial
        ' line is written.
        If InterfaceLib.WriteReadData(":MEAS?", str_moni, TimeoutForever, True) = False Then
            Exit Sub
        End If
        str_temp += str_moni
        ' The monitor reply is appended only under the same model and checkbox conditions that
        ' added the monitor header columns, which keeps rows aligned with the header.
        If Variable.Model <> 7 Then
            If Cbx_LCR_moni.Checked Then
                If InterfaceLib.WriteReadData(":MONI?", str_moni, TimeoutDefault, True) = False Then
                    Exit Sub
                End If
                str_temp = str_temp + "," + str_moni
            End If
        End If
        OutputData.OutputStreamLine(str_temp)
    End Sub

    Private Sub OutputHeader()
        Dim str_temp As String = ""
        Dim i As Integer = 0

        str_temp = "DATE,TIME"
        ' A status of 0 adds an AC column, 1 adds a DC column and 2 adds both.
        Dim ac_status As Integer = Variable.IsACDC()

        If Variable.Model <> 7 Then
            If ac_status = 0 Then
                str_temp += ",AC Status"
            ElseIf ac_status = 2 Then
                str_temp += ",AC Status,DC Status"
            ElseIf ac_status = 1 Then
                str_temp += ",DC Status"
            End If
        End If
        ' Each model value uses its own label table. A column is added only for a nonzero para
        ' entry, and that entry is used as the index into the label table.
        Select Case Variable.Model
            Case 4
                For i = 0 To Variable.para.Length - 1
                    If Variable.para(i) Then
                        str_temp = str_temp + "," + Variable.paralabel_IM3536(Variable.para(i))
                    End If
                Next
            Case 6
                For i = 0 To Variable.para.Length - 1
                    If Variable.para(i) Then
                        str_temp = str_temp + "," + Variable.paralabel_IM7580(Variable.para(i))
                    End If
                Next
            Case 7
                For i = 0 To Variable_lib.GetMaxParameter()
                    If Variable.para(i) Then
                        str_temp = str_temp + "," + Variable.paralabel_LCR3511(Variable.para(i))
                    End If
                Next
            Case Else
                For i = 0 To Variable.para.Length - 1
                    If Variable.para(i) Then
                        str_temp = str_temp + "," + Variable.paralabel_All(Variable.para(i))
                    End If
                Next
        End Select
        If Variable.Model <> 7 Then
            If Cbx_LCR_moni.Checked Then
                ' Model 6 gets two AC monitor columns; other models get four AC and DC columns.
                Select Case Variable.Model
                    Case 6
                        str_temp = str_temp + _
                                  ",AC Vmoni,AC Imoni"
                    Case Else

                        str_temp = str_temp + _
                        ",AC Vmoni,AC Imoni,DC Vmoni,DC Imoni"
                End Select
            End If
        End If
        OutputData.OutputStreamLine(str_temp)
    End Sub

    Private Sub BtnEnable()
        Gbx_LCR_save.Enabled = True
        Btn_LCR_measstart.Enabled = True
        Btn_LCR_measstop.Enabled = False
        Btn_LCR_meascancel.Enabled = True
        Btn_LCR_meas.Enabled = False
        Gbx_LCR_output.Enabled = True
    End Sub
    Private Sub BtnDisable()
        Gbx_LCR_save.Enabled = False
        Btn_LCR_measstart.Enabled = False
        Btn_LCR_measstop.Enabled = True
        Btn_LCR_meascancel.Enabled = False
        Btn_LCR_meas.Enabled = True
        Gbx_LCR_output.Enabled = False
    End Sub

    Private Sub Rbtn_LCR_output_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rbtn_LCR_excelnew.CheckedChanged, Rbtn_LCR_csv.CheckedChanged, Rbtn_LCR_excel.CheckedChanged
        ' CanFocus is false while the form loads, so the radio change made in InitPara leaves
        ' MaxLineNumber at the 0 it set. Later, choosing a spreadsheet sets 1048576 and choosing
        ' CSV sets 0.
        If Me.CanFocus Then
            If (Rbtn_LCR_excelnew.Checked Or Rbtn_LCR_excel.Checked) Then
                MaxLineNumber = 1048576
            ElseIf Rbtn_LCR_csv.Checked Then
                MaxLineNumber = 0
            End If
        End If

    End Sub
End Class
