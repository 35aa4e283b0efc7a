''' <summary>
''' Dialog that lays out its rows by Variable.mode and Variable.Model, loads current values from
''' Variable, and on OK sends the edited values through Variable_lib. Cancel closes without sending
''' anything.
''' </summary>
Public Class Form_LCR_Set
    '----------------------------------------------------------------------------
    '   Constant
    '----------------------------------------------------------------------------
    Private Const INIT_X_LABEL As Integer = 17
    ''' <summary>
    ''' Items in a row start at X 74, which is 57 pixels right of the row's label at X 17. The label
    ''' X comes from INIT_X_LABEL on the line above.
    ''' </summary>
    Private Const INIT_X_ITEM As Integer = 74
    Private Const OFFSET_X As Integer = 313
    ''' <summary>
    ''' Labels sit 4 pixels lower than the controls in the same row: label Y 27 against item Y 23.
    ''' This keeps label text level with the control beside it.
    ''' </summary>
    Private Const INIT_Y_LABEL As Integer = 27
    Private Const INIT_Y_ITEM As Integer = 23
    ''' <summary>
    ''' Row pitch. Row n (counting from 0) has its label at Y 27 + 26n. For example, the third row
    ''' (n = 2) puts its label at Y 79 and its items at Y 75.
    ''' </summary>
    Private Const OFFSET_Y As Integer = 26
    ''' <summary>
    ''' A second control in a row sits at +84. A unit after two controls sits at +168, which the
    ''' code writes as a literal rather than as 2 * OFFSET_X_ITEM. Changing this constant moves the
    ''' second controls but not those +168 units.
    ''' </summary>
    Private Const OFFSET_X_ITEM As Integer = 84

    '----------------------------------------------------------------------------
    '   Form_LCR_Set
    '----------------------------------------------------------------------------
    Private Sub Form_LCR_Set_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '---screen---
        Me.Icon = My.Resources.LCR
        ' InitForm only places, shows, enables and fills controls from Variable.mode and
        ' Variable.Model. Nothing is sent to Variable_lib until OK is clicked.
        Call InitForm()
        ' InitData must run after InitForm. The Init* data methods assign SelectedIndex, which
        ' throws ArgumentOutOfRangeException unless InitSource has already filled that combo's
        ' Items.
        Call InitData()
    End Sub

    ''' <summary>
    ''' InitAC and InitDC place and show the rows, and InitSource fills the drop-down lists.
    ''' InitFrame then sizes the group boxes and the form, and moves the OK and Cancel buttons.
    ''' </summary>
    Private Sub InitForm()
        '----------------------------------------------------------------------------
        '   InitForm
        '----------------------------------------------------------------------------
        Call InitAC()
        Call InitDC()
        Call InitSource()
        Call InitFrame()
    End Sub

    ''' <summary>
    ''' Only modes 0 and 2 get a layout. For any other mode, the AC rows keep the positions and
    ''' visibility set in the designer.
    ''' </summary>
    Private Sub InitAC()
        '----------------------------------------------------------------------------
        '   InitAC
        '----------------------------------------------------------------------------
        Select Case (Variable.mode)
            ' Mode 0 lays out rows by model. Mode 2 uses one fixed layout whatever the model.
            Case 0
                Call InitAC_LCR()
            Case 2
                Call InitAC_Trans()
        End Select
    End Sub

    ''' <summary>
    ''' Two column cursors, pntLabel and pntItem, move down by OFFSET_Y only after a row is actually
    ''' shown. A hidden row therefore leaves no gap. The first column starts at (17, 27) for labels
    ''' and (74, 23) for items, and the second column restarts at (330, 27) and (387, 23).
    ''' </summary>
    Private Sub InitAC_LCR()
        '----------------------------------------------------------------------------
        '   InitAC_LCR
        '----------------------------------------------------------------------------
        Dim pntLabel As New Point(INIT_X_LABEL, INIT_Y_LABEL)
        Dim pntItem As New Point(INIT_X_ITEM, INIT_Y_ITEM)

        '---frequency---
        Lbl_LCR_FREQ.Visible = True
        Lbl_LCR_FREQ_unit.Visible = True

        ' Frequency is always the first row: label at (17, 27), item at (74, 23).
        Lbl_LCR_FREQ.Location = pntLabel

        ' Model 7 picks its frequency from a fixed list. Every other model types a value into the
        ' text box, and the unused control of the pair is hidden.
        Select Case Variable.Model
            Case 7
                Tbx_LCR_FREQ.Visible = False
                Cbx_LCR_FREQ.Visible = True
                Cbx_LCR_FREQ.Location = pntItem
            Case Else
                Tbx_LCR_FREQ.Visible = True
                Cbx_LCR_FREQ.Visible = False
                Tbx_LCR_FREQ.Location = pntItem
        End Select

        ' A unit sits OFFSET_X_ITEM (84) right of a single item and on the label's Y, so here it
        ' lands at X 74 + 84 = 158.
        Lbl_LCR_FREQ_unit.Location = New Point(pntItem.X + OFFSET_X_ITEM, pntLabel.Y)

        '---level---
        pntLabel.Offset(0, OFFSET_Y)
        ' The level row is always the second row: label Y 53, item Y 49.
        pntItem.Offset(0, OFFSET_Y)

        Lbl_LCR_LEVEL.Visible = True

        Select Case Variable.Model
            ' Model 7 uses its own fixed-choice level list, with no value box. The unit label
            ' therefore takes the place the value box has for other models.
            Case 7
                Cbx_LCR_LEVEL3511.Visible = True
                Cbx_LCR_LEVEL.Visible = False
                Tbx_LCR_LEVEL.Visible = False
                Cbx_LCR_LEVEL3511.Location = pntItem
                Lbl_LCR_LEVEL_unit.Location = New Point(pntItem.X + OFFSET_X_ITEM, pntLabel.Y)
            Case Else
                Cbx_LCR_LEVEL3511.Visible = False
                Cbx_LCR_LEVEL.Visible = True
                Tbx_LCR_LEVEL.Visible = True
                Cbx_LCR_LEVEL.Location = pntItem
                Tbx_LCR_LEVEL.Location = New Point(pntItem.X + OFFSET_X_ITEM, pntItem.Y)
                ' With two controls in the row (mode list, then value box at +84), the unit moves
                ' further right to +168, X 242.
                Lbl_LCR_LEVEL_unit.Location = New Point(pntItem.X + 168, pntLabel.Y)
        End Select
        Lbl_LCR_LEVEL_unit.Visible = True

        ' The label is placed after the Select because pntLabel is not changed inside it, so
        ' either order gives the same spot.
        Lbl_LCR_LEVEL.Location = pntLabel

        '---limit---
        pntLabel.Offset(0, OFFSET_Y)
        ' This offset always moves the cursors to the third row (label Y 79), even when the limit
        ' row turns out hidden. The extra offset inside Case Else then moves them past the limit
        ' row, so for models 6 and 7 the next shown row takes Y 79.
        pntItem.Offset(0, OFFSET_Y)
        Select Case Variable.Model
            ' Models 6 and 7 hide the whole limit row. InitData skips InitLimit for them, and OK
            ' skips SetLimit and SetLimitVal, so the three stay consistent.
            Case 6, 7
                Lbl_LCR_LIMIT.Visible = False
                Cbx_LCR_LIMIT.Visible = False
                Tbx_LCR_LIMIT.Visible = False
                Lbl_LCR_LIMIT_unit.Visible = False
            Case Else
                Lbl_LCR_LIMIT.Visible = True
                Cbx_LCR_LIMIT.Visible = True
                Tbx_LCR_LIMIT.Visible = True
                Lbl_LCR_LIMIT_unit.Visible = True

                Lbl_LCR_LIMIT.Location = pntLabel
                Cbx_LCR_LIMIT.Location = pntItem
                Tbx_LCR_LIMIT.Location = New Point(pntItem.X + OFFSET_X_ITEM, pntItem.Y)
                Lbl_LCR_LIMIT_unit.Location = New Point(pntItem.X + 168, pntLabel.Y)

                pntLabel.Offset(0, OFFSET_Y)
                pntItem.Offset(0, OFFSET_Y)
        End Select

        '---range---
        Select Case Variable.Model
            ' Only model 6 hides the range row. Model 7 keeps it, with a range list that the
            ' frequency handler rebuilds.
            Case 6
                Lbl_LCR_RANGE.Visible = False
                Cbx_LCR_RANGE_auto.Visible = False
                Cbx_LCR_RANGE.Visible = False
            Case Else
                Lbl_LCR_RANGE.Visible = True
                Cbx_LCR_RANGE_auto.Visible = True
                Cbx_LCR_RANGE.Visible = True

                Lbl_LCR_RANGE.Location = pntLabel
                Cbx_LCR_RANGE_auto.Location = pntItem
                Cbx_LCR_RANGE.Location = New Point(pntItem.X + OFFSET_X_ITEM, pntItem.Y)

                pntLabel.Offset(0, OFFSET_Y)
                pntItem.Offset(0, OFFSET_Y)
        End Select

        '---lowz---
        Select Case Variable.Model
            ' Low-Z is hidden for models 1, 6 and 7. For model 1 InitLowz still sets the index and
            ' OK still calls SetLowZ, because those only test for models 6 and 7.
            Case 1, 6, 7
                Lbl_LCR_LOWZ.Visible = False
                Cbx_LCR_LOWZ.Visible = False
            Case Else
                Lbl_LCR_LOWZ.Visible = True
                Cbx_LCR_LOWZ.Visible = True

                Lbl_LCR_LOWZ.Location = pntLabel
                Cbx_LCR_LOWZ.Location = pntItem

                pntLabel.Offset(0, OFFSET_Y)
                pntItem.Offset(0, OFFSET_Y)
        End Select

        '---2nd column---
        pntLabel.X = 330
        ' The second column always restarts at the first row, however many rows the first column
        ' used.
        pntLabel.Y = INIT_Y_LABEL

        pntItem.X = 387
        pntItem.Y = INIT_Y_ITEM

        '---trig---
        Lbl_LCR_TRIG.Visible = True
        Cbx_LCR_TRIG.Visible = True

        ' Trigger is always the first row of the second column in this mode: label (330, 27), item
        ' (387, 23).
        Lbl_LCR_TRIG.Location = pntLabel
        Cbx_LCR_TRIG.Location = pntItem

        pntLabel.Offset(0, OFFSET_Y)
        pntItem.Offset(0, OFFSET_Y)

        ' In this mode the trigger is shown but read-only. OK still sends its loaded index through
        ' SetTrig.
        Cbx_LCR_TRIG.Enabled = False

        '---DC bias---
        Select Case Variable.Model
            ' DC bias uses the same hidden set as low-Z (models 1, 6 and 7). For model 1 the row
            ' is hidden, but InitDcbias still loads it and OK still sends it.
            Case 1, 6, 7
                Lbl_LCR_DCBIAS.Visible = False
                Cbx_LCR_DCBIAS.Visible = False
                Tbx_LCR_DCBIAS.Visible = False
                Cbx_LCR_DCBIAS_unit.Visible = False
            Case Else
                Lbl_LCR_DCBIAS.Visible = True
                Cbx_LCR_DCBIAS.Visible = True
                Tbx_LCR_DCBIAS.Visible = True
                Cbx_LCR_DCBIAS_unit.Visible = True

                Lbl_LCR_DCBIAS.Location = pntLabel
                Cbx_LCR_DCBIAS.Location = pntItem
                Tbx_LCR_DCBIAS.Location = New Point(pntItem.X + OFFSET_X_ITEM, pntItem.Y)
                ' The bias unit is a drop-down rather than a label, so it is placed on the item Y
                ' (pntItem.Y), not the label Y like the other unit labels.
                Cbx_LCR_DCBIAS_unit.Location = New Point(pntItem.X + 168, pntItem.Y)

                pntLabel.Offset(0, OFFSET_Y)
                pntItem.Offset(0, OFFSET_Y)
        End Select

        '---speed---
        Lbl_LCR_SPEED.Visible = True
        Cbx_LCR_SPEED.Visible = True

        Lbl_LCR_SPEED.Location = pntLabel
        Cbx_LCR_SPEED.Location = pntItem

        ' Only model 6 shows the wave count box, in the speed row at X 387 + 84 = 471. InitSpeed
        ' and the speed handler decide whether it is editable.
        Select Case Variable.Model
            Case 6
                Tbx_LCR_WAVE.Visible = True
                Tbx_LCR_WAVE.Location = New Point(pntItem.X + OFFSET_X_ITEM, pntItem.Y)
            Case Else
                Tbx_LCR_WAVE.Visible = False
        End Select

        ' The speed row always advances the cursors because it is shown for every model.
        pntLabel.Offset(0, OFFSET_Y)
        pntItem.Offset(0, OFFSET_Y)

        '---AVG---
        Select Case Variable.Model
            ' Model 7 hides average, delay and sync. These match the rows InitData skips under its
            ' Model <> 7 test.
            Case 7
                Lbl_LCR_AVG.Visible = False
                Nbx_LCR_AVG.Visible = False
            Case Else
                Lbl_LCR_AVG.Visible = True
                Nbx_LCR_AVG.Visible = True

                Lbl_LCR_AVG.Location = pntLabel
                Nbx_LCR_AVG.Location = pntItem

                pntLabel.Offset(0, OFFSET_Y)
                pntItem.Offset(0, OFFSET_Y)
        End Select

        '---Delay---
        Select Case Variable.Model
            Case 7
                Lbl_LCR_DELAY.Visible = False
                Tbx_LCR_DELAY.Visible = False
                Lbl_LCR_DELAY_unit.Visible = False
            Case Else
                Lbl_LCR_DELAY.Visible = True
                Tbx_LCR_DELAY.Visible = True
                Lbl_LCR_DELAY_unit.Visible = True

                Lbl_LCR_DELAY.Location = pntLabel
                Tbx_LCR_DELAY.Location = pntItem
                Lbl_LCR_DELAY_unit.Location = New Point(pntItem.X + OFFSET_X_ITEM, pntLabel.Y)

                pntLabel.Offset(0, OFFSET_Y)
                pntItem.Offset(0, OFFSET_Y)
        End Select
        '---sync---
        Select Case Variable.Model
            ' Sync is hidden for models 0 and 7. For model 0, InitSync still loads it and OK still
            ' sends it, because those only test for model 7.
            Case 0, 7
                Lbl_LCR_SYNC.Visible = False
                Cbx_LCR_SYNC.Visible = False
                Tbx_LCR_SYNC_TIME.Visible = False
                Lbl_LCR_SYNC_unit.Visible = False
            Case Else
                Lbl_LCR_SYNC.Visible = True
                Cbx_LCR_SYNC.Visible = True
                Tbx_LCR_SYNC_TIME.Visible = True
                Lbl_LCR_SYNC_unit.Visible = True

                Lbl_LCR_SYNC.Location = pntLabel
                Cbx_LCR_SYNC.Location = pntItem
                Tbx_LCR_SYNC_TIME.Location = New Point(pntItem.X + OFFSET_X_ITEM, pntItem.Y)
                Lbl_LCR_SYNC_unit.Location = New Point(pntItem.X + 168, pntLabel.Y)

                pntLabel.Offset(0, OFFSET_Y)
                pntItem.Offset(0, OFFSET_Y)
        End Select

        '---3511---
        Select Case Variable.Model
            ' The circuit rows are shown only for model 7. Trace for model 7: trigger is row 1, DC
            ' bias is hidden, speed is row 2, and average, delay and sync are hidden. That leaves
            ' circuit at label Y 79, item Y 75.
            Case 7
                Lbl_LCR_CIRCUIT.Visible = True
                Cbx_LCR_CIRCUIT_auto.Visible = True
                Cbx_LCR_CIRCUIT.Visible = True

                Lbl_LCR_CIRCUIT.Location = pntLabel
                Cbx_LCR_CIRCUIT_auto.Location = pntItem
                Cbx_LCR_CIRCUIT.Location = New Point(pntItem.X + OFFSET_X_ITEM, pntItem.Y)

                pntLabel.Offset(0, OFFSET_Y)
                pntItem.Offset(0, OFFSET_Y)
            Case Else
                Lbl_LCR_CIRCUIT.Visible = False
                Cbx_LCR_CIRCUIT_auto.Visible = False
                Cbx_LCR_CIRCUIT.Visible = False
        End Select


    End Sub

    ''' <summary>
    ''' Mode 2 shows every first-column row in a fixed order, whatever the model: frequency, level,
    ''' limit, range, low-Z. Frequency always uses the text box here and level the mode list plus
    ''' value box. Each row's offset comes before it, so rows run from Y 27 to Y 131.
    ''' </summary>
    Private Sub InitAC_Trans()
        '----------------------------------------------------------------------------
        '   InitAC_Trans
        '----------------------------------------------------------------------------
        Dim pntLabel As New Point(INIT_X_LABEL, INIT_Y_LABEL)
        Dim pntItem As New Point(INIT_X_ITEM, INIT_Y_ITEM)

        '---frequency---
        Cbx_LCR_FREQ.Visible = False

        ' The text box is shown even for model 7, whose InitFreq fills only the drop-down.
        ' InitSource fills lists by model, not by mode.
        Lbl_LCR_FREQ.Visible = True
        Tbx_LCR_FREQ.Visible = True
        Lbl_LCR_FREQ_unit.Visible = True

        Lbl_LCR_FREQ.Location = pntLabel
        Tbx_LCR_FREQ.Location = pntItem
        Lbl_LCR_FREQ_unit.Location = New Point(pntItem.X + OFFSET_X_ITEM, pntLabel.Y)

        '---level---
        pntLabel.Offset(0, OFFSET_Y)
        pntItem.Offset(0, OFFSET_Y)

        Cbx_LCR_LEVEL3511.Visible = False
        Lbl_LCR_LEVEL.Visible = True
        Cbx_LCR_LEVEL.Visible = True
        Tbx_LCR_LEVEL.Visible = True
        Lbl_LCR_LEVEL_unit.Visible = True

        Lbl_LCR_LEVEL.Location = pntLabel
        Cbx_LCR_LEVEL.Location = pntItem
        Tbx_LCR_LEVEL.Location = New Point(pntItem.X + OFFSET_X_ITEM, pntItem.Y)
        Lbl_LCR_LEVEL_unit.Location = New Point(pntItem.X + 168, pntLabel.Y)

        '---limit---
        pntLabel.Offset(0, OFFSET_Y)
        pntItem.Offset(0, OFFSET_Y)

        Lbl_LCR_LIMIT.Visible = True
        Cbx_LCR_LIMIT.Visible = True
        Tbx_LCR_LIMIT.Visible = True
        Lbl_LCR_LIMIT_unit.Visible = True

        Lbl_LCR_LIMIT.Location = pntLabel
        Cbx_LCR_LIMIT.Location = pntItem
        Tbx_LCR_LIMIT.Location = New Point(pntItem.X + OFFSET_X_ITEM, pntItem.Y)
        Lbl_LCR_LIMIT_unit.Location = New Point(pntItem.X + 168, pntLabel.Y)

        '---range---
        pntLabel.Offset(0, OFFSET_Y)
        pntItem.Offset(0, OFFSET_Y)

        Lbl_LCR_RANGE.Visible = True
        Cbx_LCR_RANGE_auto.Visible = True
        Cbx_LCR_RANGE.Visible = True

        Lbl_LCR_RANGE.Location = pntLabel
        Cbx_LCR_RANGE_auto.Location = pntItem
        Cbx_LCR_RANGE.Location = New Point(pntItem.X + OFFSET_X_ITEM, pntItem.Y)

        '---lowz---
        pntLabel.Offset(0, OFFSET_Y)
        pntItem.Offset(0, OFFSET_Y)

        Lbl_LCR_LOWZ.Visible = True
        Cbx_LCR_LOWZ.Visible = True

        Lbl_LCR_LOWZ.Location = pntLabel
        Cbx_LCR_LOWZ.Location = pntItem

        '---2nd column---
        pntLabel.Offset(0, OFFSET_Y)
        pntItem.Offset(0, OFFSET_Y)

        pntLabel.X = 330
        pntLabel.Y = INIT_Y_LABEL

        pntItem.X = 387
        pntItem.Y = INIT_Y_ITEM

        '---trig---禁止
        Lbl_LCR_TRIG.Visible = False
        ' The trigger row is hidden in this mode, but InitTrig still sets its index and OK still
        ' sends it through SetTrig.
        Cbx_LCR_TRIG.Visible = False

        '---DC bias---
        Lbl_LCR_DCBIAS.Visible = False
        ' The DC bias row is hidden here. OK still calls SetDcBias for any model other than 6 and
        ' 7, using the index InitDcbias loaded.
        Cbx_LCR_DCBIAS.Visible = False
        Tbx_LCR_DCBIAS.Visible = False
        Cbx_LCR_DCBIAS_unit.Visible = False

        '---speed---
        Lbl_LCR_SPEED.Visible = True
        Cbx_LCR_SPEED.Visible = True
        ' Wave is hidden for every model in this mode. OK still sends Tbx_LCR_WAVE for models
        ' other than 7.
        Tbx_LCR_WAVE.Visible = False

        ' With trigger and DC bias hidden, speed becomes the first row of the second column at
        ' (330, 27).
        Lbl_LCR_SPEED.Location = pntLabel
        Cbx_LCR_SPEED.Location = pntItem

        pntLabel.Offset(0, OFFSET_Y)
        pntItem.Offset(0, OFFSET_Y)

        '---AVG---
        Lbl_LCR_AVG.Visible = True
        Nbx_LCR_AVG.Visible = True

        Lbl_LCR_AVG.Location = pntLabel
        Nbx_LCR_AVG.Location = pntItem

        pntLabel.Offset(0, OFFSET_Y)
        pntItem.Offset(0, OFFSET_Y)

        '---Delay---
        Lbl_LCR_DELAY.Visible = True
        Tbx_LCR_DELAY.Visible = True
        Lbl_LCR_DELAY_unit.Visible = True

        Lbl_LCR_DELAY.Location = pntLabel
        Tbx_LCR_DELAY.Location = pntItem
        Lbl_LCR_DELAY_unit.Location = New Point(pntItem.X + OFFSET_X_ITEM, pntLabel.Y)

        pntLabel.Offset(0, OFFSET_Y)
        pntItem.Offset(0, OFFSET_Y)

        '---sync---
        Lbl_LCR_SYNC.Visible = True
        Cbx_LCR_SYNC.Visible = True
        Tbx_LCR_SYNC_TIME.Visible = True
        Lbl_LCR_SYNC_unit.Visible = True

        ' Sync follows speed, average and delay, so it lands on the fourth row at label Y 105.
        Lbl_LCR_SYNC.Location = pntLabel
        Cbx_LCR_SYNC.Location = pntItem
        Tbx_LCR_SYNC_TIME.Location = New Point(pntItem.X + OFFSET_X_ITEM, pntItem.Y)
        Lbl_LCR_SYNC_unit.Location = New Point(pntItem.X + 168, pntLabel.Y)

        pntLabel.Offset(0, OFFSET_Y)
        pntItem.Offset(0, OFFSET_Y)

        '---3511---
        Lbl_LCR_CIRCUIT.Visible = False
        ' The circuit rows are hidden in mode 2 even for model 7. InitData still calls InitCircuit
        ' for model 7, and OK still sends SetCircuitAuto.
        Cbx_LCR_CIRCUIT_auto.Visible = False
        Cbx_LCR_CIRCUIT.Visible = False
    End Sub

    ''' <summary>
    ''' Mode 0 lays out the DC rows by model. Mode 2 hides the whole DC group. Any other mode leaves
    ''' the DC group as the designer set it.
    ''' </summary>
    Private Sub InitDC()
        '----------------------------------------------------------------------------
        '   InitDC
        '----------------------------------------------------------------------------
        Select Case (Variable.mode)
            Case 0
                Call InitDC_LCR()
            Case 2
                Call InitDC_Trans()
        End Select

    End Sub

    ''' <summary>
    ''' The DC rows use the same starting points and offsets as the AC rows. Each shown row advances
    ''' the cursors, and hidden rows take no space.
    ''' </summary>
    Private Sub InitDC_LCR()
        '----------------------------------------------------------------------------
        '   InitDC_LCR
        '----------------------------------------------------------------------------
        Dim pntLabel As New Point(INIT_X_LABEL, INIT_Y_LABEL)
        Dim pntItem As New Point(INIT_X_ITEM, INIT_Y_ITEM)
        ' Models 6 and 7 have no DC group. The early return leaves every DC control where the
        ' designer placed it.
        If Variable.Model = 6 Or Variable.Model = 7 Then
            Gbx_LCR_set_dc.Visible = False
            Return
        Else
            Gbx_LCR_set_dc.Visible = True
        End If

        '---level---
        Lbl_LCR_LEVEL_dc.Visible = True
        Cbx_LCR_LEVEL_dc.Visible = True
        Tbx_LCR_LEVEL_dc.Visible = True
        Lbl_LCR_LEVEL_unit_dc.Visible = True

        ' The DC level row is always the first DC row: label (17, 27), item (74, 23).
        Lbl_LCR_LEVEL_dc.Location = pntLabel
        Cbx_LCR_LEVEL_dc.Location = pntItem
        Tbx_LCR_LEVEL_dc.Location = New Point(pntItem.X + OFFSET_X_ITEM, pntItem.Y)
        Lbl_LCR_LEVEL_unit_dc.Location = New Point(pntItem.X + 168, pntLabel.Y)

        pntLabel.Offset(0, OFFSET_Y)
        pntItem.Offset(0, OFFSET_Y)

        ' The DC level row is shown for every model, but only model 0 can edit it. InitLevel_dc
        ' fills fixed values for the other models.
        Select Case Variable.Model
            Case 0
                Cbx_LCR_LEVEL_dc.Enabled = True
                Tbx_LCR_LEVEL_dc.Enabled = True
            Case Else
                Cbx_LCR_LEVEL_dc.Enabled = False
                Tbx_LCR_LEVEL_dc.Enabled = False
        End Select

        '---Limit---
        Select Case Variable.Model
            ' The limit row is shown only for model 0. For other models the range row moves up
            ' into the second row.
            Case 0
                Lbl_LCR_LIMIT_dc.Visible = True
                Cbx_LCR_LIMIT_dc.Visible = True
                Tbx_LCR_LIMIT_dc.Visible = True
                Lbl_LCR_LIMIT_unit_dc.Visible = True

                Lbl_LCR_LIMIT_dc.Location = pntLabel
                Cbx_LCR_LIMIT_dc.Location = pntItem
                Tbx_LCR_LIMIT_dc.Location = New Point(pntItem.X + OFFSET_X_ITEM, pntItem.Y)
                Lbl_LCR_LIMIT_unit_dc.Location = New Point(pntItem.X + 168, pntLabel.Y)

                pntLabel.Offset(0, OFFSET_Y)
                pntItem.Offset(0, OFFSET_Y)
            Case Else
                Lbl_LCR_LIMIT_dc.Visible = False
                Cbx_LCR_LIMIT_dc.Visible = False
                Tbx_LCR_LIMIT_dc.Visible = False
                Lbl_LCR_LIMIT_unit_dc.Visible = False
        End Select

        '---range---
        Lbl_LCR_RANGE_dc.Visible = True
        Cbx_LCR_RANGE_auto_dc.Visible = True
        Cbx_LCR_RANGE_dc.Visible = True

        Lbl_LCR_RANGE_dc.Location = pntLabel
        Cbx_LCR_RANGE_auto_dc.Location = pntItem
        Cbx_LCR_RANGE_dc.Location = New Point(pntItem.X + OFFSET_X_ITEM, pntItem.Y)

        pntLabel.Offset(0, OFFSET_Y)
        pntItem.Offset(0, OFFSET_Y)

        '---lowz---
        Select Case (Variable.Model)
            ' Only model 1 hides DC low-Z. OK still sends SetLowZ_dc for model 1 in mode 0.
            Case 1
                Lbl_LCR_LOWZ_dc.Visible = False
                Cbx_LCR_LOWZ_dc.Visible = False
            Case Else
                Lbl_LCR_LOWZ_dc.Visible = True
                Cbx_LCR_LOWZ_dc.Visible = True

                Lbl_LCR_LOWZ_dc.Location = pntLabel
                Cbx_LCR_LOWZ_dc.Location = pntItem

                pntLabel.Offset(0, OFFSET_Y)
                pntItem.Offset(0, OFFSET_Y)
        End Select

        '---2nd column---
        Select Case (Variable.Model)
            ' Only model 0 switches to the second column here, after at most four rows (level,
            ' limit, range, low-Z). Other models keep speed and average in the first column. For
            ' example, model 4 puts level, range, low-Z, speed and average in rows 1 to 5, with
            ' average at label Y 131.
            Case 0
                pntLabel.X = 330
                pntLabel.Y = INIT_Y_LABEL

                pntItem.X = 387
                pntItem.Y = INIT_Y_ITEM
        End Select

        '---speed---
        Lbl_LCR_SPEED_dc.Visible = True
        Cbx_LCR_SPEED_dc.Visible = True

        Lbl_LCR_SPEED_dc.Location = pntLabel
        Cbx_LCR_SPEED_dc.Location = pntItem

        pntLabel.Offset(0, OFFSET_Y)
        pntItem.Offset(0, OFFSET_Y)

        '---AVG---
        Lbl_LCR_AVG_dc.Visible = True
        Nbx_LCR_AVG_dc.Visible = True

        Lbl_LCR_AVG_dc.Location = pntLabel
        Nbx_LCR_AVG_dc.Location = pntItem

        pntLabel.Offset(0, OFFSET_Y)
        pntItem.Offset(0, OFFSET_Y)

        '---DC Adjust, LineFreq, Base, Coef---
        Select Case (Variable.Model)
            ' Case 0 is empty on purpose: model 0 is already in the second column with speed and
            ' average placed. Its DC adjust and delay follow as rows 3 and 4 there. Every other
            ' model restarts at the top of the second column.
            Case 0
            Case Else
                pntLabel.X = 330
                pntLabel.Y = INIT_Y_LABEL

                pntItem.X = 387
                pntItem.Y = INIT_Y_ITEM
        End Select

        Select Case (Variable.Model)
            ' DC adjust is shown only for models 0 and 4. OK sends SetDCAdj_dc for every mode 0
            ' model other than 6 and 7.
            Case 0, 4

                Lbl_LCR_DCAdj_dc.Visible = True
                Cbx_LCR_DCAdj_dc.Visible = True

                Lbl_LCR_DCAdj_dc.Location = pntLabel
                Cbx_LCR_DCAdj_dc.Location = pntItem

                pntLabel.Offset(0, OFFSET_Y)
                pntItem.Offset(0, OFFSET_Y)
            Case Else
                Lbl_LCR_DCAdj_dc.Visible = False
                Cbx_LCR_DCAdj_dc.Visible = False
        End Select

        '---Delay---
        Select Case (Variable.Model)
            ' The trigger delay row is shown only for model 0. The next three rows (DC delay,
            ' adjust delay, line frequency) are shown for every model except 0, the reverse set.
            Case 0
                Lbl_LCR_DELAY_dc.Visible = True
                Tbx_LCR_DELAY_dc.Visible = True
                Lbl_LCR_DELAY_unit_dc.Visible = True

                Lbl_LCR_DELAY_dc.Location = pntLabel
                Tbx_LCR_DELAY_dc.Location = pntItem
                Lbl_LCR_DELAY_unit_dc.Location = New Point(pntItem.X + OFFSET_X_ITEM, pntLabel.Y)

                pntLabel.Offset(0, OFFSET_Y)
                pntItem.Offset(0, OFFSET_Y)
            Case Else
                Lbl_LCR_DELAY_dc.Visible = False
                Tbx_LCR_DELAY_dc.Visible = False
                Lbl_LCR_DELAY_unit_dc.Visible = False
        End Select
        '---DcDelay , Adj delay, LineFreq---

        Select Case (Variable.Model)
            Case 0
                Lbl_LCR_DCDLY_dc.Visible = False
                Tbx_LCR_DCDLY_dc.Visible = False
                Lbl_LCR_DCDLY_unit_dc.Visible = False
            Case Else
                Lbl_LCR_DCDLY_dc.Visible = True
                Tbx_LCR_DCDLY_dc.Visible = True
                Lbl_LCR_DCDLY_unit_dc.Visible = True

                ' For model 4 this follows DC adjust in the second column, at label Y 53. For
                ' other non-0 models it is the first second-column row, at Y 27.
                Lbl_LCR_DCDLY_dc.Location = pntLabel
                Tbx_LCR_DCDLY_dc.Location = pntItem
                Lbl_LCR_DCDLY_unit_dc.Location = New Point(pntItem.X + OFFSET_X_ITEM, pntLabel.Y)

                pntLabel.Offset(0, OFFSET_Y)
                pntItem.Offset(0, OFFSET_Y)
        End Select

        Select Case (Variable.Model)
            Case 0
                Lbl_LCR_ADJDLY_dc.Visible = False
                Tbx_LCR_ADJDLY_dc.Visible = False
                Lbl_LCR_ADJDLY_unit_dc.Visible = False
            Case Else
                Lbl_LCR_ADJDLY_dc.Visible = True
                Tbx_LCR_ADJDLY_dc.Visible = True
                Lbl_LCR_ADJDLY_unit_dc.Visible = True

                Lbl_LCR_ADJDLY_dc.Location = pntLabel
                Tbx_LCR_ADJDLY_dc.Location = pntItem
                Lbl_LCR_ADJDLY_unit_dc.Location = New Point(pntItem.X + OFFSET_X_ITEM, pntLabel.Y)

                pntLabel.Offset(0, OFFSET_Y)
                pntItem.Offset(0, OFFSET_Y)
        End Select

        ' Line frequency is the last positioned row. Its offset leaves the cursors one row lower,
        ' but nothing uses them after this.
        Select Case (Variable.Model)
            Case 0
                Lbl_LCR_LFREQ_dc.Visible = False
                Cbx_LCR_LFREQ_dc.Visible = False
            Case Else
                Lbl_LCR_LFREQ_dc.Visible = True
                Cbx_LCR_LFREQ_dc.Visible = True

                Lbl_LCR_LFREQ_dc.Location = pntLabel
                Cbx_LCR_LFREQ_dc.Location = pntItem

                pntLabel.Offset(0, OFFSET_Y)
                pntItem.Offset(0, OFFSET_Y)
        End Select


        '---temp---
        Select Case (Variable.Model)
            ' The temperature group is hidden for models 0, 1 and 4. For the other models its base
            ' unit label is set to degrees Celsius from resources.
            Case 0, 1, 4
                Gbx_LCR_set_dc_temp.Visible = False
            Case Else
                Gbx_LCR_set_dc_temp.Visible = True

                Lbl_LCR_BASE_unit_dc.Text = My.Resources.DegreeCelsius
        End Select

    End Sub

    ''' <summary>
    ''' Mode 2 has no DC settings. This hides the group that InitFrame still sizes and places.
    ''' </summary>
    Private Sub InitDC_Trans()
        '----------------------------------------------------------------------------
        '   InitDC_Trans
        '----------------------------------------------------------------------------
        Gbx_LCR_set_dc.Visible = False
        Return
    End Sub

    ''' <summary>
    ''' Each list is cleared before filling, so items set in the designer are replaced, not appended
    ''' to. The lists filled here decide which SelectedIndex assignments in InitData can succeed.
    ''' </summary>
    Private Sub InitSource()
        '----------------------------------------------------------------------------
        '   InitSource
        '----------------------------------------------------------------------------
        Select Case (Variable.Model)
            ' Model 6 fills only its own level and speed lists in this Select. Its limit, range,
            ' low-Z and DC bias lists stay as the designer left them.
            Case 6
                '---Level---
                Cbx_LCR_LEVEL.Items.Clear()
                Cbx_LCR_LEVEL.Items.AddRange(Variable.levelStr_IM7580)

                '---Speed---
                Cbx_LCR_SPEED.Items.Clear()
                Cbx_LCR_SPEED.Items.AddRange(Variable.speedStr_IM7580)

            ' Model 7 fills the frequency and level drop-downs that only it shows, plus range,
            ' speed and the two circuit lists. It does not fill Cbx_LCR_LEVEL or the limit, low-Z
            ' and DC bias lists.
            Case 7
                '---frequency---
                Cbx_LCR_FREQ.Items.Clear()
                Cbx_LCR_FREQ.Items.AddRange(Variable.freqStr_LCR3511)

                '---level---
                Cbx_LCR_LEVEL3511.Items.Clear()
                Cbx_LCR_LEVEL3511.Items.AddRange(Variable.levelStr_LCR3511)

                '---range---
                Cbx_LCR_RANGE_auto.Items.Clear()
                Cbx_LCR_RANGE_auto.Items.AddRange(Variable.range_autoStr)

                Cbx_LCR_RANGE.Items.Clear()
                ' For model 7 this full list is only temporary. InitFreq sets
                ' Cbx_LCR_FREQ.SelectedIndex, and the frequency handler replaces the list with
                ' GetRangeStrLCR3511 before InitRange sets the index.
                Cbx_LCR_RANGE.Items.AddRange(Variable_lib.GetAllRangeStr)

                '---speed---
                Cbx_LCR_SPEED.Items.Clear()
                Cbx_LCR_SPEED.Items.AddRange(Variable.speedStr_LCR3511)

                '---3511---
                Cbx_LCR_CIRCUIT_auto.Items.Clear()
                Cbx_LCR_CIRCUIT_auto.Items.AddRange(Variable.circuit_autoStr)

                Cbx_LCR_CIRCUIT.Items.Clear()
                Cbx_LCR_CIRCUIT.Items.AddRange(Variable.circuitStr)

            Case Else
                '---Level---
                Cbx_LCR_LEVEL.Items.Clear()
                ' All remaining models share the generic level, range and speed lists, and get the
                ' OFF/ON lists for limit, low-Z and DC bias.
                Cbx_LCR_LEVEL.Items.AddRange(Variable.levelStr)

                '---limit---
                Cbx_LCR_LIMIT.Items.Clear()
                ' Items go in as "OFF" then "ON", so index 0 is off and 1 is on. The Init* methods
                ' and handlers rely on this order when they disable or enable the matching text
                ' box. Keep the same order for every OFF/ON list below.
                Cbx_LCR_LIMIT.Items.Add("OFF")
                Cbx_LCR_LIMIT.Items.Add("ON")

                '---range---
                Cbx_LCR_RANGE_auto.Items.Clear()
                Cbx_LCR_RANGE_auto.Items.AddRange(Variable.range_autoStr)

                Cbx_LCR_RANGE.Items.Clear()
                Cbx_LCR_RANGE.Items.AddRange(Variable_lib.GetAllRangeStr)

                '---lowz---
                Cbx_LCR_LOWZ.Items.Clear()
                Cbx_LCR_LOWZ.Items.Add("OFF")
                Cbx_LCR_LOWZ.Items.Add("ON")

                '---DC bias---
                Cbx_LCR_DCBIAS.Items.Clear()
                Cbx_LCR_DCBIAS.Items.Add("OFF")
                Cbx_LCR_DCBIAS.Items.Add("ON")

                '---speed---
                Cbx_LCR_SPEED.Items.Clear()
                Cbx_LCR_SPEED.Items.AddRange(Variable.speedStr)

        End Select

        '---trig---
        Cbx_LCR_TRIG.Items.Clear()
        ' Trigger and sync lists are filled for every model, because InitTrig always runs and
        ' InitSync runs for every model but 7.
        Cbx_LCR_TRIG.Items.AddRange(Variable.trigStr)

        '---sync---
        Cbx_LCR_SYNC.Items.Clear()
        Cbx_LCR_SYNC.Items.Add("OFF")
        Cbx_LCR_SYNC.Items.Add("ON")

        ' The DC lists are filled for every model except 6. That includes model 7 and mode 2,
        ' whose DC group is hidden, because InitData calls the DC Init* methods on the same
        ' condition.
        If Variable.Model <> 6 Then
            '---Level_dc---
            Cbx_LCR_LEVEL_dc.Items.Clear()
            ' The DC level list reuses the AC level strings, so Variable.level_dc indexes the same
            ' entries and levelunitStr units as Variable.level.
            Cbx_LCR_LEVEL_dc.Items.AddRange(Variable.levelStr)

            '---Limit_dc---
            Cbx_LCR_LIMIT_dc.Items.Clear()
            Cbx_LCR_LIMIT_dc.Items.Add("OFF")
            Cbx_LCR_LIMIT_dc.Items.Add("ON")

            '---range_dc---
            Cbx_LCR_RANGE_auto_dc.Items.Clear()
            Cbx_LCR_RANGE_auto_dc.Items.AddRange(Variable.range_autoStr)

            Cbx_LCR_RANGE_dc.Items.Clear()
            Cbx_LCR_RANGE_dc.Items.AddRange(Variable_lib.GetAllRangeStr)

            '---lowz_dc---
            Cbx_LCR_LOWZ_dc.Items.Clear()
            Cbx_LCR_LOWZ_dc.Items.Add("OFF")
            Cbx_LCR_LOWZ_dc.Items.Add("ON")

            '---speed_dc---
            Cbx_LCR_SPEED_dc.Items.Clear()
            Cbx_LCR_SPEED_dc.Items.AddRange(Variable.speedStr)

            '---DCAdj_dc---
            Cbx_LCR_DCAdj_dc.Items.Clear()
            Cbx_LCR_DCAdj_dc.Items.Add("OFF")
            Cbx_LCR_DCAdj_dc.Items.Add("ON")

            '---LFREQ_dc---
            Cbx_LCR_LFREQ_dc.Items.Clear()
            ' Variable.line_freq_dc is used as an index into this list in InitLineFreq.
            Cbx_LCR_LFREQ_dc.Items.AddRange(Variable.LineFreqStr)
            '---temp---
            Cbx_LCR_TEMP_dc.Items.Clear()
            Cbx_LCR_TEMP_dc.Items.Add("OFF")
            Cbx_LCR_TEMP_dc.Items.Add("ON")

        End If
    End Sub

    ''' <summary>
    ''' InitFrame sets group sizes, the DC group's spot, the OK/Cancel positions and the overall
    ''' form size for each mode and model. OK and Cancel keep the same Y and sit 90 pixels apart in
    ''' most cases (435 and 525), except in mode 2 and the Case Else layout. Modes other than 0 and
    ''' 2 keep the designer sizes.
    ''' </summary>
    Private Sub InitFrame()
        '----------------------------------------------------------------------------
        '   InitFrame
        '----------------------------------------------------------------------------

        Select Case Variable.mode
            Case 0
                Select Case (Variable.Model)
                    Case 0
                        ' Models 0 and 1 get identical frames: a 575 × 155 AC group above a 575 ×
                        ' 130 DC group at Y 180, with a 620 × 390 form.
                        Gbx_LCR_set.Size = New Size(575, 155)

                        Gbx_LCR_set_dc.Size = New Size(575, 130)
                        ' INIT_Y_ITEM (23) is used here as the X of the DC group, so changing that
                        ' constant also moves this box.
                        Gbx_LCR_set_dc.Location = New Point(INIT_Y_ITEM, 180)

                        Btn_LCR_set_OK.Location = New Point(435, 325)
                        Btn_LCR_set_Cancel.Location = New Point(525, 325)
                        Me.Size = New Size(620, 390)

                    Case 1
                        Gbx_LCR_set.Size = New Size(575, 155)

                        Gbx_LCR_set_dc.Size = New Size(575, 130)
                        Gbx_LCR_set_dc.Location = New Point(INIT_Y_ITEM, 180)

                        Btn_LCR_set_OK.Location = New Point(435, 325)
                        Btn_LCR_set_Cancel.Location = New Point(525, 325)
                        Me.Size = New Size(620, 390)
                    Case 6
                        ' Models 6 and 7 do not size or place the DC group, because InitDC_LCR has
                        ' already hidden it. Their form heights shrink to fit the single group.
                        Gbx_LCR_set.Size = New Size(575, 155)

                        Btn_LCR_set_OK.Location = New Point(435, 195)
                        Btn_LCR_set_Cancel.Location = New Point(525, 195)
                        Me.Size = New Size(620, 260)

                    Case 7
                        ' Model 7's AC group is only 110 high, and the form 195, matching its
                        ' shorter column of rows.
                        Gbx_LCR_set.Size = New Size(575, 110)

                        Btn_LCR_set_OK.Location = New Point(435, 130)
                        Btn_LCR_set_Cancel.Location = New Point(525, 130)
                        Me.Size = New Size(620, 195)
                    ' All other models get a wider 717-pixel group and a 755 × 425 form, with the
                    ' buttons moved right to match.
                    Case Else
                        Gbx_LCR_set.Size = New Size(717, 180)

                        Gbx_LCR_set_dc.Size = New Size(717, 155)
                        Gbx_LCR_set_dc.Location = New Point(INIT_Y_ITEM, 202)

                        Btn_LCR_set_OK.Location = New Point(575, 365)
                        Btn_LCR_set_Cancel.Location = New Point(665, 365)
                        Me.Size = New Size(755, 425)
                End Select
            ' Mode 2 sizes the DC group too, but InitDC_Trans keeps it hidden. The buttons sit at
            ' Y 185, under the single group.
            Case 2
                ' Mode 2 uses the same group and form width (575 / 620) for every model.
                Gbx_LCR_set.Size = New Size(575, 155)

                Gbx_LCR_set_dc.Size = New Size(575, 130)
                Gbx_LCR_set_dc.Location = New Point(INIT_Y_ITEM, 202)

                Btn_LCR_set_OK.Location = New Point(434, 185)
                Btn_LCR_set_Cancel.Location = New Point(525, 185)

                Me.Size = New Size(620, 250)
        End Select


    End Sub

    Private Sub InitData()
        '----------------------------------------------------------------------------
        '   InitData
        '----------------------------------------------------------------------------
        Call InitFreq()
        Call InitLevel()
        ' InitTrig and InitSpeed run for every model and mode, so Variable.trig and Variable.speed
        ' must be valid indexes into the trigger and speed lists that InitSource filled.
        Call InitTrig()
        Call InitSpeed()
        ' Model 7 shows no average, delay or sync rows, so their values are neither loaded here
        ' nor sent on OK.
        If Variable.Model <> 7 Then
            Call InitAvg()
            Call InitDelay()
            Call InitSync()
        End If

        ' Model 6 has no range, limit, low-Z or DC bias rows, and InitSource never fills those
        ' lists for it.
        If Variable.Model = 6 Then
        Else
            ' InitRange runs after InitFreq. For model 7 it therefore sets the range index again,
            ' on the list the frequency handler has just rebuilt.
            Call InitRange()
            Select Case Variable.Model
                ' Model 7 has no limit, low-Z or DC bias lists; those are filled only in
                ' InitSource's Case Else.
                Case 7
                    Call InitCircuit()
                Case Else
                    Call InitLimit()
                    Call InitLowz()
                    Call InitDcbias()
            End Select
        End If

        ' Same condition as the DC list filling in InitSource. The two must change together, or
        ' SelectedIndex is set on an empty list and throws.
        If Variable.Model <> 6 Then
            ' Each DC Init* below either writes text or sets SelectedIndex on a list filled in
            ' InitSource's If block. Each stored index must be below that list's item count.
            Call InitLevel_dc()
            Call InitLimit_dc()
            Call InitRange_dc()
            Call InitLowz_dc()
            Call InitSpeed_dc()
            Call InitAvg_dc()
            Call InitDCAdjust()
            Call InitDelay_dc()
            Call InitDcDelay_dc()
            Call InitAdjDelay_dc()
            Call InitLineFreq()
            Call InitTemp()
            Call InitBase()
            Call InitCoef()
        End If
    End Sub

    ''' <summary>
    ''' The text format depends on the model: F2 for models 0 and 4, F3 for models 1, 2, 3 and 5. A
    ''' model outside 0 to 7 matches no case and keeps the designer text.
    ''' </summary>
    Private Sub InitFreq()
        '----------------------------------------------------------------------------
        '   InitFreq
        '----------------------------------------------------------------------------
        Select Case (Variable.Model)
            Case 0, 4
                Tbx_LCR_FREQ.Text = Variable.freq.ValueToString("F2")
                Lbl_LCR_FREQ_unit.Text = "Hz"
            Case 1, 2, 3, 5
                Tbx_LCR_FREQ.Text = Variable.freq.ValueToString("F3")
                Lbl_LCR_FREQ_unit.Text = "Hz"
            Case 6
                Dim tmpFreq As Double
                ' Model 6 shows the frequency in MHz: a stored 1,000,000 Hz displays as "1.0000".
                ' OK multiplies the text back by 1,000,000.
                tmpFreq = Variable.freq / 1000000
                Tbx_LCR_FREQ.Text = tmpFreq.ValueToString("F4")
                Lbl_LCR_FREQ_unit.Text = "MHz"
            Case 7
                ' Only exactly 120 selects index 0. Any other stored frequency is shown as index
                ' 1.
                If Variable.freq = 120 Then
                    ' Setting this index fires Cbx_LCR_FREQ_SelectedIndexChanged during load. For
                    ' a stored 120 that handler builds the range list for 120 Hz, and for any
                    ' other stored value the list for 1000 Hz.
                    Cbx_LCR_FREQ.SelectedIndex = 0
                Else
                    Cbx_LCR_FREQ.SelectedIndex = 1
                End If
                Lbl_LCR_FREQ_unit.Text = "Hz"
        End Select
    End Sub

    ''' <summary>
    ''' Variable.level is used directly as an index into both the level list and the unit strings,
    ''' so it must be 0, 1 or 2. Any other value inside the lists' range leaves the value text
    ''' unchanged.
    ''' </summary>
    Private Sub InitLevel()
        '----------------------------------------------------------------------------
        '   InitLevel
        '----------------------------------------------------------------------------
        Dim tmp As Single

        Select Case (Variable.Model)
            Case 6
                ' For model 6 the index goes into the levelStr_IM7580 list that InitSource loaded,
                ' and the unit comes from levelunitStr_IM7580 at the same index.
                Cbx_LCR_LEVEL.SelectedIndex = Variable.level

                Lbl_LCR_LEVEL_unit.Text = Variable.levelunitStr_IM7580(Variable.level)
                ' For model 6, entries 1 and 2 are shown scaled by 1000: a level_v of 0.5 displays
                ' as "500". OK divides these two entries by 1000 again, so the scaling here and
                ' there must match.
                Select Case (Variable.level)
                    Case (0)
                        ' Entry 0 shows level_p unscaled with one decimal (F1). Only entries 1 and
                        ' 2 are scaled by 1000.
                        tmp = Variable.level_p

                        Tbx_LCR_LEVEL.Text = tmp.ValueToString("F1")
                    Case (1)
                        tmp = Variable.level_v * 1000.0F

                        Tbx_LCR_LEVEL.Text = tmp.ValueToString("F0")
                    Case (2)
                        tmp = Variable.level_i * 1000.0F

                        Tbx_LCR_LEVEL.Text = tmp.ValueToString("F2")
                End Select
            Case 7
                ' Only exactly 1 and 0.5 map to indexes 0 and 1. Every other stored voltage shows
                ' as index 2.
                If Variable.level_v = 1 Then
                    Cbx_LCR_LEVEL3511.SelectedIndex = 0
                ElseIf Variable.level_v = 0.5 Then
                    Cbx_LCR_LEVEL3511.SelectedIndex = 1
                Else
                    Cbx_LCR_LEVEL3511.SelectedIndex = 2
                End If
                ' Model 7 always shows the unit at levelunitStr(0), whichever voltage index was
                ' chosen.
                Lbl_LCR_LEVEL_unit.Text = Variable.levelunitStr(0)
            Case Else
                ' Entries 0, 1 and 2 show level_v, level_cv and level_cc respectively, using the
                ' same "0.#####" format that the level handler uses.
                Cbx_LCR_LEVEL.SelectedIndex = Variable.level

                Lbl_LCR_LEVEL_unit.Text = Variable.levelunitStr(Variable.level)
                Select Case (Variable.level)
                    Case (0)
                        Tbx_LCR_LEVEL.Text = Variable.level_v.ValueToString("0.#####")
                    Case (1)
                        Tbx_LCR_LEVEL.Text = Variable.level_cv.ValueToString("0.#####")
                    Case (2)
                        Tbx_LCR_LEVEL.Text = Variable.level_cc.ValueToString("0.#####")
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Model 0 loads the DC level just as the AC Case Else loads the AC level, using the _dc
    ''' fields. All other models get index 0 and fixed text.
    ''' </summary>
    Private Sub InitLevel_dc()
        '----------------------------------------------------------------------------
        '   InitLevel_dc
        '----------------------------------------------------------------------------
        Select Case Variable.Model
            Case 0
                Cbx_LCR_LEVEL_dc.SelectedIndex = Variable.level_dc

                Lbl_LCR_LEVEL_unit_dc.Text = Variable.levelunitStr(Variable.level_dc)
                Select Case (Variable.level_dc)
                    Case (0)
                        Tbx_LCR_LEVEL_dc.Text = Variable.level_v_dc.ValueToString("0.#####")
                    Case (1)
                        Tbx_LCR_LEVEL_dc.Text = Variable.level_cv_dc.ValueToString("0.#####")
                    Case (2)
                        Tbx_LCR_LEVEL_dc.Text = Variable.level_cc_dc.ValueToString("0.#####")
                End Select
            ' Models other than 0 cannot edit the DC level, so fixed text is shown instead: "1" V
            ' for model 4 and "2" V for the rest.
            Case 4
                ' The index is set to 0 and the unit is written directly as "V" rather than read
                ' from levelunitStr.
                Cbx_LCR_LEVEL_dc.SelectedIndex = 0

                Lbl_LCR_LEVEL_unit_dc.Text = "V"
                Tbx_LCR_LEVEL_dc.Text = "1"
            Case Else
                Cbx_LCR_LEVEL_dc.SelectedIndex = 0

                Lbl_LCR_LEVEL_unit_dc.Text = "V"
                Tbx_LCR_LEVEL_dc.Text = "2"
        End Select
    End Sub

    ''' <summary>
    ''' Switching the level mode rewrites the value box (and, for non-6 models, the limit box) with
    ''' the stored value for the new entry. Anything typed for the previous entry is not kept. For
    ''' example, choosing index 2 on a non-6 model shows level_cc, limit_v and the unit from
    ''' limitunitStr(2).
    ''' </summary>
    Private Sub Cbx_LCR_LEVEL_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_LCR_LEVEL.SelectedIndexChanged
        '----------------------------------------------------------------------------
        '   Cbx_LCR_LEVEL_SelectedIndexChanged
        '----------------------------------------------------------------------------
        Dim tmp As Single

        ' While the form loads it is not yet shown, so CanFocus is False and this returns at once.
        ' That is why the Init* methods set the dependent text, units and Enabled states
        ' themselves. Every SelectedIndexChanged handler here has this guard except the frequency
        ' one.
        If Me.CanFocus = False Then
            Return
        End If
        Select Case Variable.Model
            Case 6
                ' Model 6 reads levelunitStr_IM7580 and the 1000× scaling, the same as InitLevel's
                ' model 6 branch, so load and change agree.
                Lbl_LCR_LEVEL_unit.Text = Variable.levelunitStr_IM7580(Cbx_LCR_LEVEL.SelectedIndex)
                Select Case (Cbx_LCR_LEVEL.SelectedIndex)
                    Case (0)
                        tmp = Variable.level_p

                        Tbx_LCR_LEVEL.Text = tmp.ValueToString("F1")
                    Case (1)
                        tmp = Variable.level_v * 1000.0F

                        Tbx_LCR_LEVEL.Text = tmp.ValueToString("F0")
                    Case (2)
                        tmp = Variable.level_i * 1000.0F

                        Tbx_LCR_LEVEL.Text = tmp.ValueToString("F2")
                End Select
            Case Else
                Lbl_LCR_LEVEL_unit.Text = Variable.levelunitStr(Cbx_LCR_LEVEL.SelectedIndex)
                ' The limit unit and value follow the level mode. Indexes 0 and 1 show limit_i and
                ' index 2 shows limit_v, the same mapping InitLimit uses. The model 6 branch above
                ' leaves the limit alone because model 6 has no limit row.
                Lbl_LCR_LIMIT_unit.Text = Variable.limitunitStr(Cbx_LCR_LEVEL.SelectedIndex)

                Select Case Cbx_LCR_LEVEL.SelectedIndex
                    Case 0
                        Tbx_LCR_LEVEL.Text = Variable.level_v.ValueToString("0.#####")
                        Tbx_LCR_LIMIT.Text = Variable.limit_i.ValueToString("0.#####")

                    Case 1
                        Tbx_LCR_LEVEL.Text = Variable.level_cv.ValueToString("0.#####")
                        Tbx_LCR_LIMIT.Text = Variable.limit_i.ValueToString("0.#####")

                    Case 2
                        Tbx_LCR_LEVEL.Text = Variable.level_cc.ValueToString("0.#####")
                        Tbx_LCR_LIMIT.Text = Variable.limit_v.ValueToString("0.#####")

                End Select
        End Select
    End Sub

    ''' <summary>
    ''' This handler has no model test. Only model 0 enables Cbx_LCR_LEVEL_dc, so other models
    ''' cannot change it.
    ''' </summary>
    Private Sub Cbx_LCR_LEVEL_dc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_LCR_LEVEL_dc.SelectedIndexChanged
        '----------------------------------------------------------------------------
        '   Cbx_LCR_LEVEL_dc_SelectedIndexChanged
        '----------------------------------------------------------------------------
        If Me.CanFocus = False Then
            Return
        End If
        ' The same mapping as the AC level handler: indexes 0 and 1 pair with limit_i_dc, index 2
        ' with limit_v_dc.
        Lbl_LCR_LEVEL_unit_dc.Text = Variable.levelunitStr(Cbx_LCR_LEVEL_dc.SelectedIndex)
        Lbl_LCR_LIMIT_unit_dc.Text = Variable.limitunitStr(Cbx_LCR_LEVEL_dc.SelectedIndex)

        Select Case (Cbx_LCR_LEVEL_dc.SelectedIndex)
            Case (0)

                Tbx_LCR_LEVEL_dc.Text = Variable.level_v_dc.ValueToString("0.#####")
                Tbx_LCR_LIMIT_dc.Text = Variable.limit_i_dc.ValueToString("0.#####")

            Case (1)

                Tbx_LCR_LEVEL_dc.Text = Variable.level_cv_dc.ValueToString("0.#####")
                Tbx_LCR_LIMIT_dc.Text = Variable.limit_i_dc.ValueToString("0.#####")

            Case (2)

                Tbx_LCR_LEVEL_dc.Text = Variable.level_cc_dc.ValueToString("0.#####")
                Tbx_LCR_LIMIT_dc.Text = Variable.limit_v_dc.ValueToString("0.#####")

        End Select


    End Sub

    ''' <summary>
    ''' The limit unit and value are chosen by Variable.level, not by Variable.limit. Variable.limit
    ''' only picks OFF or ON. For example, level 2 shows limit_v with the unit from limitunitStr(2).
    ''' </summary>
    Private Sub InitLimit()
        '----------------------------------------------------------------------------
        '   InitLimit
        '----------------------------------------------------------------------------

        Cbx_LCR_LIMIT.SelectedIndex = Variable.limit
        ' limitunitStr is indexed by the level mode, so it needs an entry for each level index.
        Lbl_LCR_LIMIT_unit.Text = Variable.limitunitStr(Variable.level)

        Select Case Variable.level
            Case 0
                Tbx_LCR_LIMIT.Text = Variable.limit_i.ValueToString("0.#####")
            Case 1
                Tbx_LCR_LIMIT.Text = Variable.limit_i.ValueToString("0.#####")
            Case 2
                Tbx_LCR_LIMIT.Text = Variable.limit_v.ValueToString("0.#####")
        End Select

        Select Case (Cbx_LCR_LIMIT.SelectedIndex)
            ' Enabled is set here because the limit handler returns early during load. Index 0
            ' disables the value box and 1 enables it.
            Case 0
                Tbx_LCR_LIMIT.Enabled = False
            Case 1
                Tbx_LCR_LIMIT.Enabled = True
        End Select


    End Sub

    ''' <summary>
    ''' This mirrors InitLimit using the DC fields. Variable.level_dc chooses the limit unit and
    ''' value, and Variable.limit_dc chooses OFF or ON.
    ''' </summary>
    Private Sub InitLimit_dc()
        '----------------------------------------------------------------------------
        '   InitLimit_dc
        '----------------------------------------------------------------------------
        Cbx_LCR_LIMIT_dc.SelectedIndex = Variable.limit_dc
        Lbl_LCR_LIMIT_unit_dc.Text = Variable.limitunitStr(Variable.level_dc)

        Select Case Variable.level_dc
            Case 0
                Tbx_LCR_LIMIT_dc.Text = Variable.limit_i_dc.ValueToString("0.#####")
            Case 1
                Tbx_LCR_LIMIT_dc.Text = Variable.limit_i_dc.ValueToString("0.#####")
            Case 2
                Tbx_LCR_LIMIT_dc.Text = Variable.limit_v_dc.ValueToString("0.#####")
        End Select

        '---enable---
        Select Case Cbx_LCR_LIMIT_dc.SelectedIndex
            Case 0
                Tbx_LCR_LIMIT_dc.Enabled = False
            Case 1
                Tbx_LCR_LIMIT_dc.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Variable_lib.GetRange is called before Variable.range_auto and Variable.range are read, and
    ''' that order is kept here. InitRange runs only for models other than 6.
    ''' </summary>
    Private Sub InitRange()
        '----------------------------------------------------------------------------
        '   InitRange
        '----------------------------------------------------------------------------
        Variable_lib.GetRange()

        Cbx_LCR_RANGE_auto.SelectedIndex = Variable.range_auto
        ' For model 7 this indexes the list the frequency handler built. For other models it
        ' indexes the full GetAllRangeStr list.
        Cbx_LCR_RANGE.SelectedIndex = Variable.range

        ' Enabled is set here rather than by Cbx_LCR_RANGE_auto_SelectedIndexChanged, which
        ' returns early during load. Index 0 leaves the manual range selectable and 1 locks it.
        Select Case Variable.range_auto
            Case 0
                Cbx_LCR_RANGE.Enabled = True
            Case 1
                Cbx_LCR_RANGE.Enabled = False
        End Select
    End Sub


    ''' <summary>
    ''' Unlike InitRange, this reads Variable.range_auto_dc and Variable.range_dc directly, with no
    ''' Variable_lib call first.
    ''' </summary>
    Private Sub InitRange_dc()
        '----------------------------------------------------------------------------
        '   InitRange_dc
        '----------------------------------------------------------------------------
        Cbx_LCR_RANGE_auto_dc.SelectedIndex = Variable.range_auto_dc
        Cbx_LCR_RANGE_dc.SelectedIndex = Variable.range_dc


        ' As on the AC side, index 0 leaves the manual DC range selectable and index 1 locks it.
        Select Case Variable.range_auto_dc
            Case 0
                Cbx_LCR_RANGE_dc.Enabled = True
            Case 1
                Cbx_LCR_RANGE_dc.Enabled = False

        End Select
    End Sub

    ''' <summary>
    ''' After load, this keeps the manual range drop-down in step with the auto choice, using the
    ''' same 0 and 1 mapping as InitRange.
    ''' </summary>
    Private Sub Cbx_LCR_RANGE_auto_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_LCR_RANGE_auto.SelectedIndexChanged
        '----------------------------------------------------------------------------
        '   Cbx_LCR_RANGE_auto_SelectedIndexChanged
        '----------------------------------------------------------------------------
        If Me.CanFocus = False Then
            Return
        End If
        Select Case Cbx_LCR_RANGE_auto.SelectedIndex
            Case 0
                Cbx_LCR_RANGE.Enabled = True
            Case 1
                Cbx_LCR_RANGE.Enabled = False
        End Select
    End Sub
    ''' <summary>
    ''' This is the DC copy of the auto-range handler, with the same 0 and 1 mapping as
    ''' InitRange_dc.
    ''' </summary>
    Private Sub Cbx_LCR_RANGE_auto_dc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_LCR_RANGE_auto_dc.SelectedIndexChanged
        '----------------------------------------------------------------------------
        '   Cbx_LCR_RANGE_auto_dc_SelectedIndexChanged
        '----------------------------------------------------------------------------
        If Me.CanFocus = False Then
            Return
        End If
        Select Case Cbx_LCR_RANGE_auto_dc.SelectedIndex
            Case 0
                Cbx_LCR_RANGE_dc.Enabled = True
            Case 1
                Cbx_LCR_RANGE_dc.Enabled = False
        End Select
    End Sub
    ''' <summary>
    ''' Variable.lo0 indexes the OFF/ON list, so 0 is off and 1 is on.
    ''' </summary>
    Private Sub InitLowz()
        '----------------------------------------------------------------------------
        '   InitLowz
        '----------------------------------------------------------------------------
        Cbx_LCR_LOWZ.SelectedIndex = Variable.lo0
    End Sub

    ''' <summary>
    ''' Variable.lo0_dc indexes the DC OFF/ON list, so 0 is off and 1 is on.
    ''' </summary>
    Private Sub InitLowz_dc()
        '----------------------------------------------------------------------------
        '   InitLowz_dc
        '----------------------------------------------------------------------------
        Cbx_LCR_LOWZ_dc.SelectedIndex = Variable.lo0_dc
    End Sub

    ''' <summary>
    ''' Variable.dc_bias picks OFF or ON, and the bias value box is enabled only for ON.
    ''' </summary>
    Private Sub InitDcbias()
        '----------------------------------------------------------------------------
        '   InitDcbias
        '----------------------------------------------------------------------------
        Cbx_LCR_DCBIAS.SelectedIndex = Variable.dc_bias
        ' The bias level text is filled even when bias is off, so the stored level is already
        ' shown once the box is enabled.
        Tbx_LCR_DCBIAS.Text = Variable.dc_bias_level.ValueToString("0.#####")

        Select Case Cbx_LCR_DCBIAS.SelectedIndex
            Case 0
                Tbx_LCR_DCBIAS.Enabled = False
            Case 1
                Tbx_LCR_DCBIAS.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' After load, this keeps the bias value box in step with OFF or ON. The text already loaded
    ''' stays in the box either way.
    ''' </summary>
    Private Sub Cbx_LCR_DCBIAS_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_LCR_DCBIAS.SelectedIndexChanged
        '----------------------------------------------------------------------------
        '   Cbx_LCR_DCBIAS_SelectedIndexChanged
        '----------------------------------------------------------------------------
        If Me.CanFocus = False Then
            Return
        End If

        Select Case Cbx_LCR_DCBIAS.SelectedIndex
            Case (0)
                '---disable---
                Tbx_LCR_DCBIAS.Enabled = False
            Case (1)
                '---enable---
                Tbx_LCR_DCBIAS.Enabled = True
        End Select
    End Sub


    ''' <summary>
    ''' Variable.trig indexes the Variable.trigStr list, which InitSource fills for every model.
    ''' </summary>
    Private Sub InitTrig()
        '----------------------------------------------------------------------------
        '   InitTrig
        '----------------------------------------------------------------------------
        Cbx_LCR_TRIG.SelectedIndex = Variable.trig
    End Sub

    ''' <summary>
    ''' Both branches set the speed index. Only model 6 also loads and enables the wave count, since
    ''' only it shows that box.
    ''' </summary>
    Private Sub InitSpeed()
        '----------------------------------------------------------------------------
        '   InitSpeed
        '----------------------------------------------------------------------------
        Select Case (Variable.Model)
            Case 6
                Cbx_LCR_SPEED.SelectedIndex = Variable.speed
                ' The wave count is loaded whatever the speed. Only its Enabled state depends on
                ' speed index 4.
                Tbx_LCR_WAVE.Text = Variable.wave.ValueToString("D")

                ' The wave count box is editable only with speed index 4, both here and in the
                ' speed handler.
                If Variable.speed = 4 Then
                    Tbx_LCR_WAVE.Enabled = True
                Else
                    Tbx_LCR_WAVE.Enabled = False
                End If
            Case Else
                Cbx_LCR_SPEED.SelectedIndex = Variable.speed
        End Select
    End Sub

    Private Sub InitSpeed_dc()
        '----------------------------------------------------------------------------
        '   InitSpeed_dc
        '----------------------------------------------------------------------------
        Cbx_LCR_SPEED_dc.SelectedIndex = Variable.speed_dc
    End Sub

    ''' <summary>
    ''' Average count goes into the numeric box directly. OK reads the box Value back through
    ''' SetAveNum for every model but 7.
    ''' </summary>
    Private Sub InitAvg()
        '----------------------------------------------------------------------------
        '   InitAvg
        '----------------------------------------------------------------------------
        Nbx_LCR_AVG.Value = Variable.ave_num
    End Sub

    Private Sub InitAvg_dc()
        '----------------------------------------------------------------------------
        '   InitAvg_dc
        '----------------------------------------------------------------------------
        Nbx_LCR_AVG_dc.Value = Variable.ave_num_dc
    End Sub

    ''' <summary>
    ''' The delay time is shown with five decimals (F5). OK parses this text back with
    ''' StringToSingle.
    ''' </summary>
    Private Sub InitDelay()
        '----------------------------------------------------------------------------
        '   InitDelay
        '----------------------------------------------------------------------------
        Tbx_LCR_DELAY.Text = Variable.trig_delay_time.ValueToString("F5")
    End Sub

    Private Sub InitDelay_dc()
        '----------------------------------------------------------------------------
        '   InitDelay_dc
        '----------------------------------------------------------------------------
        Tbx_LCR_DELAY_dc.Text = Variable.trig_delay_time_dc.ValueToString("F5")
    End Sub

    ''' <summary>
    ''' Variable.trig_sync picks OFF or ON. The sync time box follows it, as the DC bias box does.
    ''' </summary>
    Private Sub InitSync()
        '----------------------------------------------------------------------------
        '   InitSync
        '----------------------------------------------------------------------------
        Cbx_LCR_SYNC.SelectedIndex = Variable.trig_sync
        ' The sync time text is filled even when sync is off, so the stored time is already shown
        ' once the box is enabled.
        Tbx_LCR_SYNC_TIME.Text = Variable.trig_sync_time.ValueToString("F5")

        Select Case Cbx_LCR_SYNC.SelectedIndex
            Case 0
                Tbx_LCR_SYNC_TIME.Enabled = False
            Case 1
                Tbx_LCR_SYNC_TIME.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' After load, this keeps the sync time box in step with OFF or ON, using the same mapping as
    ''' InitSync.
    ''' </summary>
    Private Sub Cbx_LCR_SYNC_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_LCR_SYNC.SelectedIndexChanged
        '----------------------------------------------------------------------------
        '   Cbx_LCR_SYNC_SelectedIndexChanged
        '----------------------------------------------------------------------------
        If Me.CanFocus = False Then
            Return
        End If
        Select Case Cbx_LCR_SYNC.SelectedIndex
            Case 0
                Tbx_LCR_SYNC_TIME.Enabled = False
            Case 1
                Tbx_LCR_SYNC_TIME.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' This follows the same order as InitRange: Variable_lib.GetCircuit is called before
    ''' Variable.circuit_auto and Variable.circuit are read. Auto index 0 leaves the manual circuit
    ''' selectable and 1 locks it.
    ''' </summary>
    Private Sub InitCircuit()
        '----------------------------------------------------------------------------
        '   InitCircuit
        '----------------------------------------------------------------------------
        Variable_lib.GetCircuit()

        Cbx_LCR_CIRCUIT_auto.SelectedIndex = Variable.circuit_auto
        Cbx_LCR_CIRCUIT.SelectedIndex = Variable.circuit

        Select Case Variable.circuit_auto
            Case 0
                Cbx_LCR_CIRCUIT.Enabled = True
            Case 1
                Cbx_LCR_CIRCUIT.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Variable.meas_offset_dc indexes the DC adjust OFF/ON list.
    ''' </summary>
    Private Sub InitDCAdjust()
        '----------------------------------------------------------------------------
        '   InitDCAdjust
        '----------------------------------------------------------------------------
        Cbx_LCR_DCAdj_dc.SelectedIndex = Variable.meas_offset_dc
    End Sub

    ''' <summary>
    ''' The text is filled for every model other than 6. The row is shown only for models other than
    ''' 0.
    ''' </summary>
    Private Sub InitDcDelay_dc()
        '----------------------------------------------------------------------------
        '   InitDcDelay_dc
        '----------------------------------------------------------------------------
        Tbx_LCR_DCDLY_dc.Text = Variable.dc_delay_time_dc.ValueToString("F5")
    End Sub

    Private Sub InitAdjDelay_dc()
        '----------------------------------------------------------------------------
        '   InitAdjDelay_dc
        '----------------------------------------------------------------------------
        Tbx_LCR_ADJDLY_dc.Text = Variable.adj_delay_time_dc.ValueToString("F5")
    End Sub

    ''' <summary>
    ''' Variable.line_freq_dc indexes the list built from Variable.LineFreqStr.
    ''' </summary>
    Private Sub InitLineFreq()
        '----------------------------------------------------------------------------
        '   InitLineFreq
        '----------------------------------------------------------------------------
        Cbx_LCR_LFREQ_dc.SelectedIndex = Variable.line_freq_dc
    End Sub

    ''' <summary>
    ''' The base and coefficient boxes are editable only when temperature is ON (index 1). InitBase
    ''' and InitCoef fill their text either way.
    ''' </summary>
    Private Sub InitTemp()
        '----------------------------------------------------------------------------
        '   InitTemp
        '----------------------------------------------------------------------------
        Cbx_LCR_TEMP_dc.SelectedIndex = Variable.temp_dc

        Select Case Cbx_LCR_TEMP_dc.SelectedIndex
            Case 0
                Tbx_LCR_BASE_dc.Enabled = False
                Tbx_LCR_COEF_dc.Enabled = False
            Case 1
                Tbx_LCR_BASE_dc.Enabled = True
                Tbx_LCR_COEF_dc.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' After load, this switches both temperature boxes together, matching InitTemp.
    ''' </summary>
    Private Sub Cbx_LCR_TEMP_dc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_LCR_TEMP_dc.SelectedIndexChanged
        '----------------------------------------------------------------------------
        '   Cbx_LCR_TEMP_dc_SelectedIndexChanged
        '----------------------------------------------------------------------------
        If Me.CanFocus = False Then
            Return
        End If

        Select Case Cbx_LCR_TEMP_dc.SelectedIndex
            Case (0)
                Tbx_LCR_BASE_dc.Enabled = False
                Tbx_LCR_COEF_dc.Enabled = False
            Case (1)
                Tbx_LCR_BASE_dc.Enabled = True
                Tbx_LCR_COEF_dc.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' The base text uses "0.#####". OK passes it to SetTempPara as raw text.
    ''' </summary>
    Private Sub InitBase()
        '----------------------------------------------------------------------------
        '   InitBase
        '----------------------------------------------------------------------------
        Tbx_LCR_BASE_dc.Text = Variable.temp_base_dc.ValueToString("0.#####")
    End Sub

    ''' <summary>
    ''' The coefficient is formatted with "D". OK passes it back unparsed to SetTempPara.
    ''' </summary>
    Private Sub InitCoef()
        '----------------------------------------------------------------------------
        '   InitCoef
        '----------------------------------------------------------------------------
        Tbx_LCR_COEF_dc.Text = Variable.temp_coe_dc.ValueToString("D")
    End Sub

    ''' <summary>
    ''' Settings are sent in a fixed order: frequency, then range, low-Z, level, limit, DC bias,
    ''' trigger, speed, wave, average, delay, sync and circuit, then the DC group. The model tests
    ''' around each send match the rows that InitData loaded for that model.
    ''' </summary>
    Private Sub Btn_LCR_set_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LCR_set_OK.Click
        '----------------------------------------------------------------------------
        '   Btn_LCR_set_OK_Click
        '----------------------------------------------------------------------------
        Dim convResult As Boolean
        Dim myCursor As System.Windows.Forms.Cursor = Me.Cursor
        ' The previous cursor is kept so it can be restored at InitFin. Both buttons are disabled
        ' so a second click cannot start another round of sends while this one runs.
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Btn_LCR_set_OK.Enabled = False
        Btn_LCR_set_Cancel.Enabled = False

        Select Case Variable.Model
            Case 6
                ' For model 6 the text is in MHz: "1.5" is sent as 1,500,000 Hz.
                Call Variable_lib.SetFreq(Tbx_LCR_FREQ.Text.StringToDouble(convResult) * 1000000.0)
            Case 7
                ' Model 7 sends the frequency from the command table at the selected index, not
                ' from displayed text.
                Call Variable_lib.SetFreq(Variable.freqcmd_LCR3511(Cbx_LCR_FREQ.SelectedIndex).StringToDouble(False))
            Case Else
                Call Variable_lib.SetFreq(Tbx_LCR_FREQ.Text.StringToDouble(convResult))
        End Select

        ' Model 6 has no range row, so neither the auto nor the manual range is sent.
        If Variable.Model <> 6 Then
            Call Variable_lib.SetRangeAuto(Cbx_LCR_RANGE_auto.SelectedIndex)
            ' Variable.range_auto is read after SetRangeAuto. The manual range is sent only when
            ' it is 0.
            If Variable.range_auto = 0 Then
                Call Variable_lib.SetRange(Cbx_LCR_RANGE.SelectedIndex)
            End If
        End If

        ' Low-Z is sent for model 1 too, although InitAC_LCR hides its row. The value sent is the
        ' index InitLowz loaded.
        If Variable.Model <> 6 And Variable.Model <> 7 Then
            Call Variable_lib.SetLowZ(Cbx_LCR_LOWZ.SelectedIndex)
        End If

        If Variable.Model <> 7 Then
            ' The level mode is sent before any level value. The value branches below key off the
            ' same selected index.
            Call Variable_lib.SetLevel(Cbx_LCR_LEVEL.SelectedIndex)
        End If

        Select Case Variable.Model
            Case 6
                Select Case (Cbx_LCR_LEVEL.SelectedIndex)
                    Case 1, 2
                        ' Model 6 entries 1 and 2 were displayed multiplied by 1000, so "500" is
                        ' sent as 0.5.
                        Call Variable_lib.SetLevelVal(Tbx_LCR_LEVEL.Text.StringToSingle(convResult) / 1000.0F)
                    Case Else
                        Call Variable_lib.SetLevelVal(Tbx_LCR_LEVEL.Text.StringToSingle(convResult))
                End Select
            Case 7
                ' Model 7 sends the level from its command table at the selected index.
                Call Variable_lib.SetLevelVal(Variable.levelcmd_LCR3511(Cbx_LCR_LEVEL3511.SelectedIndex).StringToSingle(False))
            Case Else
                Call Variable_lib.SetLevelVal(Tbx_LCR_LEVEL.Text.StringToSingle(convResult))
        End Select

        If Variable.Model <> 6 And Variable.Model <> 7 Then
            ' SetLimit is sent before SetLimitVal, following the same mode-then-value order as the
            ' level.
            Call Variable_lib.SetLimit(Cbx_LCR_LIMIT.SelectedIndex)
        End If

        If Variable.Model <> 6 And Variable.Model <> 7 Then
            ' Unlike the DC bias and sync values, the limit value is sent whether the limit is OFF
            ' or ON.
            Call Variable_lib.SetLimitVal(Tbx_LCR_LIMIT.Text.StringToSingle(convResult))
        End If

        If Variable.Model <> 6 And Variable.Model <> 7 Then
            Call Variable_lib.SetDcBias(Cbx_LCR_DCBIAS.SelectedIndex)

            ' Variable.dc_bias is read after SetDcBias. The level is sent only when it is 1.
            If Variable.dc_bias = 1 Then
                Call Variable_lib.SetDcBiasLevel(Tbx_LCR_DCBIAS.Text.StringToSingle(convResult))
            End If
        End If

        ' The trigger is sent for every model and mode, including mode 2, where its row is hidden.
        Call Variable_lib.SetTrig(Cbx_LCR_TRIG.SelectedIndex)

        ' Speed is sent for every model. For model 6 the wave count follows it under the Model <>
        ' 7 test.
        Variable_lib.SetSpeed(Cbx_LCR_SPEED.SelectedIndex)
        If Variable.Model <> 7 Then
            ' This is sent for every model but 7, although the wave box is shown only for model 6.
            Call Variable_lib.SetWave(Tbx_LCR_WAVE.Text.StringToInteger(convResult))
        End If
        If Variable.Model <> 7 Then
            Call Variable_lib.SetAveNum(Nbx_LCR_AVG.Value)
        End If
        If Variable.Model <> 7 Then
            Call Variable_lib.SetTrigDelayTime(Tbx_LCR_DELAY.Text.StringToSingle(convResult))
        End If
        If Variable.Model <> 7 Then
            Call Variable_lib.SetTrigSync(Cbx_LCR_SYNC.SelectedIndex)

            ' Variable.trig_sync is read after SetTrigSync. The sync time is sent only when it is
            ' 1.
            If Variable.trig_sync = 1 Then
                Call Variable_lib.SetTrigSyncTime(Tbx_LCR_SYNC_TIME.Text.StringToSingle(convResult))
            End If
        End If
        '---3511---
        If Variable.Model = 7 Then
            ' Circuit follows the auto-then-manual pattern used for range: Variable.circuit_auto
            ' is read after SetCircuitAuto, and the manual index is sent only when it is 0.
            Call Variable_lib.SetCircuitAuto(Cbx_LCR_CIRCUIT_auto.SelectedIndex)
            '---MANUAL---
            If Variable.circuit_auto = 0 Then
                Call Variable_lib.SetCircuit(Cbx_LCR_CIRCUIT.SelectedIndex)
            End If
        End If

        ' Modes other than 0, and models 6 and 7, have no DC group, so they jump to InitFin. Every
        ' path reaches InitFin, which re-enables the buttons, restores the cursor and closes the
        ' dialog.
        If Variable.mode <> 0 Then
            GoTo InitFin
        End If
        If Variable.Model = 6 Or Variable.Model = 7 Then
            GoTo InitFin
        End If

        ' The DC sends below run only for mode 0 models other than 6 and 7. Level index is sent
        ' before level value, and limit index before limit value.
        Call Variable_lib.SetLevel_dc(Cbx_LCR_LEVEL_dc.SelectedIndex)
        Call Variable_lib.SetLevelVal_dc(Tbx_LCR_LEVEL_dc.Text.StringToSingle(convResult))

        Call Variable_lib.SetLimit_dc(Cbx_LCR_LIMIT_dc.SelectedIndex)
        Call Variable_lib.SetLimitVal_dc(Tbx_LCR_LIMIT_dc.Text.StringToSingle(convResult))

        Call Variable_lib.SetRangeAuto_dc(Cbx_LCR_RANGE_auto_dc.SelectedIndex)

        ' Variable.range_auto_dc is read after SetRangeAuto_dc, the same pattern as the AC range.
        If Variable.range_auto_dc = 0 Then
            Call Variable_lib.SetRange_dc(Cbx_LCR_RANGE_dc.SelectedIndex)
        End If

        Call Variable_lib.SetLowZ_dc(Cbx_LCR_LOWZ_dc.SelectedIndex)
        Call Variable_lib.SetSpeed_dc(Cbx_LCR_SPEED_dc.SelectedIndex)
        Call Variable_lib.SetAveNum_dc(Nbx_LCR_AVG_dc.Value)
        Call Variable_lib.SetDCAdj_dc(Cbx_LCR_DCAdj_dc.SelectedIndex)
        Call Variable_lib.SetTrigDelayTime_dc(Tbx_LCR_DELAY_dc.Text.StringToSingle(convResult))

        ' These four settings are passed as raw text; all other fields are converted in this
        ' method first.
        Call Variable_lib.SetDcDelay(Tbx_LCR_DCDLY_dc.Text)
        Call Variable_lib.SetAdjDelay(Tbx_LCR_ADJDLY_dc.Text)
        Call Variable_lib.SetLineFreq(Cbx_LCR_LFREQ_dc.SelectedIndex)
        Call Variable_lib.SetTempAdj(Cbx_LCR_TEMP_dc.SelectedIndex)
        ' Base and coefficient are sent even when temperature is OFF and their boxes are disabled.
        Call Variable_lib.SetTempPara(Tbx_LCR_BASE_dc.Text, Tbx_LCR_COEF_dc.Text)

