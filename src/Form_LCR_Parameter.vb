''' <summary>
''' Lets the user choose up to four measurement parameters, each picked from a drop-down list, and
''' writes the choices back to shared settings. On load, the form fills the lists from
''' Variable_lib.GetParaStr and uses Variable.mode and Variable.Model to decide which rows are
''' shown, where the rows and buttons sit, and how big the window is. It then labels the rows and
''' preselects each list from the stored values in Variable. The lists must be filled before
''' anything is preselected. OK converts the selected positions back into stored codes through
''' Variable_lib, and Cancel closes without writing anything.
''' </summary>
Public Class Form_LCR_Parameter

    Private Sub Form_LCR_Parameter_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Me.Icon = My.Resources.LCR                      '將Me的Icon設定為使用My Project裡的資源檔LCR
        ' Keep this call ahead of UpdateCbx_Para, because a ComboBox throws
        ' ArgumentOutOfRangeException when SelectedIndex is set past the items it holds.
        Call InitPara()
        Call InitForm()
        Call UpdateLbl_Para()
        Call UpdateCbx_Para()
    End Sub



    Private Sub InitPara()
        Cbx_LCR_Parameter1.Items.Clear()
        ' Both branches load list 0, so box 1 gets the same items whatever the model.
        Select Case Variable.Model
            Case Is = 7
                Cbx_LCR_Parameter1.Items.AddRange(Variable_lib.GetParaStr(0))
            Case Else
                Cbx_LCR_Parameter1.Items.AddRange(Variable_lib.GetParaStr(0))
        End Select
        Cbx_LCR_Parameter2.Items.Clear()
        Cbx_LCR_Parameter2.Items.AddRange(Variable_lib.GetParaStr(1))
        Cbx_LCR_Parameter3.Items.Clear()
        Cbx_LCR_Parameter3.Items.AddRange(Variable_lib.GetParaStr(2))
        Cbx_LCR_Parameter4.Items.Clear()
        Cbx_LCR_Parameter4.Items.AddRange(Variable_lib.GetParaStr(3))
        ' In mode 0, Model 1 shows rows 1–2, Model 7 shows row 1 only, and any other model shows
        ' all four rows. Mode 2 shows rows 1 and 3. Any other mode leaves visibility as the
        ' designer set it.
        Select Case Variable.mode
            Case 0
                Select Case Variable.Model
                    Case Is = 1
                        Lbl_PARA1.Visible = True
                        Cbx_LCR_Parameter1.Visible = True
                        Lbl_PARA2.Visible = True
                        Cbx_LCR_Parameter2.Visible = True
                        Lbl_PARA3.Visible = False
                        Cbx_LCR_Parameter3.Visible = False
                        Lbl_PARA4.Visible = False
                        Cbx_LCR_Parameter4.Visible = False
                    Case Is = 7
                        Lbl_PARA1.Visible = True
                        Cbx_LCR_Parameter1.Visible = True
                        Lbl_PARA2.Visible = False
                        Cbx_LCR_Parameter2.Visible = False
                        Lbl_PARA3.Visible = False
                        Cbx_LCR_Parameter3.Visible = False
                        Lbl_PARA4.Visible = False
                        Cbx_LCR_Parameter4.Visible = False
                    Case Else
                        Lbl_PARA1.Visible = True
                        Cbx_LCR_Parameter1.Visible = True
                        Lbl_PARA2.Visible = True
                        Cbx_LCR_Parameter2.Visible = True
                        Lbl_PARA3.Visible = True
                        Cbx_LCR_Parameter3.Visible = True
                        Lbl_PARA4.Visible = True
                        Cbx_LCR_Parameter4.Visible = True
                End Select
            Case 2
                Lbl_PARA1.Visible = True
                Cbx_LCR_Parameter1.Visible = True
                Lbl_PARA2.Visible = False
                Cbx_LCR_Parameter2.Visible = False
                Lbl_PARA3.Visible = True
                Cbx_LCR_Parameter3.Visible = True
                Lbl_PARA4.Visible = False
                Cbx_LCR_Parameter4.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' Rows sit 26 px apart. The buttons go just below the last visible row, and the form height
    ''' grows to match. For example, Model 7 puts the buttons at y 50 in a 114 px form, while four
    ''' rows put them at y 128 in a 193 px form.
    ''' </summary>
    Private Sub InitForm()
        Select Case Variable.mode
            Case 0
                Select Case Variable.Model
                    Case Is = 1
                        Me.Lbl_PARA1.Location = New System.Drawing.Point(12, 16)
                        Me.Cbx_LCR_Parameter1.Location = New System.Drawing.Point(93, 12)
                        Me.Lbl_PARA2.Location = New System.Drawing.Point(12, 42)
                        Me.Cbx_LCR_Parameter2.Location = New System.Drawing.Point(93, 38)
                        Me.Lbl_PARA3.Location = New System.Drawing.Point(12, 68)
                        Me.Cbx_LCR_Parameter3.Location = New System.Drawing.Point(93, 64)
                        Me.Lbl_PARA4.Location = New System.Drawing.Point(12, 94)
                        Me.Cbx_LCR_Parameter4.Location = New System.Drawing.Point(93, 90)
                        ' Rows 3–4 are still placed at y 64 and 90, but they are hidden, so the
                        ' buttons can sit at y 81, just under row 2.
                        Me.Btn_LCR_para_OK.Location = New System.Drawing.Point(14, 81)
                        Me.Btn_LCR_para_Cancel.Location = New System.Drawing.Point(93, 81)
                        Me.Size = New System.Drawing.Size(189, 145)
                    Case Is = 7
                        Me.Lbl_PARA1.Location = New System.Drawing.Point(12, 16)
                        Me.Cbx_LCR_Parameter1.Location = New System.Drawing.Point(93, 12)
                        Me.Btn_LCR_para_OK.Location = New System.Drawing.Point(14, 50)
                        Me.Btn_LCR_para_Cancel.Location = New System.Drawing.Point(93, 50)
                        Me.Size = New System.Drawing.Size(189, 114)
                    Case Else
                        Me.Lbl_PARA1.Location = New System.Drawing.Point(12, 16)
                        Me.Cbx_LCR_Parameter1.Location = New System.Drawing.Point(93, 12)
                        Me.Lbl_PARA2.Location = New System.Drawing.Point(12, 42)
                        Me.Cbx_LCR_Parameter2.Location = New System.Drawing.Point(93, 38)
                        Me.Lbl_PARA3.Location = New System.Drawing.Point(12, 68)
                        Me.Cbx_LCR_Parameter3.Location = New System.Drawing.Point(93, 64)
                        Me.Lbl_PARA4.Location = New System.Drawing.Point(12, 94)
                        Me.Cbx_LCR_Parameter4.Location = New System.Drawing.Point(93, 90)
                        Me.Btn_LCR_para_OK.Location = New System.Drawing.Point(14, 128)
                        Me.Btn_LCR_para_Cancel.Location = New System.Drawing.Point(93, 128)
                        Me.Size = New System.Drawing.Size(189, 193)
                End Select
            Case 2
                Me.Lbl_PARA1.Location = New System.Drawing.Point(12, 16)
                Me.Cbx_LCR_Parameter1.Location = New System.Drawing.Point(93, 12)
                Me.Lbl_PARA2.Location = New System.Drawing.Point(12, 42)
                Me.Cbx_LCR_Parameter2.Location = New System.Drawing.Point(93, 38)
                Me.Lbl_PARA3.Location = New System.Drawing.Point(12, 68)
                Me.Cbx_LCR_Parameter3.Location = New System.Drawing.Point(93, 64)
                Me.Lbl_PARA4.Location = New System.Drawing.Point(12, 94)
                Me.Cbx_LCR_Parameter4.Location = New System.Drawing.Point(93, 90)
                ' In mode 2, row 3 keeps its y 64 slot even though row 2 above it is hidden, so
                ' the buttons sit at y 102, below row 3.
                Me.Btn_LCR_para_OK.Location = New System.Drawing.Point(14, 102)
                Me.Btn_LCR_para_Cancel.Location = New System.Drawing.Point(93, 102)
                Me.Size = New System.Drawing.Size(189, 169)
        End Select
    End Sub

    Private Sub UpdateLbl_Para()
        Select Case Variable.mode
            Case 0
                ' Model 7 has a single row, so its label gets no number suffix.
                If Variable.Model = 7 Then
                    Lbl_PARA1.Text = My.Resources.Parameter
                Else
                    Lbl_PARA1.Text = My.Resources.Parameter + "1"
                End If
                Lbl_PARA2.Text = My.Resources.Parameter + "2"
                Lbl_PARA3.Text = My.Resources.Parameter + "3"
                Lbl_PARA4.Text = My.Resources.Parameter + "4"
            Case 2
                ' In mode 2 only labels 1 and 3 are set, because those are the only visible rows.
                Lbl_PARA1.Text = My.Resources.ParaMeas
                Lbl_PARA3.Text = My.Resources.ParaCalc
        End Select
    End Sub

    Private Sub UpdateCbx_Para()
        Select Case Variable.mode
            Case 0
                If Variable.Model = 7 Then
                    ' Model 7 keeps its one choice in para_LCR3511 rather than in the para array.
                    Cbx_LCR_Parameter1.SelectedIndex = Variable.para_LCR3511
                Else
                    Cbx_LCR_Parameter1.SelectedIndex = Variable.para(0)
                    Cbx_LCR_Parameter2.SelectedIndex = Variable.para(1)
                    Cbx_LCR_Parameter3.SelectedIndex = Variable.para(2)
                    Cbx_LCR_Parameter4.SelectedIndex = Variable.para(3)
                End If
            Case 2
                ' In mode 2 the stored codes are offset from list positions: para(0) holds
                ' position + 11 and para(2) holds position + 19. For example, para(0) = 13 selects
                ' item 2. A stored value one below the offset gives −1, which clears the
                ' selection. Anything lower throws.
                Cbx_LCR_Parameter1.SelectedIndex = Variable.para(0) - 11
                Cbx_LCR_Parameter2.SelectedIndex = 0
                Cbx_LCR_Parameter3.SelectedIndex = Variable.para(2) - 19
                Cbx_LCR_Parameter4.SelectedIndex = 0
        End Select
    End Sub

    ''' <summary>
    ''' Turns the selected list positions back into stored codes, using the same per-mode rules that
    ''' UpdateCbx_Para applied in reverse.
    ''' </summary>
    Private Sub Btn_LCR_para_OK_Click(sender As System.Object, e As System.EventArgs) Handles Btn_LCR_para_OK.Click
        Btn_LCR_para_OK.Enabled = False
        Btn_LCR_para_Cancel.Enabled = False
        Select Case Variable.mode
            Case 0
                ' All four positions are passed, hidden boxes included. For models other than 7,
                ' the hidden boxes still hold the values preloaded from Variable.para, so those
                ' settings pass through unchanged.
                Variable_lib.SetParameter(Cbx_LCR_Parameter1.SelectedIndex, Cbx_LCR_Parameter2.SelectedIndex, Cbx_LCR_Parameter3.SelectedIndex, Cbx_LCR_Parameter4.SelectedIndex)
            Case 2
                ' Adds back the offsets removed on load. For example, item 2 in box 1 is stored as
                ' 13 and item 0 in box 3 as 19. Boxes 2 and 4 are not written in this mode.
                Variable_lib.SetParameter_Trans(Cbx_LCR_Parameter1.SelectedIndex + 11, Cbx_LCR_Parameter3.SelectedIndex + 19)
        End Select
        ' The buttons are enabled again before closing, in case this form instance is shown again.
        Btn_LCR_para_OK.Enabled = True
        Btn_LCR_para_Cancel.Enabled = True
        ' For a mode other than 0 or 2, nothing is written, but the form still closes.
        Me.Close()
    End Sub

    Private Sub Btn_LCR_para_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Btn_LCR_para_Cancel.Click
        ' Closes without calling Variable_lib, so the stored parameters in Variable stay as they
        ' were.
        Me.Close()
    End Sub
End Class
