' Runs an instrument-control window with two layouts, chosen by Variable.mode (0 or 2) and
' adjusted for each Variable.Model. On load, Init_LCR sends setup commands through Variable_lib
' and saves the instrument's measured-value and comparator/bin settings. It then lays out the
' controls with the Init* routines and fills their text from the shared Variable module with the
' Update* routines. TrgMeas takes measurements, once per trigger-button click or repeatedly on
' Tmr_meas ticks, and splits the comma-separated reply into up to four result boxes. The form
' re-runs the Update* routines after each child dialog closes, and writes the saved settings back
' when the form closes.
Option Strict On

Imports NationalInstruments.NI4882

Public Class Form_LCR
    ''' <summary>
    ''' Pixel layout grid: the first column puts labels at X 6 and boxes at X 59, and each visible
    ''' row moves both down by OFFSET_Y. A label starts 4 pixels lower than its box (Y 22 against
    ''' 18), so they line up on the same row.
    ''' </summary>
    Const INIT_X_LABEL As Integer = 6
    Const INIT_X_TBX As Integer = 59
    Const OFFSET_X As Integer = 147
    Const INIT_Y_LABEL As Integer = 22
    Const INIT_Y_TBX As Integer = 18
    Const OFFSET_Y As Integer = 26

    ''' <summary>
    ''' Filled by Init_LCR from the instrument before it overwrites those settings, and written back
    ''' in Form_LCR_FormClosed. An empty saveMeasureValid means GetMeasVal did not succeed, and the
    ''' restore of that value is then skipped.
    ''' </summary>
    Public saveMeasureValid As String = ""
    Public saveComp As String = ""
    Public saveBin As String = ""
    Dim flag_meas As Boolean = False
    ''' <summary>
    ''' True while the timer-driven continuous measurement is running. Only
    ''' StartTestMeasurementToolStripMenuItem_Click changes it.
    ''' </summary>
    Dim flag_measbutton As Boolean = False
    ''' <summary>
    ''' Trigger number that TrgMeas passes to Variable_lib.ExecTrg. Btn_LCR_trig sets it to 1 and
    ''' Btn_TRANS_trig sets it to 0. Timer ticks reuse whatever value the last button click left,
    ''' which is 0 if no trigger button has been pressed yet.
    ''' </summary>
    Dim trig_no As Integer = 0

    '---------------------------------------------------------------------------------
    'Form Load
    '---------------------------------------------------------------------------------
    Private Sub Form_LCR_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = My.Resources.LCR
        ' Load fires before the form is first shown, so every visibility, position and form-size
        ' change in Init_LCR is done before the user sees the window.
        Init_LCR()
    End Sub

    '---------------------------------------------------------------------------------
    'Initialize Form
    '---------------------------------------------------------------------------------
    Private Sub Init_LCR()
        'variable
        Dim saveMode As Integer = Variable.mode
        ' The cursor in effect on entry is kept so it can be restored at the end, after all
        ' instrument calls and layout work finish.
        Dim beforeCursor As Cursor = Cursor
        ' All three are zero and are passed as the format and measurement-item arguments below.
        Const flz As Integer = 0
        Const fne As Integer = 0
        Const fno As Integer = 0

        '===========discard buffer & write current model data=============
        Cursor = Cursors.WaitCursor

        ' The instrument is configured in a fixed order: error check, data format, long format,
        ' then the mode string looked up for the current Variable.mode.
        Variable.CheckCommandErr()
        Variable_lib.SetDataFormat(flz) 'Data Format
        Variable_lib.SetLongFormat(fne) 'Long Format
        Variable_lib.SetMode(Variable.modeStr(Variable.mode)) 'Mode Setting
        If (Variable.mode = 0) Then
            'Measurement Items
            Variable_lib.SetMeasItem(0, fno, fno)
        End If
        'Measurement Data Value
        If (Variable_lib.GetMeasVal = True) Then
            ' Captured only when GetMeasVal reports success, because SetMeasVal below overwrites
            ' this setting and FormClosed restores it from here.
            saveMeasureValid = Variable.MeasureValid
        End If
        'Comparator-Bin No
        If (Variable.mode = 0) Then
            If (Variable_lib.GetCompBin = True) Then
                ' Comparator and bin states exist only in mode 0. They are saved here before
                ' SetComp turns both OFF, and FormClosed sends these saved values back.
                saveComp = Variable.Comp
                saveBin = Variable.Bin
            End If
        End If
        'Setting LCR-Data
        If (Variable.Model = 6 OrElse Variable_lib.Reset = False) Then
            ' Reached when Model is 6 or when Reset returns False. Because of OrElse, Reset is
            ' called only for models other than 6. The current mode's settings are then read back
            ' into Variable through SyncLCRset or SyncTRANSset, so the Update* routines show the
            ' instrument's actual state.
            Cursor = Cursors.WaitCursor
            Select Case Variable.mode
                Case 0
                    Variable_lib.SyncLCRset() ' LCR-data
                Case 2
                    Variable_lib.SyncTRANSset() 'TRANS-data
            End Select
        Else
            ' Otherwise the mode captured on entry is sent again, so the instrument ends up in the
            ' mode this form displays.
            Variable_lib.SetMode(Variable.modeStr(saveMode))
        End If

        'Trigger Setting
        Select Case Variable.mode
            ' Mode 0 sets the trigger with SetTrig(1). Mode 2 instead reads its parameters through
            ' GetParameter_Trans.
            Case 0
                Variable_lib.SetTrig(1)
            Case 2
                Variable_lib.GetParameter_Trans()
        End Select
        'Meas Value Setting
        Variable_lib.SetMeasVal("18")

        'Comp Bin Setting
        If (Variable.mode = 0) Then
            ' This and the SetMeasVal call above change instrument settings for as long as the
            ' form is open. Both are undone in Form_LCR_FormClosed from the values saved earlier.
            Variable_lib.SetComp("OFF", "OFF")
        End If

        'Initialize
        InitBasicInfo() 'Basic Information
        ' Each Init* routine decides visibility and position before any text is written. InitFrame
        ' must come after InitParameter and the group-box setup, because it reads the finished
        ' positions and sizes of those controls.
        InitDcrInfo() 'DCR Information
        InitParameter() 'Parameter
        InitTrig() 'Trigger Button
        InitMenu() 'Menu
        InitFrame() 'Frame Arrangement

        ' The Update* routines run only after the layout exists. They fill text from Variable, and
        ' the child-dialog handlers call them again to refresh.
        UpdateBasicInfo() 'Basic
        UpdateDcrInfo() 'DCResistance
        UpdateParameter() 'Parameter
        UpdateTrig() 'Trigger
        UpdateButton() 'Button Default

        ' Restored only on the normal path. An exception in any call above would leave the wait
        ' cursor showing.
        Cursor = beforeCursor
    End Sub

    ''' <summary>
    ''' Chooses the layout routine by mode. Modes other than 0 and 2 leave the first group's
    ''' controls as the designer placed them.
    ''' </summary>
    Private Sub InitBasicInfo()
        Select Case Variable.mode
            Case 0
                InitBasicInfo_LCR()
            Case 2
                InitBasicInfo_Trans()
        End Select
    End Sub
    ''' <summary>
    ''' Stacks the visible rows in two columns and skips hidden rows, so no gaps appear. For
    ''' example, Model 1 places Freq at label Y 22, Level at 48, Limit at 74 and Range at 100, and
    ''' hides Low Z. In the second column it places Trigger at 22, Speed at 48, Ave at 74, Delay at
    ''' 100 and Sync at 126, with DC Bias and Circuit hidden.
    ''' </summary>
    Private Sub InitBasicInfo_LCR()
        'Location
        Dim LocLabel As New System.Drawing.Point(INIT_X_LABEL, INIT_Y_LABEL)
        Dim LocTbx As New System.Drawing.Point(INIT_X_TBX, INIT_Y_TBX)

        'BasicInfo
        'Freq
        Lbl_LCR_FREQ.Visible = True
        Tbx_LCR_FREQ.Visible = True
        Lbl_LCR_FREQ.Location = LocLabel
        Tbx_LCR_FREQ.Location = LocTbx
        ' Offset moves both points down one row, to label Y 48 and box Y 44. Every row that is
        ' shown repeats this step, and every hidden row skips it.
        LocLabel.Offset(0, OFFSET_Y)
        LocTbx.Offset(0, OFFSET_Y)
        'Level
        Lbl_LCR_LEVEL.Visible = True
        Tbx_LCR_LEVEL.Visible = True
        Lbl_LCR_LEVEL.Location = LocLabel
        Tbx_LCR_LEVEL.Location = LocTbx
        LocLabel.Offset(0, OFFSET_Y)
        LocTbx.Offset(0, OFFSET_Y)
        'Limit
        Select Case (Variable.Model)
            ' Models 6 and 7 hide the Limit row without consuming a row, so Range moves up into
            ' its place.
            Case 6, 7
                Lbl_LCR_LIMIT.Visible = False
                Tbx_LCR_LIMIT.Visible = False
            Case Else
                Lbl_LCR_LIMIT.Visible = True
                Tbx_LCR_LIMIT.Visible = True
                Lbl_LCR_LIMIT.Location = LocLabel
                Tbx_LCR_LIMIT.Location = LocTbx
                LocLabel.Offset(0, OFFSET_Y)
                LocTbx.Offset(0, OFFSET_Y)
        End Select
        'Range
        Select Case (Variable.Model)
            Case 6
                Lbl_LCR_RANGE.Visible = False
                Tbx_LCR_RANGE.Visible = False
            Case Else
                Lbl_LCR_RANGE.Visible = True
                Tbx_LCR_RANGE.Visible = True
                Lbl_LCR_RANGE.Location = LocLabel
                Tbx_LCR_RANGE.Location = LocTbx
                LocLabel.Offset(0, OFFSET_Y)
                LocTbx.Offset(0, OFFSET_Y)
        End Select
        'Low Z
        Select Case (Variable.Model)
            Case 1, 6, 7
                Lbl_LCR_LOWZ.Visible = False
                Tbx_LCR_LOWZ.Visible = False
            Case Else
                Lbl_LCR_LOWZ.Visible = True
                Tbx_LCR_LOWZ.Visible = True
                Lbl_LCR_LOWZ.Location = LocLabel
                Tbx_LCR_LOWZ.Location = LocTbx
                LocLabel.Offset(0, OFFSET_Y)
                LocTbx.Offset(0, OFFSET_Y)
        End Select

        'Reset Location
        LocLabel.X = 153
        ' Starts the second column at the same height as the first: label at (153, 22) and box at
        ' (206, 18).
        LocLabel.Y = INIT_Y_LABEL
        LocTbx.X = 206
        LocTbx.Y = INIT_Y_TBX

        'Trigger
        Lbl_LCR_TRIG.Visible = True
        Tbx_LCR_TRIG.Visible = True
        Lbl_LCR_TRIG.Location = LocLabel
        Tbx_LCR_TRIG.Location = LocTbx
        LocLabel.Offset(0, OFFSET_Y)
        LocTbx.Offset(0, OFFSET_Y)
        'DC Bias
        Select Case (Variable.Model)
            Case 1, 6, 7
                Lbl_LCR_DCBIAS.Visible = False
                Tbx_LCR_DCBIAS.Visible = False
            Case Else
                Lbl_LCR_DCBIAS.Visible = True
                Tbx_LCR_DCBIAS.Visible = True
                Lbl_LCR_DCBIAS.Location = LocLabel
                Tbx_LCR_DCBIAS.Location = LocTbx
                LocLabel.Offset(0, OFFSET_Y)
                LocTbx.Offset(0, OFFSET_Y)
        End Select
        'Speed
        Lbl_LCR_SPEED.Visible = True
        Tbx_LCR_SPEED.Visible = True
        Lbl_LCR_SPEED.Location = LocLabel
        Tbx_LCR_SPEED.Location = LocTbx
        LocLabel.Offset(0, OFFSET_Y)
        LocTbx.Offset(0, OFFSET_Y)
        'Ave
        Select Case (Variable.Model)
            Case 7
                Lbl_LCR_AVG.Visible = False
                Tbx_LCR_AVG.Visible = False
            Case Else
                Lbl_LCR_AVG.Visible = True
                Tbx_LCR_AVG.Visible = True
                Lbl_LCR_AVG.Location = LocLabel
                Tbx_LCR_AVG.Location = LocTbx
                LocLabel.Offset(0, OFFSET_Y)
                LocTbx.Offset(0, OFFSET_Y)
        End Select
        'Trigger Delay
        Select Case (Variable.Model)
            Case 7
                Lbl_LCR_DELAY.Visible = False
                Tbx_LCR_DELAY.Visible = False
            Case Else
                Lbl_LCR_DELAY.Visible = True
                Tbx_LCR_DELAY.Visible = True
                Lbl_LCR_DELAY.Location = LocLabel
                Tbx_LCR_DELAY.Location = LocTbx
                LocLabel.Offset(0, OFFSET_Y)
                LocTbx.Offset(0, OFFSET_Y)
        End Select
        'SYNC.
        Select Case (Variable.Model)
            ' Sync is hidden for models 0 and 7, so for those models Circuit, or nothing, follows
            ' directly after Delay.
            Case 0, 7
                Lbl_LCR_SYNC.Visible = False
                Tbx_LCR_SYNC.Visible = False
            Case Else
                Lbl_LCR_SYNC.Visible = True
                Tbx_LCR_SYNC.Visible = True
                Lbl_LCR_SYNC.Location = LocLabel
                Tbx_LCR_SYNC.Location = LocTbx
                LocLabel.Offset(0, OFFSET_Y)
                LocTbx.Offset(0, OFFSET_Y)
        End Select
        'CIRCUIT
        Select Case (Variable.Model)
            ' Circuit is the only row shown for model 7 alone. It takes the next free row, after
            ' Speed, because Ave, Delay and Sync are all hidden for that model.
            Case 7
                Lbl_LCR_CIRCUIT.Visible = True
                Tbx_LCR_CIRCUIT.Visible = True
                Lbl_LCR_CIRCUIT.Location = LocLabel
                Tbx_LCR_CIRCUIT.Location = LocTbx
                LocLabel.Offset(0, OFFSET_Y)
                LocTbx.Offset(0, OFFSET_Y)
            Case Else
                Lbl_LCR_CIRCUIT.Visible = False
                Tbx_LCR_CIRCUIT.Visible = False
        End Select

    End Sub
    ''' <summary>
    ''' Mode 2 uses a fixed layout that ignores Variable.Model. Freq, Level, Limit, Range and Low Z
    ''' fill rows 22 to 126 of the first column, and Speed, Ave, Delay and Sync fill rows 22 to 100
    ''' of the second.
    ''' </summary>
    Private Sub InitBasicInfo_Trans()
        'Location
        Dim LocLabel As New System.Drawing.Point(INIT_X_LABEL, INIT_Y_LABEL)
        Dim LocTbx As New System.Drawing.Point(INIT_X_TBX, INIT_Y_TBX)

        'BasicInfo
        'Freq
        Lbl_LCR_FREQ.Visible = True
        Tbx_LCR_FREQ.Visible = True
        Lbl_LCR_FREQ.Location = LocLabel
        Tbx_LCR_FREQ.Location = LocTbx
        LocLabel.Offset(0, OFFSET_Y)
        LocTbx.Offset(0, OFFSET_Y)
        'Level
        Lbl_LCR_LEVEL.Visible = True
        Tbx_LCR_LEVEL.Visible = True
        Lbl_LCR_LEVEL.Location = LocLabel
        Tbx_LCR_LEVEL.Location = LocTbx
        LocLabel.Offset(0, OFFSET_Y)
        LocTbx.Offset(0, OFFSET_Y)
        'Limit
        Lbl_LCR_LIMIT.Visible = True
        Tbx_LCR_LIMIT.Visible = True
        Lbl_LCR_LIMIT.Location = LocLabel
        Tbx_LCR_LIMIT.Location = LocTbx
        LocLabel.Offset(0, OFFSET_Y)
        LocTbx.Offset(0, OFFSET_Y)
        'Range
        Lbl_LCR_RANGE.Visible = True
        Tbx_LCR_RANGE.Visible = True
        Lbl_LCR_RANGE.Location = LocLabel
        Tbx_LCR_RANGE.Location = LocTbx
        LocLabel.Offset(0, OFFSET_Y)
        LocTbx.Offset(0, OFFSET_Y)
        'Low Z
        Lbl_LCR_LOWZ.Visible = True
        Tbx_LCR_LOWZ.Visible = True
        Lbl_LCR_LOWZ.Location = LocLabel
        Tbx_LCR_LOWZ.Location = LocTbx
        LocLabel.Offset(0, OFFSET_Y)
        LocTbx.Offset(0, OFFSET_Y)

        'Reset Location
        LocLabel.X = 153
        LocLabel.Y = INIT_Y_LABEL
        LocTbx.X = 206
        LocTbx.Y = INIT_Y_TBX

        'Trigger
        Lbl_LCR_TRIG.Visible = False
        ' Trigger and DC Bias are hidden without moving the point, so Speed takes the top row of
        ' the second column.
        Tbx_LCR_TRIG.Visible = False
        'DC Bias
        Lbl_LCR_DCBIAS.Visible = False
        Tbx_LCR_DCBIAS.Visible = False
        'Speed
        Lbl_LCR_SPEED.Visible = True
        Tbx_LCR_SPEED.Visible = True
        Lbl_LCR_SPEED.Location = LocLabel
        Tbx_LCR_SPEED.Location = LocTbx
        LocLabel.Offset(0, OFFSET_Y)
        LocTbx.Offset(0, OFFSET_Y)
        'Ave
        Lbl_LCR_AVG.Visible = True
        Tbx_LCR_AVG.Visible = True
        Lbl_LCR_AVG.Location = LocLabel
        Tbx_LCR_AVG.Location = LocTbx
        LocLabel.Offset(0, OFFSET_Y)
        LocTbx.Offset(0, OFFSET_Y)
        'Trigger Delay
        Lbl_LCR_DELAY.Visible = True
        Tbx_LCR_DELAY.Visible = True
        Lbl_LCR_DELAY.Location = LocLabel
        Tbx_LCR_DELAY.Location = LocTbx
        LocLabel.Offset(0, OFFSET_Y)
        LocTbx.Offset(0, OFFSET_Y)
        'SYNC.
        Lbl_LCR_SYNC.Visible = True
        Tbx_LCR_SYNC.Visible = True
        Lbl_LCR_SYNC.Location = LocLabel
        Tbx_LCR_SYNC.Location = LocTbx
        LocLabel.Offset(0, OFFSET_Y)
        LocTbx.Offset(0, OFFSET_Y)

        'CIRCUIT
        Lbl_LCR_CIRCUIT.Visible = False
        Tbx_LCR_CIRCUIT.Visible = False
    End Sub

    '---------------------------------------------------------------------------------
    'Initialize Dcr Information
    '---------------------------------------------------------------------------------
    Private Sub InitDcrInfo()
        ' Builds the DC settings group for mode 0, or hides the group and shows the model picture
        ' for mode 2. Other modes change nothing.
        Select Case Variable.mode
            Case 0
                InitDcrInfo_LCR()
            Case 2
                InitDcrInfo_Trans()
        End Select
    End Sub
    ''' <summary>
    ''' The Reset Location steps depend on the model, so the column break falls in a different
    ''' place. For model 0, the first column holds Level, Limit, Range and Low Z, and the second
    ''' starts with Speed. For model 1, the first column holds Level 22, Range 48, Speed 74 and Ave
    ''' 100, and the second column starts with DC bias delay 22, then adjust delay 48 and line
    ''' frequency 74.
    ''' </summary>
    Private Sub InitDcrInfo_LCR()
        'Location
        Dim LocLabel As New System.Drawing.Point(INIT_X_LABEL, INIT_Y_LABEL)
        Dim LocTbx As New System.Drawing.Point(INIT_X_TBX, INIT_Y_TBX)

        'initialize panel

        If (Variable.Model = 6 Or Variable.Model = 7) Then
            ' Models 6 and 7 have no DC group. Exit Sub also skips the PictBox_Model line at the
            ' end of this routine.
            Gbx_DC_set.Visible = False
            Exit Sub
        Else
            Gbx_DC_set.Visible = True
        End If

        'Level
        Lbl_LCR_DC_LEVEL.Visible = True
        Tbx_LCR_DC_LEVEL.Visible = True
        Lbl_LCR_DC_LEVEL.Location = LocLabel
        Tbx_LCR_DC_LEVEL.Location = LocTbx
        LocLabel.Offset(0, OFFSET_Y)
        LocTbx.Offset(0, OFFSET_Y)
        'Limit
        Select Case (Variable.Model)
            Case 0
                Lbl_LCR_DC_LIMIT.Visible = True
                Tbx_LCR_DC_LIMIT.Visible = True
                Lbl_LCR_DC_LIMIT.Location = LocLabel
                Tbx_LCR_DC_LIMIT.Location = LocTbx
                LocLabel.Offset(0, OFFSET_Y)
                LocTbx.Offset(0, OFFSET_Y)
            Case Else
                Lbl_LCR_DC_LIMIT.Visible = False
                Tbx_LCR_DC_LIMIT.Visible = False
        End Select
        'Range
        Lbl_LCR_DC_RANGE.Visible = True
        Tbx_LCR_DC_RANGE.Visible = True
        Lbl_LCR_DC_RANGE.Location = LocLabel
        Tbx_LCR_DC_RANGE.Location = LocTbx
        LocLabel.Offset(0, OFFSET_Y)
        LocTbx.Offset(0, OFFSET_Y)
        'LowZ
        Select Case (Variable.Model)
            Case 1
                Lbl_LCR_DC_LOWZ.Visible = False
                Tbx_LCR_DC_LOWZ.Visible = False
            Case Else
                Lbl_LCR_DC_LOWZ.Visible = True
                Tbx_LCR_DC_LOWZ.Visible = True
                Lbl_LCR_DC_LOWZ.Location = LocLabel
                Tbx_LCR_DC_LOWZ.Location = LocTbx
                LocLabel.Offset(0, OFFSET_Y)
                LocTbx.Offset(0, OFFSET_Y)
        End Select

        'Reset Location
        If (Variable.Model = 0) Then
            ' Only model 0 breaks to the second column here, because it has four first-column rows
            ' before Speed.
            LocLabel.X = 153
            LocLabel.Y = INIT_Y_LABEL
            LocTbx.X = 206
            LocTbx.Y = INIT_Y_TBX
        End If

        'Speed
        Lbl_LCR_DC_SPEED.Visible = True
        Tbx_LCR_DC_SPEED.Visible = True
        Lbl_LCR_DC_SPEED.Location = LocLabel
        Tbx_LCR_DC_SPEED.Location = LocTbx
        LocLabel.Offset(0, OFFSET_Y)
        LocTbx.Offset(0, OFFSET_Y)
        'Ave
        Lbl_LCR_DC_AVG.Visible = True
        Tbx_LCR_DC_AVG.Visible = True
        Lbl_LCR_DC_AVG.Location = LocLabel
        Tbx_LCR_DC_AVG.Location = LocTbx
        LocLabel.Offset(0, OFFSET_Y)
        LocTbx.Offset(0, OFFSET_Y)

        'Reset Location
        If (Variable.Model <> 0) Then
            ' Every other model breaks to the second column after Ave. Together with the break
            ' above, each model changes column exactly once.
            LocLabel.X = 153
            LocLabel.Y = INIT_Y_LABEL
            LocTbx.X = 206
            LocTbx.Y = INIT_Y_TBX
        End If

        'DC Adjust
        Select Case (Variable.Model)
            Case 0, 4
                Lbl_LCR_DC_DCADJ.Visible = True
                Tbx_LCR_DC_DCADJ.Visible = True
                Lbl_LCR_DC_DCADJ.Location = LocLabel
                Tbx_LCR_DC_DCADJ.Location = LocTbx
                LocLabel.Offset(0, OFFSET_Y)
                LocTbx.Offset(0, OFFSET_Y)
            Case Else
                Lbl_LCR_DC_DCADJ.Visible = False
                Tbx_LCR_DC_DCADJ.Visible = False
        End Select
        'DC Delay
        Select Case (Variable.Model)
            Case 0
                Lbl_LCR_DC_DELAY.Visible = True
                Tbx_LCR_DC_DELAY.Visible = True
                Lbl_LCR_DC_DELAY.Location = LocLabel
                Tbx_LCR_DC_DELAY.Location = LocTbx
                LocLabel.Offset(0, OFFSET_Y)
                LocTbx.Offset(0, OFFSET_Y)
            Case Else
                Lbl_LCR_DC_DELAY.Visible = False
                Tbx_LCR_DC_DELAY.Visible = False
        End Select
        'DC Bias Delay
        Select Case (Variable.Model)
            Case 0
                Lbl_LCR_DC_DCDLY.Visible = False
                Tbx_LCR_DC_DCDLY.Visible = False
            Case Else
                Lbl_LCR_DC_DCDLY.Visible = True
                Tbx_LCR_DC_DCDLY.Visible = True
                Lbl_LCR_DC_DCDLY.Location = LocLabel
                Tbx_LCR_DC_DCDLY.Location = LocTbx
                LocLabel.Offset(0, OFFSET_Y)
                LocTbx.Offset(0, OFFSET_Y)
        End Select
        'Adjust Delay
        Select Case (Variable.Model)
            Case 0
                Lbl_LCR_DC_ADJDLY.Visible = False
                Tbx_LCR_DC_ADJDLY.Visible = False
            Case Else
                Lbl_LCR_DC_ADJDLY.Visible = True
                Tbx_LCR_DC_ADJDLY.Visible = True
                Lbl_LCR_DC_ADJDLY.Location = LocLabel
                Tbx_LCR_DC_ADJDLY.Location = LocTbx
                LocLabel.Offset(0, OFFSET_Y)
                LocTbx.Offset(0, OFFSET_Y)
        End Select
        'Line Frequency
        Select Case (Variable.Model)
            Case 0
                Lbl_LCR_DC_LINE.Visible = False
                Tbx_LCR_DC_LINE.Visible = False
            Case Else
                Lbl_LCR_DC_LINE.Visible = True
                Tbx_LCR_DC_LINE.Visible = True
                Lbl_LCR_DC_LINE.Location = LocLabel
                Tbx_LCR_DC_LINE.Location = LocTbx
                LocLabel.Offset(0, OFFSET_Y)
                LocTbx.Offset(0, OFFSET_Y)
        End Select
        'Temperture
        Select Case (Variable.Model)
            Case 0, 1, 4
                Lbl_LCR_DC_TEMP.Visible = False
                Tbx_LCR_DC_TEMP.Visible = False
            Case Else
                Lbl_LCR_DC_TEMP.Visible = True
                Tbx_LCR_DC_TEMP.Visible = True
                Lbl_LCR_DC_TEMP.Location = LocLabel
                Tbx_LCR_DC_TEMP.Location = LocTbx
                LocLabel.Offset(0, OFFSET_Y)
                LocTbx.Offset(0, OFFSET_Y)
        End Select
        ' Reached only for models that show the DC group. In mode 0 the picture box is hidden, and
        ' InitDcrInfo_Trans shows it for mode 2.
        PictBox_Model.Visible = False
    End Sub
    ''' <summary>
    ''' Mode 2 reuses the DC group's place for PictBox_Model. InitFrame positions the picture, and
    ''' UpdateDcrInfo picks its image.
    ''' </summary>
    Private Sub InitDcrInfo_Trans()
        'initialize panel
        Gbx_DC_set.Visible = False
        PictBox_Model.Visible = True
    End Sub

    '---------------------------------------------------------------------------------
    'Initialize Parameter Button
    '---------------------------------------------------------------------------------
    Private Sub InitParameter()
        Select Case Variable.mode
            Case 0
                InitParameter_LCR()
            Case 2
                InitParameter_Trans()
        End Select
    End Sub
    ''' <summary>
    ''' Models 1 and 7 show two parameter buttons with their result boxes. All other models show
    ''' four.
    ''' </summary>
    Private Sub InitParameter_LCR()
        Select Case (Variable.Model)
            Case 1, 7
                Btn_LCR_para1.Visible = True
                Tbx_LCR_para1.Visible = True
                Btn_LCR_para2.Visible = True
                Tbx_LCR_para2.Visible = True
                Btn_LCR_para3.Visible = False
                Tbx_LCR_para3.Visible = False
                Btn_LCR_para4.Visible = False
                Tbx_LCR_para4.Visible = False
            Case Else
                Btn_LCR_para1.Visible = True
                Tbx_LCR_para1.Visible = True
                Btn_LCR_para2.Visible = True
                Tbx_LCR_para2.Visible = True
                Btn_LCR_para3.Visible = True
                Tbx_LCR_para3.Visible = True
                Btn_LCR_para4.Visible = True
                Tbx_LCR_para4.Visible = True
        End Select
    End Sub
    ''' <summary>
    ''' In mode 2 the second and third result boxes are visible, but only the third has a button.
    ''' Box 2 therefore shows a value without offering its own selection button.
    ''' </summary>
    Private Sub InitParameter_Trans()
        Btn_LCR_para1.Visible = True
        Tbx_LCR_para1.Visible = True
        Btn_LCR_para2.Visible = False
        Tbx_LCR_para2.Visible = True
        Btn_LCR_para3.Visible = True
        Tbx_LCR_para3.Visible = True
        Btn_LCR_para4.Visible = False
        Tbx_LCR_para4.Visible = False
    End Sub

    '---------------------------------------------------------------------------------
    'Initialize Trigger Button
    '---------------------------------------------------------------------------------
    Private Sub InitTrig()
        ' Mode 2 shows both trigger buttons. Mode 0 hides the second one, which
        ' Btn_TRANS_trig_Click would otherwise fire with trigger number 0.
        Select Case Variable.mode
            Case 0
                Btn_LCR_trig.Visible = True
                Btn_TRANS_trig.Visible = False
            Case 2
                Btn_LCR_trig.Visible = True
                Btn_TRANS_trig.Visible = True
        End Select
    End Sub

    '---------------------------------------------------------------------------------
    'Initialize Menu
    '---------------------------------------------------------------------------------
    Private Sub InitMenu()
        ' Mode 2 hides the whole Measure menu. Model 7 keeps the menu but disables Sweep, and
        ' EnabledIdle applies the same rule.
        Select Case Variable.mode
            Case 0
                MeasureToolStripMenuItem.Visible = True
                If (Variable.Model = 7) Then
                    SweepMeasurementToolStripMenuItem.Enabled = False
                Else
                    SweepMeasurementToolStripMenuItem.Enabled = True
                End If
            Case 2
                MeasureToolStripMenuItem.Visible = False
        End Select
    End Sub

    '---------------------------------------------------------------------------------
    'Update Initialize
    '---------------------------------------------------------------------------------
    Private Sub InitFrame()
        ' Places the group boxes just below the last visible parameter button and the trigger
        ' buttons below the AC group, then sizes the form to end 40 pixels below the trigger
        ' button. The group top is the button's Y plus its height plus 6, so a button at Y 100 and
        ' 30 high puts the groups at Y 136.
        Select Case Variable.mode
            Case 0
                Select Case Variable.Model
                    Case 1
                        ' Model 1 hides para4, so the groups are anchored to para3, the last
                        ' visible row of buttons.
                        Gbx_AC_set.Location = New System.Drawing.Point(12, Btn_LCR_para3.Location.Y + Btn_LCR_para3.Size.Height + 6)
                        Gbx_DC_set.Location = New System.Drawing.Point(306, Btn_LCR_para3.Location.Y + Btn_LCR_para3.Size.Height + 6)
                        Btn_TRANS_trig.Location = New System.Drawing.Point(416, Gbx_AC_set.Location.Y + Gbx_AC_set.Size.Height + 6)
                        Btn_LCR_trig.Location = New System.Drawing.Point(522, Gbx_AC_set.Location.Y + Gbx_AC_set.Size.Height + 6)
                        Size = New System.Drawing.Size(640, Btn_LCR_trig.Location.Y + Btn_LCR_trig.Size.Height + 40)
                    Case 7
                        ' Model 7 shrinks the AC group to 288 by 105 before the trigger button's Y
                        ' is computed from its new height. The DC group and the second trigger
                        ' button are not moved because they are hidden for this model.
                        Gbx_AC_set.Location = New System.Drawing.Point(12, Btn_LCR_para3.Location.Y + Btn_LCR_para3.Size.Height + 6)
                        Gbx_AC_set.Size = New System.Drawing.Size(288, 105)
                        Btn_LCR_trig.Location = New System.Drawing.Point(522, Gbx_AC_set.Location.Y + Gbx_AC_set.Size.Height + 6)
                        Size = New System.Drawing.Size(640, Btn_LCR_trig.Location.Y + Btn_LCR_trig.Size.Height + 40)
                    Case Else
                        ' With four parameter buttons visible, the groups are anchored below
                        ' para4.
                        Gbx_AC_set.Location = New System.Drawing.Point(12, Btn_LCR_para4.Location.Y + Btn_LCR_para4.Size.Height + 6)
                        Gbx_DC_set.Location = New System.Drawing.Point(306, Btn_LCR_para4.Location.Y + Btn_LCR_para4.Size.Height + 6)
                        Btn_TRANS_trig.Location = New System.Drawing.Point(416, Gbx_AC_set.Location.Y + Gbx_AC_set.Size.Height + 6)
                        Btn_LCR_trig.Location = New System.Drawing.Point(522, Gbx_AC_set.Location.Y + Gbx_AC_set.Size.Height + 6)
                        Size = New System.Drawing.Size(640, Btn_LCR_trig.Location.Y + Btn_LCR_trig.Size.Height + 40)
                End Select
            Case 2
                Gbx_AC_set.Location = New System.Drawing.Point(12, Btn_LCR_para3.Location.Y + Btn_LCR_para3.Size.Height + 6)
                Gbx_DC_set.Location = New System.Drawing.Point(306, Btn_LCR_para3.Location.Y + Btn_LCR_para3.Size.Height + 6)
                ' The picture sits 10 pixels lower than the group boxes (16 against 6) at X 365,
                ' inside the area of the hidden DC group.
                PictBox_Model.Location = New System.Drawing.Point(365, Btn_LCR_para3.Location.Y + Btn_LCR_para3.Size.Height + 16)
                Btn_TRANS_trig.Location = New System.Drawing.Point(416, Gbx_AC_set.Location.Y + Gbx_AC_set.Size.Height + 6)
                Btn_LCR_trig.Location = New System.Drawing.Point(522, Gbx_AC_set.Location.Y + Gbx_AC_set.Size.Height + 6)
                ' The form height follows the trigger button's final position, so it must be set
                ' after the button has been placed.
                Size = New System.Drawing.Size(640, Btn_LCR_trig.Location.Y + Btn_LCR_trig.Size.Height + 40)
        End Select
    End Sub

    ''' <summary>
    ''' Converts the shared settings into display strings for the first group. Settings whose value
    ''' matches no Case leave the box's previous text unchanged.
    ''' </summary>
    Private Sub UpdateBasicInfo()
        'FREQ
        Select Case (Variable.Model)
            Case 0, 4
                ' Models 0 and 4 show two decimals and models 1, 2, 3 and 5 show three, each
                ' followed by Hz. Other models use the branches below.
                Tbx_LCR_FREQ.Text = Variable.freq.ValueToString("F2") & "Hz"
            Case 1, 2, 3, 5
                Tbx_LCR_FREQ.Text = Variable.freq.ValueToString("F3") & "Hz"
            Case 6
                ' Model 6 divides the frequency by 1,000,000 to show MHz, so 1,000,000 becomes 1
                ' and is formatted with "F4".
                Dim tmp As Double = Variable.freq / 1000000 '/1000000
                Tbx_LCR_FREQ.Text = tmp.ValueToString("F4") & "MHz"
            Case 7
                ' Model 7 shows one of two fixed strings: index 0 when freq is exactly 120, and
                ' index 1 for any other value.
                If (Variable.freq = 120) Then
                    Tbx_LCR_FREQ.Text = Variable.freqStr_LCR3511(0) & "Hz"
                Else
                    Tbx_LCR_FREQ.Text = Variable.freqStr_LCR3511(1) & "Hz"
                End If
        End Select

        'Level
        Select Case (Variable.Model)
            Case 6 'IM7580
                ' For model 6 the label changes with the level kind. Kinds 1 and 2 multiply the
                ' stored value by 1000 before formatting, so 0.5 becomes 500 with "F0", and 0.01
                ' becomes 10 with "F2".
                Lbl_LCR_LEVEL.Text = Variable.levelStr_IM7580(Variable.level)
                Select Case (Variable.level)
                    Case 0 'Power(dbm)
                        Dim tmp As Single = Variable.level_p
                        Tbx_LCR_LEVEL.Text = tmp.ValueToString("F1") & Variable.levelunitStr_IM7580(Variable.level)
                    Case 1 'Voltage(mV)
                        Dim tmp As Single = Variable.level_v * 1000
                        Tbx_LCR_LEVEL.Text = tmp.ValueToString("F0") & Variable.levelunitStr_IM7580(Variable.level)
                    Case 2 'Current(mA)
                        Dim tmp As Single = Variable.level_i * 1000
                        Tbx_LCR_LEVEL.Text = tmp.ValueToString("F2") & Variable.levelunitStr_IM7580(Variable.level)
                End Select
            Case 7
                ' Model 7 chooses from three fixed strings. level_v of exactly 1 gives index 0,
                ' exactly 0.5 gives index 1, and any other value gives index 2, all with the first
                ' level unit.
                If (Variable.level_v = 1) Then
                    Tbx_LCR_LEVEL.Text = Variable.levelStr_LCR3511(0) & Variable.levelunitStr(0)
                ElseIf (Variable.level_v = 0.5) Then
                    Tbx_LCR_LEVEL.Text = Variable.levelStr_LCR3511(1) & Variable.levelunitStr(0)
                Else
                    Tbx_LCR_LEVEL.Text = Variable.levelStr_LCR3511(2) & Variable.levelunitStr(0)
                End If
            Case Else
                Lbl_LCR_LEVEL.Text = Variable.levelStr(Variable.level)
                Select Case (Variable.level)
                    Case 0 'VRMS
                        Tbx_LCR_LEVEL.Text = Variable.level_v.ValueToString("0.#####") & Variable.levelunitStr(Variable.level)
                    Case 1 'CV
                        Tbx_LCR_LEVEL.Text = Variable.level_cv.ValueToString("0.#####") & Variable.levelunitStr(Variable.level)
                    Case 2 'CC
                        Tbx_LCR_LEVEL.Text = Variable.level_cc.ValueToString("0.#####") & Variable.levelunitStr(Variable.level)
                End Select
        End Select

        'Limit
        If Variable.Model <> 6 Then
            ' The limit is shown only when it is off (0) or on (1). When it is on, level kinds 0
            ' and 1 show limit_i, and kind 2 shows limit_v. The unit comes from limitunitStr,
            ' indexed by the level kind.
            Select Case (Variable.limit)
                Case 0 'ON/OFF
                    Tbx_LCR_LIMIT.Text = Variable.onoffStr(Variable.limit)
                Case 1
                    Select Case (Variable.level)
                        Case 0
                            Tbx_LCR_LIMIT.Text = Variable.limit_i.ValueToString("0.#####") & Variable.limitunitStr(Variable.level)
                        Case 1
                            Tbx_LCR_LIMIT.Text = Variable.limit_i.ValueToString("0.#####") & Variable.limitunitStr(Variable.level)
                        Case 2
                            Tbx_LCR_LIMIT.Text = Variable.limit_v.ValueToString("0.#####") & Variable.limitunitStr(Variable.level)
                    End Select
            End Select
        End If

        'Range
        If Variable.Model <> 6 Then
            ' A manual range appends the range text from GetRangeStr after a space. An auto range
            ' shows only the auto/manual string.
            Select Case (Variable.range_auto)
                Case 0 'Manual
                    Tbx_LCR_RANGE.Text = Variable.range_autoStr(Variable.range_auto) & " " & Variable_lib.GetRangeStr(Variable.range)
                Case 1 'Auto
                    Tbx_LCR_RANGE.Text = Variable.range_autoStr(Variable.range_auto)
            End Select

            'Low Z
            Tbx_LCR_LOWZ.Text = Variable.onoffStr(Variable.lo0)
        End If

        'Trigger
        Tbx_LCR_TRIG.Text = Variable.trigStr(Variable.trig)

        'Speed
        Select Case (Variable.Model)
            Case 6 'IM 7580
                Tbx_LCR_SPEED.Text = Variable.speedStr_IM7580(Variable.speed)
            Case 7
                Tbx_LCR_SPEED.Text = Variable.speedStr_LCR3511(Variable.speed)
            Case Else
                Tbx_LCR_SPEED.Text = Variable.speedStr(Variable.speed)
        End Select

        'Ave
        If (Variable.ave_num = 1) Then
            ' An average count of 1 is shown as OFF, and any other count as an integer with "D".
            Tbx_LCR_AVG.Text = "OFF"
        Else
            Tbx_LCR_AVG.Text = Variable.ave_num.ValueToString("D")
        End If

        'Trigger Delay
        Tbx_LCR_DELAY.Text = Variable.trig_delay_time.ValueToString("F5") & "s"

        'SYNC.
        Select Case (Variable.trig_sync)
            ' Sync 0 shows the on/off string. Sync 1 shows the sync time with five decimals and an
            ' "s" suffix, unlike the trigger delay above, which always shows a time.
            Case 0
                Tbx_LCR_SYNC.Text = Variable.onoffStr(Variable.trig_sync)
            Case 1
                Tbx_LCR_SYNC.Text = Variable.trig_sync_time.ValueToString("F5") & "s"
        End Select

        'DC Bias
        If Variable.Model <> 6 Then
            ' DC bias 0 shows the on/off text. DC bias 1 shows the bias level followed by V. The
            ' row is skipped for model 6, and InitBasicInfo_LCR hides it for models 1, 6 and 7.
            Select Case (Variable.dc_bias)
                Case 0 'ON/OFF
                    Tbx_LCR_DCBIAS.Text = Variable.onoffStr(Variable.dc_bias)
                Case 1
                    Tbx_LCR_DCBIAS.Text = Variable.dc_bias_level.ValueToString("0.#####") & "V"
            End Select
        End If

        'CIRCUIT
        Select Case (Variable.Model)
            Case 7
                ' Only model 7 writes circuit text. In manual mode the circuit name follows the
                ' auto/manual string after a space.
                Select Case (Variable.circuit_auto)
                    Case 0 'Manual
                        Tbx_LCR_CIRCUIT.Text = Variable.circuit_autoStr(Variable.circuit_auto) & " " & Variable.circuitStr(Variable.circuit)
                    Case 1 'Auto
                        Tbx_LCR_CIRCUIT.Text = Variable.circuit_autoStr(Variable.circuit_auto)
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Fills the DC group from the *_dc settings. The whole body is skipped for model 6, including
    ''' the mode-2 picture selection at its end.
    ''' </summary>
    Private Sub UpdateDcrInfo()
        If Variable.Model <> 6 Then
            'Level
            Select Case (Variable.Model)
                ' Only model 0 has an adjustable DC level, and it uses the same kind/value/unit
                ' scheme as the AC level. Model 4 and the remaining models show a fixed text of 1V
                ' or 2V.
                Case 0
                    Lbl_LCR_DC_LEVEL.Text = Variable.levelStr(Variable.level_dc)
                    Select Case (Variable.level_dc)
                        Case 0 'VRMS
                            Tbx_LCR_DC_LEVEL.Text = Variable.level_v_dc.ValueToString("0.#####") & Variable.levelunitStr(Variable.level_dc)
                        Case 1 'CV
                            Tbx_LCR_DC_LEVEL.Text = Variable.level_cv_dc.ValueToString("0.#####") & Variable.levelunitStr(Variable.level_dc)
                        Case 2 'CC
                            Tbx_LCR_DC_LEVEL.Text = Variable.level_cc_dc.ValueToString("0.#####") & Variable.levelunitStr(Variable.level_dc)
                    End Select

                Case 4
                    Lbl_LCR_DC_LEVEL.Text = "V"
                    Tbx_LCR_DC_LEVEL.Text = "1V"
                Case Else
                    Lbl_LCR_DC_LEVEL.Text = "V"
                    Tbx_LCR_DC_LEVEL.Text = "2V"
            End Select

            'Limit
            Select Case (Variable.limit_dc)
                ' Mirrors the AC limit logic with the _dc fields. Limit state 1 shows limit_i_dc
                ' for level kinds 0 and 1, and limit_v_dc for kind 2.
                Case 0 'ON/OFF
                    Tbx_LCR_DC_LIMIT.Text = Variable.onoffStr(Variable.limit_dc)
                Case 1
                    Select Case (Variable.level_dc)
                        Case 0
                            Tbx_LCR_DC_LIMIT.Text = Variable.limit_i_dc.ValueToString("0.#####") & Variable.limitunitStr(Variable.level_dc)
                        Case 1
                            Tbx_LCR_DC_LIMIT.Text = Variable.limit_i_dc.ValueToString("0.#####") & Variable.limitunitStr(Variable.level_dc)
                        Case 2
                            Tbx_LCR_DC_LIMIT.Text = Variable.limit_v_dc.ValueToString("0.#####") & Variable.limitunitStr(Variable.level_dc)
                    End Select
            End Select

            'Range
            Select Case (Variable.range_auto_dc)
                Case 0 'Manual
                    Tbx_LCR_DC_RANGE.Text = Variable.range_autoStr(Variable.range_auto_dc) & " " & Variable_lib.GetRangeStr(Variable.range_dc)
                Case 1 'Auto
                    Tbx_LCR_DC_RANGE.Text = Variable.range_autoStr(Variable.range_auto_dc)
            End Select


            'LowZ
            Tbx_LCR_DC_LOWZ.Text = Variable.onoffStr(Variable.lo0_dc)

            'Speed
            Tbx_LCR_DC_SPEED.Text = Variable.speedStr(Variable.speed_dc)

            'Ave
            If (Variable.ave_num_dc = 1) Then
                Tbx_LCR_DC_AVG.Text = "OFF"
            Else
                Tbx_LCR_DC_AVG.Text = Variable.ave_num_dc.ValueToString("D")
            End If

            'Trigger Delay
            Tbx_LCR_DC_DELAY.Text = Variable.trig_delay_time_dc.ValueToString("F5") & "s"

            'DC Adjust
            Tbx_LCR_DC_DCADJ.Text = Variable.onoffStr(Variable.meas_offset_dc)

            'DC Bias Delay
            Tbx_LCR_DC_DCDLY.Text = Variable.dc_delay_time_dc.ValueToString("F5") & "s"

            'Adjust Delay
            Tbx_LCR_DC_ADJDLY.Text = Variable.adj_delay_time_dc.ValueToString("F5") & "s"

            'Line Frequency
            Tbx_LCR_DC_LINE.Text = Variable.LineFreqStr(Variable.line_freq_dc)

            'Temperture
            Select Case (Variable.Model)
                ' Models 0, 1 and 4 write nothing here, because InitDcrInfo_LCR hides the
                ' temperature row for them.
                Case 0, 1, 4

                Case Else
                    Tbx_LCR_DC_TEMP.Text = Variable.onoffStr(Variable.temp_dc)
            End Select

            ' In mode 2 the picture follows the third parameter code: 19, 20 and 21 each select a
            ' different image resource. Any other code keeps the current image.
            If Variable.mode = 2 Then
                Select Case (Variable.para(2))
                    Case 19
                        PictBox_Model.Image = My.Resources.N
                    Case 20
                        PictBox_Model.Image = My.Resources.M
                    Case 21
                        PictBox_Model.Image = My.Resources.L
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Button captions come from a per-model label table indexed by each parameter code. Model 7
    ''' sets only the first two captions, since only two buttons are visible for it.
    ''' </summary>
    Private Sub UpdateParameter()
        Select Case Variable.Model
            Case 4
                Btn_LCR_para1.Text = Variable.paralabel_IM3536(Variable.para(0))
                Btn_LCR_para2.Text = Variable.paralabel_IM3536(Variable.para(1))
                Btn_LCR_para3.Text = Variable.paralabel_IM3536(Variable.para(2))
                Btn_LCR_para4.Text = Variable.paralabel_IM3536(Variable.para(3))
            Case 6
                Btn_LCR_para1.Text = Variable.paralabel_IM7580(Variable.para(0))
                Btn_LCR_para2.Text = Variable.paralabel_IM7580(Variable.para(1))
                Btn_LCR_para3.Text = Variable.paralabel_IM7580(Variable.para(2))
                Btn_LCR_para4.Text = Variable.paralabel_IM7580(Variable.para(3))
            Case 7
                Btn_LCR_para1.Text = Variable.paralabel_LCR3511(Variable.para(0))
                Btn_LCR_para2.Text = Variable.paralabel_LCR3511(Variable.para(1))
            Case Else
                Btn_LCR_para1.Text = Variable.paralabel_All(Variable.para(0))
                Btn_LCR_para2.Text = Variable.paralabel_All(Variable.para(1))
                Btn_LCR_para3.Text = Variable.paralabel_All(Variable.para(2))
                Btn_LCR_para4.Text = Variable.paralabel_All(Variable.para(3))
        End Select
    End Sub

    ''' <summary>
    ''' Only the caption changes with mode. Btn_LCR_trig_Click always sends trigger number 1.
    ''' </summary>
    Private Sub UpdateTrig()
        Select Case Variable.mode
            Case 0
                Btn_LCR_trig.Text = "TRIG"
            Case 2
                Btn_LCR_trig.Text = "TRIG2"
        End Select
    End Sub
    Private Sub UpdateButton()
        Select Case Variable.mode
            Case 0
                Btn_LCR_mode.Text = My.Resources.ExitLCR
            Case 2
                Btn_LCR_mode.Text = My.Resources.ExitTRANS
        End Select
    End Sub


    ''' <summary>
    ''' All four parameter buttons open the same dialog. The dialog, not the button, decides which
    ''' parameter is edited.
    ''' </summary>
    Private Sub Btn_LCR_para1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LCR_para1.Click
        ChangeParameter()
    End Sub

    Private Sub Btn_LCR_para2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LCR_para2.Click
        ChangeParameter()
    End Sub

    Private Sub Btn_LCR_para3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LCR_para3.Click
        ChangeParameter()
    End Sub

    Private Sub Btn_LCR_para4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LCR_para4.Click
        ChangeParameter()
    End Sub

    ''' <summary>
    ''' Refreshes everything after the dialog closes. Model 7 also refreshes the basic info, because
    ''' parameter changes can affect it even while it is hidden.
    ''' </summary>
    Private Sub ChangeParameter()
        Form_LCR_Parameter.ShowDialog()
        UpdateParameter()
        If Variable.Model = 7 Then
            UpdateBasicInfo()  'basic information(but visible=false)
        End If
        UpdateDcrInfo()
        ' Old readings are cleared because they belong to the previous parameter selection and
        ' would otherwise sit under the new button captions.
        Tbx_LCR_para1.Text = ""
        Tbx_LCR_para2.Text = ""
        Tbx_LCR_para3.Text = ""
        Tbx_LCR_para4.Text = ""
    End Sub

    ''' <summary>
    ''' Takes one measurement with trigger number 1 while every other control is disabled, so no
    ''' setting can change during the instrument exchange.
    ''' </summary>
    Private Sub Btn_LCR_trig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LCR_trig.Click
        'Trigger measuring
        Dim beforeCursor As Cursor = Cursor

        Cursor = Cursors.WaitCursor
        trig_no = 1
        EnabledMeas()
        ' EnabledMeas leaves this menu item enabled so it can stop the timer. A single trigger
        ' disables it too, so continuous measurement cannot start during the exchange.
        StartTestMeasurementToolStripMenuItem.Enabled = False
        TrgMeas()
        EnabledIdle()
        StartTestMeasurementToolStripMenuItem.Enabled = True
        ' Returns focus to the button that was pressed, so pressing Enter or Space triggers again.
        Btn_LCR_trig.Select()
        Cursor = beforeCursor

    End Sub

    ''' <summary>
    ''' Same sequence as the LCR trigger, but it sends trigger number 0.
    ''' </summary>
    Private Sub Btn_TRANS_trig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_TRANS_trig.Click
        'Trigger measuring
        Dim beforeCursor As Cursor = Cursor

        Cursor = Cursors.WaitCursor
        trig_no = 0
        EnabledMeas()
        StartTestMeasurementToolStripMenuItem.Enabled = False
        TrgMeas()
        EnabledIdle()
        StartTestMeasurementToolStripMenuItem.Enabled = True
        Btn_TRANS_trig.Select()
        Cursor = beforeCursor
    End Sub

    ''' <summary>
    ''' Triggers the instrument, reads one comma-separated reply, and converts fields into up to
    ''' four display strings in parameter order. The field layout differs by model and, for models
    ''' other than 6 and 7, by what IsACDC returns. Each non-zero parameter code consumes the next
    ''' field, starting at countData, and zero codes produce an empty box.
    ''' </summary>
    Private Sub TrgMeas()
        'variable
        Dim paramNum As Integer
        Dim measData As String = ""
        Dim buf() As String
        Dim displayData(3) As String
        Dim countData As Integer
        Dim index As Integer
        Dim sign_ As Integer
        Dim flag As Boolean

        ' The loops below run from 0 to paramNum inclusive, and each index selects both a
        ' parameter code and an element of displayData.
        paramNum = Variable_lib.GetMaxParameter()
        '-----------Trigger-----------
        Variable_lib.ExecTrg(trig_no)
        ' measData starts empty. If it is still empty afterwards, the method logs and returns
        ' before the display step, so the previous readings stay on screen.
        Variable_lib.GetMeasure(measData)
        'Null return? 
        If (measData = "") Then
            Trace.WriteLine("empty measurement data.")
            Exit Sub
        End If
        ' Splitting "a,b,c" gives three fields, buf(0) to buf(2). buf(0), and sometimes buf(1), is
        ' passed as the leading field to every conversion.
        buf = Split(measData, ",")

        Select Case Variable.Model
            Case 4
                ' countData is the index of the first per-parameter field: 1 when IsACDC returns 0
                ' or 1, and 2 when it returns 2, which reserves buf(1) for DC parameter code 15.
                sign_ = Variable.IsACDC()
                If (sign_ = 0) Then
                    countData = 1
                ElseIf (sign_ = 2) Then
                    countData = 2
                ElseIf (sign_ = 1) Then
                    countData = 1
                End If

                ' A reply with no per-parameter field exits the Select before displayData is
                ' filled. All four entries stay Nothing, so the display step blanks every box.
                If (buf.Length <= (countData)) Then
                    Trace.WriteLine("measurement data length failure.")
                    Exit Select
                End If

                For index = 0 To paramNum
                    ' Example with IsACDC = 2 and codes {1, 15, 0, 3}: index 0 converts buf(0) and
                    ' buf(2); index 1, code 15, converts buf(1) and buf(3); index 2 is off and
                    ' takes no field; index 3 converts buf(0) and buf(4).
                    If (Variable.para(index) <> 0) Then
                        'meas para
                        If (Variable.para(index) <> 15) Then
                            '1234dc
                            displayData(index) = Variable.ConvertMeasureValue(buf(0), buf(countData), Variable.para(index), flag)
                            If (flag = True) Then
                                ' The unit string is appended only when ConvertMeasureValue leaves
                                ' flag True. Otherwise the converted text is shown as is.
                                displayData(index) &= Variable_lib.GetParaUnitStr(Variable.para(index))
                            End If
                        Else
                            'dc data fetch
                            If (sign_ = 2) Then
                                displayData(index) = Variable.ConvertMeasureValue(buf(1), buf(countData), Variable.para(index), flag)
                                If (flag = True) Then
                                    displayData(index) &= Variable_lib.GetParaUnitStr(Variable.para(index))
                                End If
                            Else
                                displayData(index) = Variable.ConvertMeasureValue(buf(0), buf(countData), Variable.para(index), flag)
                                If (flag = True) Then
                                    displayData(index) &= Variable_lib.GetParaUnitStr(Variable.para(index))
                                End If
                            End If
                        End If
                        ' Advanced only for enabled parameters, so the reply's fields line up with
                        ' the non-zero codes in order.
                        countData += 1
                    Else
                        displayData(index) = ""
                    End If
                Next

            Case 6

                ' Model 6 always reads per-parameter fields from index 1 and passes buf(0) as the
                ' leading field for each code.
                countData = 1
                If (buf.Length <= (countData)) Then
                    Trace.WriteLine("measurement data length failure.")
                    Exit Select
                End If

                For index = 0 To paramNum
                    If (Variable.para(index) <> 0) Then
                        'meas para
                        displayData(index) = Variable.ConvertMeasureValue(buf(0), buf(countData), Variable.para(index), flag)
                        If (flag = True) Then
                            displayData(index) &= Variable_lib.GetParaUnitStr(Variable.para(index))
                        End If
                        countData += 1
                    Else
                        displayData(index) = ""
                    End If
                Next

            Case 7
                'meas para
                For index = 0 To paramNum
                    If (Variable.para(index) <> 0) Then
                        ' For model 7, countData is still 0, so fields are read from buf(0) onward
                        ' and an empty string takes the place of the leading field.
                        displayData(index) = Variable.ConvertMeasureValue("", buf(countData), Variable.para(index), flag)
                        If (flag = True) Then
                            displayData(index) &= Variable_lib.GetParaUnitStr(Variable.para(index))
                        End If
                        countData += 1
                    Else
                        displayData(index) = ""
                    End If
                Next
            Case Else

                ' Same field layout as model 4. Here, code 16 is handled explicitly and takes its
                ' leading field from buf(0), like the other non-15 codes.
                sign_ = Variable.IsACDC()
                If (sign_ = 0) Then
                    countData = 1
                ElseIf (sign_ = 2) Then
                    countData = 2
                ElseIf (sign_ = 1) Then
                    countData = 1
                End If
                If (buf.Length <= (countData)) Then
                    Trace.WriteLine("measurement data length failure.")
                    Exit Select
                End If

                For index = 0 To paramNum
                    If (Variable.para(index) <> 0) Then
                        'meas para
                        If (Variable.para(index) = 16) Then
                            displayData(index) = Variable.ConvertMeasureValue(buf(0), buf(countData), Variable.para(index), flag)
                            If (flag = True) Then
                                displayData(index) &= Variable_lib.GetParaUnitStr(Variable.para(index))
                            End If
                        ElseIf (Variable.para(index) <> 15) Then
                            '1234dc
                            displayData(index) = Variable.ConvertMeasureValue(buf(0), buf(countData), Variable.para(index), flag)
                            If (flag = True) Then
                                displayData(index) &= Variable_lib.GetParaUnitStr(Variable.para(index))
                            End If
                        Else
                            'dc data fetch
                            If (sign_ = 2) Then
                                ' Code 15 uses buf(1) as its leading field only when IsACDC
                                ' returned 2, which is the only case where countData starts past
                                ' that field.
                                displayData(index) = Variable.ConvertMeasureValue(buf(1), buf(countData), Variable.para(index), flag)
                                If (flag = True) Then
                                    displayData(index) &= Variable_lib.GetParaUnitStr(Variable.para(index))
                                End If
                            Else
                                displayData(index) = Variable.ConvertMeasureValue(buf(0), buf(countData), Variable.para(index), flag)
                                If (flag = True) Then
                                    displayData(index) &= Variable_lib.GetParaUnitStr(Variable.para(index))
                                End If
                            End If
                        End If
                        countData += 1
                    Else
                        displayData(index) = ""
                    End If
                Next

        End Select

        '--------Display--------
        Tbx_LCR_para1.Text = displayData(0)
        ' All four boxes are written even when fewer parameters are visible. Entries left Nothing
        ' by an early Exit Select show as empty text.
        Tbx_LCR_para2.Text = displayData(1)
        Tbx_LCR_para3.Text = displayData(2)
        Tbx_LCR_para4.Text = displayData(3)

    End Sub

    Private Sub Btn_LCR_mode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LCR_mode.Click
        ' Closing raises FormClosed, which restores the saved measured-value and comparator
        ' settings.
        Close()
    End Sub

    Private Sub Btn_LCR_set_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LCR_set.Click
        ' The settings dialog is modal. Both groups are refreshed afterwards, because it may have
        ' changed any shared value.
        Form_LCR_Set.ShowDialog()
        UpdateBasicInfo()
        UpdateDcrInfo()
    End Sub

    '---------------------------------------------------------------------------------
    'Menu Selection
    '---------------------------------------------------------------------------------
    'Exit
    Private Sub ExitLCRToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitLCRToolStripMenuItem.Click
        Close() 'exit sub
    End Sub

    'Sweep Measurement
    Private Sub SweepMeasurementToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SweepMeasurementToolStripMenuItem.Click
        ' The sweep dialog is opened only when at least one parameter code is non-zero. Model 7
        ' checks just the first two codes, matching its two visible buttons, and every other model
        ' checks all four.
        Dim allOff As Boolean = False

        Select Case Variable.Model
            Case 4
                allOff = (Variable.para(0) = 0 And Variable.para(1) = 0 And Variable.para(2) = 0 And Variable.para(3) = 0)
            Case 6
                allOff = (Variable.para(0) = 0 And Variable.para(1) = 0 And Variable.para(2) = 0 And Variable.para(3) = 0)
            Case 7
                allOff = (Variable.para(0) = 0 And Variable.para(1) = 0)
            Case Else
                allOff = (Variable.para(0) = 0 And Variable.para(1) = 0 And Variable.para(2) = 0 And Variable.para(3) = 0)
        End Select

        If allOff = True Then
            MsgBox(My.Resources.Allparaoff)
        Else
            ' This form is hidden while the modal dialog runs and shown again afterwards. Its
            ' displays are then refreshed, because the dialog works on the same shared settings.
            Visible = False
            Form_LCR_Sweep.ShowDialog()
            Visible = True
            UpdateBasicInfo()
            UpdateDcrInfo()
        End If
    End Sub

    'Interval Measurement
    Private Sub IntervalMeasurementToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IntervalMeasurementToolStripMenuItem.Click
        ' Same all-parameters-off check and hide/show/refresh sequence as the sweep handler, but
        ' it opens the interval dialog.
        Dim allOff As Boolean = False

        Select Case Variable.Model
            Case 4
                allOff = (Variable.para(0) = 0 And Variable.para(1) = 0 And Variable.para(2) = 0 And Variable.para(3) = 0)
            Case 6
                allOff = (Variable.para(0) = 0 And Variable.para(1) = 0 And Variable.para(2) = 0 And Variable.para(3) = 0)
            Case 7
                allOff = (Variable.para(0) = 0 And Variable.para(1) = 0)
            Case Else
                allOff = (Variable.para(0) = 0 And Variable.para(1) = 0 And Variable.para(2) = 0 And Variable.para(3) = 0)
        End Select

        If allOff = True Then
            MsgBox(My.Resources.Allparaoff)
        Else
            Visible = False
            Form_LCR_Interval.ShowDialog()
            Visible = True
            UpdateBasicInfo()
            UpdateDcrInfo()
        End If
    End Sub

    'Acquire Measurement data pressing Enter 
    Private Sub AcquirePressingEnterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AcquirePressingEnterToolStripMenuItem.Click
        ' Same check and sequence, but it opens the Enter-key acquisition dialog.
        Dim allOff As Boolean = False

        Select Case Variable.Model
            Case 4
                allOff = (Variable.para(0) = 0 And Variable.para(1) = 0 And Variable.para(2) = 0 And Variable.para(3) = 0)
            Case 6
                allOff = (Variable.para(0) = 0 And Variable.para(1) = 0 And Variable.para(2) = 0 And Variable.para(3) = 0)
            Case 7
                allOff = (Variable.para(0) = 0 And Variable.para(1) = 0)
            Case Else
                allOff = (Variable.para(0) = 0 And Variable.para(1) = 0 And Variable.para(2) = 0 And Variable.para(3) = 0)
        End Select

        If allOff = True Then
            MsgBox(My.Resources.Allparaoff)
        Else
            Visible = False
            Form_LCR_ReturnKey.ShowDialog()
            Visible = True
            UpdateBasicInfo()
            UpdateDcrInfo()
        End If
    End Sub

    Private Sub StartTestMeasurementToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartTestMeasurementToolStripMenuItem.Click
        ' Toggles continuous measurement. Starting swaps the caption, locks the other controls,
        ' then starts the timer. Stopping halts the timer before the controls are unlocked again.
        If (flag_measbutton = True) Then
            Tmr_meas.Stop()
            flag_measbutton = False
            StartTestMeasurementToolStripMenuItem.Text = My.Resources.StartMeas
            EnabledIdle()
        Else
            StartTestMeasurementToolStripMenuItem.Text = My.Resources.StopMeas
            flag_measbutton = True
            EnabledMeas()
            Tmr_meas.Start()
        End If
    End Sub

    Private Sub SendArbitraryCommandToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendArbitraryCommandToolStripMenuItem.Click
        ' The command dialog can send any command, so both groups are refreshed from Variable
        ' after it closes.
        Visible = False
        Form_Comm.ShowDialog()
        Visible = True
        UpdateBasicInfo()
        UpdateDcrInfo()
    End Sub

    Private Sub Tmr_meas_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tmr_meas.Tick
        ' The shared flag_measure skips a tick while a measurement is marked in progress, and is
        ' cleared after TrgMeas returns. TrgMeas has no error handling, so an exception in it
        ' would leave the flag set.
        If (Variable.flag_measure = False) Then
            Variable.flag_measure = True
            TrgMeas()
            Variable.flag_measure = False
        End If
    End Sub

    ''' <summary>
    ''' Undoes EnabledMeas. Sweep stays disabled for model 7, which keeps the rule set in InitMenu.
    ''' </summary>
    Private Sub EnabledIdle()
        Btn_LCR_para1.Enabled = True
        Btn_LCR_para2.Enabled = True
        Btn_LCR_para3.Enabled = True
        Btn_LCR_para4.Enabled = True
        Btn_LCR_mode.Enabled = True
        Btn_LCR_set.Enabled = True
        Btn_LCR_trig.Enabled = True
        Btn_TRANS_trig.Enabled = True

        If (Variable.Model = 7) Then
            SweepMeasurementToolStripMenuItem.Enabled = False
        Else
            SweepMeasurementToolStripMenuItem.Enabled = True
        End If
        IntervalMeasurementToolStripMenuItem.Enabled = True
        AcquirePressingEnterToolStripMenuItem.Enabled = True
        ExitLCRToolStripMenuItem.Enabled = True
        SendArbitraryCommandToolStripMenuItem.Enabled = True
    End Sub
    ''' <summary>
    ''' Locks every control that could change settings or close the form during a measurement.
    ''' StartTestMeasurementToolStripMenuItem stays enabled so continuous measurement can be
    ''' stopped.
    ''' </summary>
    Private Sub EnabledMeas()
        Btn_LCR_para1.Enabled = False
        Btn_LCR_para2.Enabled = False
        Btn_LCR_para3.Enabled = False
        Btn_LCR_para4.Enabled = False
        Btn_LCR_mode.Enabled = False
        Btn_LCR_set.Enabled = False
        Btn_LCR_trig.Enabled = False
        Btn_TRANS_trig.Enabled = False
        SweepMeasurementToolStripMenuItem.Enabled = False
        IntervalMeasurementToolStripMenuItem.Enabled = False
        AcquirePressingEnterToolStripMenuItem.Enabled = False
        ExitLCRToolStripMenuItem.Enabled = False
        SendArbitraryCommandToolStripMenuItem.Enabled = False
    End Sub

    Private Sub Form_LCR_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ' The measured-value setting is restored only if Init_LCR captured one, because an empty
        ' string means GetMeasVal failed.
        If (saveMeasureValid <> "") Then
            Variable_lib.SetMeasVal(saveMeasureValid)
        End If

        ' Comparator and bin are restored only in mode 0, the only mode in which Init_LCR saved
        ' them and turned them OFF.
        If (Variable.mode = 0) Then
            Variable_lib.SetComp(saveComp, saveBin)
        End If
    End Sub
End Class