' Every path through this method ends here, including the two GoTo jumps above.
InitFin:

        Btn_LCR_set_OK.Enabled = True
        Btn_LCR_set_Cancel.Enabled = True

        Me.Cursor = myCursor

        ' The dialog closes after every OK, whatever the sends did.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel makes no Variable_lib call, so nothing typed in the dialog is sent.
    ''' </summary>
    Private Sub Btn_LCR_set_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LCR_set_Cancel.Click
        '----------------------------------------------------------------------------
        '   Btn_LCR_set_Cancel_Click
        '----------------------------------------------------------------------------
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only model 6 reacts, enabling the wave box for speed index 4 as InitSpeed does at load.
    ''' </summary>
    Private Sub Cbx_LCR_SPEED_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_LCR_SPEED.SelectedIndexChanged
        '----------------------------------------------------------------------------
        '   Cbx_LCR_SPEED_SelectedIndexChanged
        '----------------------------------------------------------------------------
        If Me.CanFocus = False Then
            Return
        End If

        Select Case Variable.Model
            Case 6
                If Cbx_LCR_SPEED.SelectedIndex = 4 Then
                    Tbx_LCR_WAVE.Enabled = True
                Else
                    Tbx_LCR_WAVE.Enabled = False
                End If
            Case Else
                '---nothing to do---
        End Select
    End Sub

    ''' <summary>
    ''' After load, this keeps the limit value box in step with OFF or ON. The limit text stays in
    ''' the box either way.
    ''' </summary>
    Private Sub Cbx_LCR_LIMIT_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_LCR_LIMIT.SelectedIndexChanged
        '----------------------------------------------------------------------------
        '   Cbx_LCR_LIMIT_SelectedIndexChanged
        '----------------------------------------------------------------------------
        If Me.CanFocus = False Then
            Return
        End If

        Select Case Cbx_LCR_LIMIT.SelectedIndex
            Case 0
                '---disable---
                Tbx_LCR_LIMIT.Enabled = False
            Case 1
                '---enable---
                Tbx_LCR_LIMIT.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' This is the DC copy of the limit handler, with the same OFF and ON mapping as InitLimit_dc.
    ''' </summary>
    Private Sub Cbx_LCR_LIMIT_dc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_LCR_LIMIT_dc.SelectedIndexChanged
        '----------------------------------------------------------------------------
        '   Cbx_LCR_LIMIT_dc_SelectedIndexChanged
        '----------------------------------------------------------------------------
        If Me.CanFocus = False Then
            Return
        End If

        Select Case Cbx_LCR_LIMIT_dc.SelectedIndex
            Case (0)
                '---disable---
                Tbx_LCR_LIMIT_dc.Enabled = False
            Case (1)
                '---enable---
                Tbx_LCR_LIMIT_dc.Enabled = True
        End Select

    End Sub

    ''' <summary>
    ''' After load, this keeps the manual circuit drop-down in step with the auto choice, using the
    ''' same 0 and 1 mapping as InitCircuit.
    ''' </summary>
    Private Sub Cbx_LCR_CIRCUIT_auto_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_LCR_CIRCUIT_auto.SelectedIndexChanged
        '----------------------------------------------------------------------------
        '   Cbx_LCR_CIRCUIT_auto_SelectedIndexChanged
        '----------------------------------------------------------------------------
        If Me.CanFocus = False Then
            Return
        End If

        Select Case Cbx_LCR_CIRCUIT_auto.SelectedIndex
            Case 0
                Cbx_LCR_CIRCUIT.Enabled = True
            Case 1
                Cbx_LCR_CIRCUIT.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' This handler has no CanFocus guard, so it also runs when InitFreq sets
    ''' Cbx_LCR_FREQ.SelectedIndex during load. It replaces the range list that InitSource loaded.
    ''' Index 0 maps to 120 Hz and any other index to 1000 Hz.
    ''' </summary>
    Private Sub Cbx_LCR_FREQ_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_LCR_FREQ.SelectedIndexChanged
        Dim freq As Double

        ' This is the reverse of InitFreq's model 7 mapping. A stored 120 loads index 0, which
        ' rebuilds the range list for 120. Any other stored value loads index 1, which rebuilds it
        ' for 1000.
        If Cbx_LCR_FREQ.SelectedIndex = 0 Then
            freq = 120.0#
        Else
            freq = 1000.0#
        End If

        Cbx_LCR_RANGE.Items.Clear()
        ' The range list depends on the chosen frequency, so each frequency change replaces it.
        ' The range index is then reset from Variable.range, not from the range the user had
        ' selected.
        Cbx_LCR_RANGE.Items.AddRange(Variable_lib.GetRangeStrLCR3511(freq))
        ' Variable.range must be below the item count of the new list, or this assignment throws
        ' ArgumentOutOfRangeException.
        Cbx_LCR_RANGE.SelectedIndex = Variable.range
    End Sub
End Class
