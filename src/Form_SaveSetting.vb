' Reads the instrument's settings over its interface and writes them to a settings file chosen by
' the user. A save starts in Btn_Save_Click. BeforeCheck validates the panel selection.
' SettingSave(0) captures the current state. When the panel option is ticked, SavePanelData loads
' and reads each saved panel, and the current state is then replayed with LoadSetting. Every reply
' is stored twice: in a per-panel string array, and as a command/value pair in a list that feeds
' both the file sections and the replay. The shared arrays and lists are indexed by panel number,
' where 0 is the current state and 1 to PanelNum are the stored panels.
Imports System.IO
Imports System.Windows.Forms.DataVisualization.Charting
Imports NationalInstruments.NI4882
Imports LCRMeterSampleApplication.Variable

Public Class Form_SaveSetting

#Region "Constant"
    Private Const TimeoutLoad As Integer = 1000      ' Timeout of LOAD setting command (ms)
    ''' <summary>
    ''' 128 panels. Arrays declared with this bound hold 129 entries, so index 0 can keep the
    ''' current state and indexes 1 to 128 match the instrument's panel numbers.
    ''' </summary>
    Private Const PanelNum As Integer = &H80         ' Max. no. of panel
    ''' <summary>
    ''' Four grids of NUM_ROW rows give one row per panel: 4 × 32 = 128.
    ''' </summary>
    Private Const NUM_DGV As Integer = 4
    Private Const NUM_ROW As Integer = 32
#End Region

#Region "Member Variables"
    Private savedate As Date                                     ' Saved Date
    Private version As String                                    ' version
    Private keylock As String                                    ' Key Lock
    ''' <summary>
    ''' Save type chosen in the grid for each panel. Type 1 keeps common and adjust settings, type 2
    ''' only common, type 3 only adjust, and 0 nothing.
    ''' </summary>
    Private savetype(PanelNum) As Integer
    ''' <summary>
    ''' Reply of ":SAVE? n". "1" marks a panel that holds data, and SavePanelData reads only those
    ''' panels.
    ''' </summary>
    Private panelsave(PanelNum) As String                        ' Save status of panel
    Private panelname(PanelNum) As String                        ' Name of panel
    Private contdraw As String
    Private contcount As Integer
    ''' <summary>
    ''' Up to two panel numbers found running in continuous measurement, filled by
    ''' ContMeasSettingSave.
    ''' </summary>
    Private contexec(1) As Integer

    ' Measurement and setup parameter variables
    Private LoadAcDc(PanelNum, 4) As String
    Private LoadAcRef(PanelNum, 4) As String
    Private LoadDcRef(PanelNum, 4) As String
    ''' <summary>
    ''' One row per panel and one column per row of the matching command table, whose column 0 is
    ''' the setting command and column 1 its query.
    ''' </summary>
    Private BasicSetupSave(PanelNum, BasicSetup_IM3523.GetLength(0) - 1) As String
    Private DcrSetupSave(PanelNum, DcrSetup_IM3523.GetLength(0) - 1) As String
    Private RangeSyncSave(PanelNum, RangeSync_IM3523.GetLength(0) - 1) As String
    Private ApplSetupSave(PanelNum, ApplSetup_IM3523.GetLength(0) - 1) As String
    Private CompSave(PanelNum, Comp_IM3523.GetLength(0) - 1) As String
    Private BinSave(PanelNum, Bin_IM3523.GetLength(0) - 1) As String
    ''' <summary>
    ''' Single row, because the sub setup is read only for panel 0.
    ''' </summary>
    Private SubSetupSave(SubSetup_IM3523.GetLength(0) - 1) As String

    Private AdjustSave(PanelNum, Adjust_IM3523.GetLength(0) - 1) As String
    Private AdjustLoadSave(PanelNum, AdjustLoad_IM3523.GetLength(0) - 1) As String
    Private AdjustLoadRetSave(PanelNum) As String
    Private ScaleDataSave(PanelNum, ScaleData_IM3523.GetLength(0) - 1) As String
    Private OpenDataSave(PanelNum, OpenData_IM3523.GetLength(0) - 1) As String
    Private ShortDataSave(PanelNum, ShortData_IM3523.GetLength(0) - 1) As String
    Private LoadDataSave(PanelNum, LoadData_IM3523.GetLength(0) - 1) As String

    Private ContMeasSave(ContMeas_IM3523.GetLength(0) - 1) As String

#End Region

    'Create Initial file
    Private InitialData As New InitialFile

    ''' <summary>
    ''' Pairs are kept in the order they were read. LoadSetting sends them back in that order, and
    ''' SetSection writes them as file sections.
    ''' </summary>
    Private ContMeasSettingData As New List(Of KeyValuePair(Of String, String))
    Private SubSettingData As New List(Of KeyValuePair(Of String, String))
    ''' <summary>
    ''' Created for every index in Form_SaveSetting_Load and cleared at the start of each save.
    ''' </summary>
    Private CommonSettingData(PanelNum) As List(Of KeyValuePair(Of String, String))
    Private AdjustSettingData(PanelNum) As List(Of KeyValuePair(Of String, String))

    Private DgvPanel(NUM_DGV - 1) As DataGridView

    ''' <summary>
    ''' Processing Initialization
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form_SaveSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Command tables used here are the IM3523 ones, so any other model closes the form before
        ' the lists are created.
        If Model <> ModelIMSelect._IM3523 Then
            MessageBox.Show(My.Resources.ModelErrorIM3523, Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
            Exit Sub
        End If

        ' The lists must exist before Btn_Save_Click clears them.
        For k As Integer = 0 To PanelNum
            CommonSettingData(k) = New List(Of KeyValuePair(Of String, String))
            AdjustSettingData(k) = New List(Of KeyValuePair(Of String, String))
        Next

        Me.Icon = My.Resources.LCR
        Tbx_IF.Text = ifStr(check_if)

        CheckCommandErr()

        CreatePanelType()

    End Sub

    ''' <summary>
    ''' Avoid the dialog message of DataGridView duplicate.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DgvPanel_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles _
     DgvPanel0.DataError, DgvPanel1.DataError, DgvPanel2.DataError, DgvPanel3.DataError
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Send F4 key to open ComboBox list.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataGridView1_CellEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles _
     DgvPanel0.CellEnter, DgvPanel1.CellEnter, DgvPanel2.CellEnter, DgvPanel3.CellEnter

        Dim TargetDPG As DataGridView = CType(sender, DataGridView)

        If TargetDPG.Columns(e.ColumnIndex).Name = "Type" Then
            If TypeOf TargetDPG.Columns(e.ColumnIndex) Is DataGridViewComboBoxColumn Then
                ' Opening the drop-down list as soon as a Type cell is entered lets one click
                ' choose a value.
                SendKeys.Send("{F4}")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enable/Disable the type selection of panels.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Cb_savepanelsavedata_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cb_savepanelsavedata.CheckedChanged

        Dim Status As Boolean = Cb_savepanelsavedata.Checked

        DgvPanel0.Enabled = Status
        DgvPanel1.Enabled = Status
        DgvPanel2.Enabled = Status
        DgvPanel3.Enabled = Status

    End Sub

    Private Sub Btn_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Save.Click
        Dim SaveFileDialog1 As New SaveFileDialog

        Dim FilePath As String
        Dim i As Integer
        Dim cont As Integer = 0
        Dim resp As String = ""
        Dim retsave As Boolean

        SaveFileDialog1.Filter = My.Resources.CaptionFilterSettingFile
        SaveFileDialog1.Title = My.Resources.CaptionSaveSetting
        SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        SaveFileDialog1.RestoreDirectory = True

        retsave = True

        If SaveFileDialog1.ShowDialog = DialogResult.OK Then
            FilePath = SaveFileDialog1.FileName

            Dim savedialog As System.Windows.Forms.Cursor = Me.Cursor
            Me.Cursor = Cursors.WaitCursor
            SetComponentStatus(False)

            ' Each read appends to these lists. Without clearing, a second save would repeat
            ' earlier pairs in the file and in the replay.
            ContMeasSettingData.Clear()
            SubSettingData.Clear()

            For k As Integer = 0 To PanelNum
                CommonSettingData(k).Clear()
                AdjustSettingData(k).Clear()
            Next

            'LCR
            WriteData(":MODE LCR")

            ' When BeforeCheck rejects the selection, nothing is read and no file is written.
            If Not BeforeCheck() Then
                retsave = False
            Else
                savedate = Date.Now
                WriteReadData(":KEYLock?", keylock, TimeoutDefault, True)

                'Panel0
                If Not SettingSave(0) Then retsave = False

                If Cb_savepanelsavedata.Checked Then

                    If Not SavePanelData() Then retsave = False

                    'CONT
                    WriteData(":MODE CONT")
                    ' Turns continuous execution off for type 1 or 2 panels that report ON, and
                    ' stops after the second one. For example, with panels 3 and 7 ON, both get
                    ' ",OFF" and the loop ends. The recorded ",ON" pairs are then replayed by the
                    ' next LoadSetting.
                    For panelindex As Integer = 1 To PanelNum
                        If (savetype(panelindex) = 1 Or savetype(panelindex) = 2) Then
                            Dim stat As Boolean = WriteReadData(":CONT:EXEC? " & ValueToString(panelindex, "D"), resp, TimeoutDefault, True)
                            If stat And resp = "ON" Then
                                WriteData(":CONT:EXEC " & ValueToString(panelindex, "D") & ",OFF")

                                cont = cont + 1
                                If cont >= 2 Then
                                    Exit For
                                End If
                            End If
                        End If
                    Next

                    'LoadSetting(CONT)
                    If Not LoadSetting(ContMeasSettingData) Then retsave = False

                    'LCR
                    WriteData(":MODE LCR")

                    'LoadSetting(LCR)
                    If Not LoadSetting(CommonSettingData(0)) Then retsave = False
                    If Not LoadSetting(AdjustSettingData(0)) Then retsave = False
                    If Not LoadSetting(SubSettingData) Then retsave = False

                End If

                DeleteFile(FilePath)

                InitialData.SetParameter(FilePath)

                'Special
                InitialData.SetDateTime("Special", "SaveDate", savedate)
                InitialData.SetString("Special", "Version", version)
                InitialData.SetString("Special", "KEYLock", keylock)

                'Panel
                For i = 1 To PanelNum
                    InitialData.SetInteger("Panel", "TYPE" & ValueToString(i, "D"), savetype(i))
                    InitialData.SetString("Panel", "NAME" & ValueToString(i, "D"), panelname(i))
                Next

                InitialData.SetSection("ContMeasSetting", ContMeasSettingData)
                InitialData.SetSection("SubSetting", SubSettingData)

                InitialData.SetSection("CommonSetting" & ValueToString(0, "D"), CommonSettingData(0))
                InitialData.SetSection("AdjustSetting" & ValueToString(0, "D"), AdjustSettingData(0))

                ' Sections per panel follow the save type, matching what SettingSave read for it.
                ' Type 0 panels get no section.
                If Cb_savepanelsavedata.Checked Then
                    For i = 1 To PanelNum
                        If savetype(i) = 1 Then
                            InitialData.SetSection("CommonSetting" & ValueToString(i, "D"), CommonSettingData(i))
                            InitialData.SetSection("AdjustSetting" & ValueToString(i, "D"), AdjustSettingData(i))
                        ElseIf savetype(i) = 2 Then
                            InitialData.SetSection("CommonSetting" & ValueToString(i, "D"), CommonSettingData(i))
                        ElseIf savetype(i) = 3 Then
                            InitialData.SetSection("AdjustSetting" & ValueToString(i, "D"), AdjustSettingData(i))
                        End If
                    Next
                End If

            End If

            ' retsave turns false when BeforeCheck rejects the selection or when reading or
            ' restoring the settings fails.
            If retsave = True Then
                MessageBox.Show(My.Resources.MessageSaveSetting, Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If

            SetComponentStatus(True)
            Me.Cursor = savedialog

        End If
    End Sub

    Private Sub Btn_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Exit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Disabled while commands are exchanged, so no second save or exit can start during a save.
    ''' </summary>
    Private Sub SetComponentStatus(ByVal Status As Boolean)

        Btn_Save.Enabled = Status
        Btn_Exit.Enabled = Status

        'Grop Box3 Componet
        GroupBox3.Enabled = Status

    End Sub

    ''' <summary>
    ''' Resets panel types and names, then reads the grid choices when the panel option is ticked.
    ''' It rejects more than 60 panels of type 1 or 2, and it rejects any panel holding data whose
    ''' type is left at 0. Finally it takes the version from the "*IDN?" reply. It returns False on
    ''' the first rule broken.
    ''' </summary>
    Private Function BeforeCheck() As Boolean
        Dim i As Integer
        Dim savecount As Integer = 0
        Dim resp As String = ""

        CheckCommandErr()

        'Panel Type initialize
        For i = 1 To PanelNum
            savetype(i) = 0
            panelname(i) = ""
        Next

        If Cb_savepanelsavedata.Checked Then

            GetPanelType()

        End If


        If Cb_savepanelsavedata.Checked Then
            For i = 1 To PanelNum
                If savetype(i) = 1 Or savetype(i) = 2 Then
                    savecount = savecount + 1
                End If

                ' Checked inside the loop, so the message appears as soon as the 61st type 1 or 2
                ' panel is counted.
                If savecount > 60 Then
                    MessageBox.Show(My.Resources.ErrSaveSettingCheckSaveType, Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

            Next
        End If

        If Cb_savepanelsavedata.Checked Then
            For i = 1 To PanelNum
                ' panelsave is filled here for all 128 panels and used afterwards by
                ' SavePanelData.
                WriteReadData(":SAVE? " & ValueToString(i, "D"), panelsave(i), TimeoutDefault, True)
                If panelsave(i) = "1" And savetype(i) = 0 Then
                    MessageBox.Show(My.Resources.ErrSaveSettingChooseSaveType & vbCrLf & "No." & ValueToString(i, "D"), Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Next
        End If

        WriteReadData("*IDN?", resp, TimeoutDefault, True)
        ' Takes 5 characters starting at index 23 of the *IDN? reply. A reply shorter than 28
        ' characters stops the save.
        If resp Is Nothing OrElse resp.Length < 28 Then
            Return False
        End If
        version = resp.Substring(23, 5)

        Return True
    End Function

    ''' <summary>
    ''' Gives each grid a combo column bound to the type table. It fills 32 rows, each showing its
    ''' panel number with type OFF.
    ''' </summary>
    Private Sub CreatePanelType()
        Dim i As Integer         ' Index of DataGridView
        Dim j As Integer         ' Index of Row of DataGridView
        Dim k As Integer
        Dim TypeColumn(NUM_DGV - 1) As DataGridViewComboBoxColumn


        DgvPanel(0) = DgvPanel0
        DgvPanel(1) = DgvPanel1
        DgvPanel(2) = DgvPanel2
        DgvPanel(3) = DgvPanel3

        'Panel Info. Type
        Dim SaveTypeChoice As New DataTable("TypeTable")
        SaveTypeChoice.Columns.Add("Display", GetType(String))
        SaveTypeChoice.Columns.Add("Value", GetType(Integer))
        ' The texts are the _PANELTYPE names: Mono's combo cell keeps the chosen text converted to
        ' the type of the cell's value (_PANELTYPE), not the ValueMember.
        SaveTypeChoice.Rows.Add("OFF", _PANELTYPE.OFF)
        SaveTypeChoice.Rows.Add("ALL", _PANELTYPE.ALL)
        SaveTypeChoice.Rows.Add("HARDWARE", _PANELTYPE.HARDWARE)
        SaveTypeChoice.Rows.Add("ADJUST", _PANELTYPE.ADJUST)
        ' The form's BindingContext exists before the first edit (Mono creates it then, and the
        ' re-binding that follows ends that edit at once).
        Me.BindingContext = New BindingContext

        For i = 0 To NUM_DGV - 1
            TypeColumn(i) = New DataGridViewComboBoxColumn
            TypeColumn(i).DataPropertyName = "CmbType"
            TypeColumn(i).Name = "Type"

            TypeColumn(i).DataSource = SaveTypeChoice
            TypeColumn(i).ValueMember = "Value"
            TypeColumn(i).DisplayMember = "Display"

            DgvPanel(i).Columns.Add(TypeColumn(i))

            DgvPanel(i).RowHeadersWidth = 20    ' Column Width
            DgvPanel(i).RowTemplate.Height = 18 ' Row Height (Mono draws no text in lower rows)
            DgvPanel(i).Columns(0).DefaultCellStyle.BackColor = Color.LightGray
            DgvPanel(i).Columns(1).HeaderText = My.Resources.CaptionSaveType
            DgvPanel(i).Columns(1).Width = 80

            ' Grid i covers panels i×32+1 to i×32+32. For example, grid 2 shows 65 to 96, because
            ' row 0 gets j+1 with j = 64.
            k = i * NUM_ROW
            For j = k To k + NUM_ROW - 1
                DgvPanel(i).Rows.Add()
                DgvPanel(i)(0, j - k).Value = j + 1
                DgvPanel(i)(1, j - k).Value = _PANELTYPE.OFF
            Next j
        Next i
    End Sub


    ''' <summary>
    ''' Copies the Type column of every grid into savetype, converting the _PANELTYPE value to
    ''' Integer.
    ''' </summary>
    Private Sub GetPanelType()
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer

        For i = 0 To NUM_DGV - 1
            ' Here k already includes the +1, so row j−k maps to panel j. For grid 1, row 0 gives
            ' savetype(33).
            k = (i * NUM_ROW) + 1

            For j = k To k + NUM_ROW - 1
                savetype(j) = DgvPanel(i)(1, j - k).Value
            Next
        Next

    End Sub


    ''' <summary>
    ''' For every panel that holds data, loads it into the instrument, reads its name, then reads
    ''' the sections its save type asks for. The result is False if any panel's read reported a
    ''' command error, but all panels are still processed.
    ''' </summary>
    Private Function SavePanelData() As Boolean
        Dim i As Integer
        Dim retsave As Boolean

        retsave = True
        'Panel
        For i = 1 To PanelNum
            If panelsave(i) = "1" Then
                ' Loading the panel is what makes the following queries return that panel's
                ' values, not the current ones.
                WriteData(":LOAD " & ValueToString(i, "D"))
                WriteReadData(":SAVE:NAME? " & ValueToString(i, "D"), panelname(i), TimeoutDefault, True)
                If Not SettingSave(i) Then
                    retsave = False
                End If
            End If
        Next

        Return retsave
    End Function

    ''' <summary>
    ''' Panel 0 always gets common, adjust and sub settings, and also continuous measurement
    ''' settings when the panel option is on. Other panels get the sections chosen by their save
    ''' type.
    ''' </summary>
    Private Function SettingSave(ByVal panelno As Integer) As Boolean
        Dim i As Integer
        Dim retsave As Boolean

        retsave = True
        'Panel0
        If panelno = 0 Then

            If Not CommonSettingSave(panelno) Then
                retsave = False
            End If
            If Not AdjustSettingSave(panelno) Then
                retsave = False
            End If

            ' Sub setup is stored only for panel 0, so SubSetupSave has one row.
            For i = 0 To SubSetup_IM3523.GetLength(0) - 1
                WriteReadData(SubSetup_IM3523(i, 1), SubSetupSave(i), TimeoutDefault, True)
                SubSettingData.Add(New KeyValuePair(Of String, String)(SubSetup_IM3523(i, 0).Trim, SubSetupSave(i)))
            Next

            'CONT
            If Cb_savepanelsavedata.Checked Then
                WriteData(":MODE CONT")
                If Not ContMeasSettingSave() Then retsave = False

                'LCR
                WriteData(":MODE LCR")
            End If

        ElseIf savetype(panelno) = 1 Then
            If Not CommonSettingSave(panelno) Then
                retsave = False
            End If
            If Not AdjustSettingSave(panelno) Then
                retsave = False
            End If
        ElseIf savetype(panelno) = 2 Then
            If Not CommonSettingSave(panelno) Then
                retsave = False
            End If
        ElseIf savetype(panelno) = 3 Then
            If Not AdjustSettingSave(panelno) Then
                retsave = False
            End If
        End If

        Return retsave
    End Function

    ''' <summary>
    ''' Reads how many panels run in continuous measurement. It then scans type 1 or 2 panels for
    ''' "ON" and records each as "n,ON" under rows 0 and 1 of the ContMeas table, followed by the
    ''' draw setting from row 2. For example, with a count of 2 and panels 5 and 9 ON, it adds
    ''' "5,ON", "9,ON", then the draw reply.
    ''' </summary>
    Private Function ContMeasSettingSave() As Boolean
        Dim resp As String = ""
        Dim cont As Integer = 0
        Dim tmpStr As String = ""

        contexec(0) = 0
        contexec(1) = 0

        WriteReadData(":CONT:COUN?", tmpStr, TimeoutDefault, True)
        contcount = StringToInteger(tmpStr)

        ' A count of zero or less skips the scan, and only the draw setting is stored.
        If contcount > 0 Then
            For panelindex As Integer = 1 To PanelNum

                If (savetype(panelindex) = 1 Or savetype(panelindex) = 2) Then

                    WriteReadData(":CONT:EXEC? " & ValueToString(panelindex, "D"), resp, TimeoutDefault, True)
                    If resp = "ON" Then

                        contexec(cont) = panelindex
                        ContMeasSettingData.Add(New KeyValuePair(Of String, String)(ContMeas_IM3523(cont, 0).Trim, ValueToString(contexec(cont), "D") & ",ON"))

                        cont = cont + 1

                        ' Stops once as many ON panels as the reported count have been found.
                        If cont = contcount Then
                            Exit For
                        End If

                    End If
                End If
            Next panelindex
        End If

        'Draw
        WriteReadData(ContMeas_IM3523(2, 1), contdraw, TimeoutDefault, True)
        ContMeasSettingData.Add(New KeyValuePair(Of String, String)(ContMeas_IM3523(2, 0).Trim, contdraw))

        ' Returns False if the instrument reports a command error.
        If Not CheckCommandErr Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Reads the common setup (basic, Rdc, range sync, application, comparator and BIN tables) in
    ''' the order Load sends it back. Returns False if the instrument reports a command error.
    ''' </summary>
    Private Function CommonSettingSave(ByVal panelno As Integer) As Boolean
        ' Order matters, because LoadSetting sends the pairs back in the order they are added
        ' here.
        TableSettingSave(BasicSetup_IM3523, BasicSetupSave, panelno, CommonSettingData(panelno))
        TableSettingSave(DcrSetup_IM3523, DcrSetupSave, panelno, CommonSettingData(panelno))
        TableSettingSave(RangeSync_IM3523, RangeSyncSave, panelno, CommonSettingData(panelno))
        TableSettingSave(ApplSetup_IM3523, ApplSetupSave, panelno, CommonSettingData(panelno))
        TableSettingSave(Comp_IM3523, CompSave, panelno, CommonSettingData(panelno))
        TableSettingSave(Bin_IM3523, BinSave, panelno, CommonSettingData(panelno))

        Return CheckCommandErr()
    End Function

    ''' <summary>
    ''' Reads the adjustment setup (cable, open, short and load correction, scaling and the
    ''' correction data). Returns False if the instrument reports a command error.
    ''' </summary>
    Private Function AdjustSettingSave(ByVal panelno As Integer) As Boolean
        TableSettingSave(Adjust_IM3523, AdjustSave, panelno, AdjustSettingData(panelno))
        TableSettingSave(AdjustLoad_IM3523, AdjustLoadSave, panelno, AdjustSettingData(panelno))
        ' Single query rather than a table, stored between the load correction table and the
        ' scaling table.
        WriteReadData(AdjustLoadRet_IM3523(1), AdjustLoadRetSave(panelno), TimeoutDefault, True)
        AdjustSettingData(panelno).Add(New KeyValuePair(Of String, String)(AdjustLoadRet_IM3523(0).Trim, AdjustLoadRetSave(panelno)))
        TableSettingSave(ScaleData_IM3523, ScaleDataSave, panelno, AdjustSettingData(panelno))
        TableSettingSave(OpenData_IM3523, OpenDataSave, panelno, AdjustSettingData(panelno))
        TableSettingSave(ShortData_IM3523, ShortDataSave, panelno, AdjustSettingData(panelno))
        TableSettingSave(LoadData_IM3523, LoadDataSave, panelno, AdjustSettingData(panelno))

        Return CheckCommandErr()
    End Function

    ''' <summary>
    ''' Sends each query of column 1, keeps the reply in the panel's row of the save array and adds
    ''' it to the list under the column 0 key, as the sub setup loop does.
    ''' </summary>
    Private Sub TableSettingSave(ByVal Table(,) As String, ByVal TableSave(,) As String, ByVal panelno As Integer, ByVal SettingData As List(Of KeyValuePair(Of String, String)))
        ' Arrays are reference types, so replies written into TableSave fill the form's own array
        ' even though it is passed ByVal.
        For i As Integer = 0 To Table.GetLength(0) - 1
            WriteReadData(Table(i, 1), TableSave(panelno, i), TimeoutDefault, True)
            SettingData.Add(New KeyValuePair(Of String, String)(Table(i, 0).Trim, TableSave(panelno, i)))
        Next
    End Sub

    ''' <summary>
    ''' Sends each pair as "command value" and checks for a command error after every command. It
    ''' returns False if any command failed.
    ''' </summary>
    Private Function LoadSetting(ByRef SettingDataList As List(Of KeyValuePair(Of String, String))) As Boolean

        Dim retsave As Boolean

        retsave = True
        For Each KVP As KeyValuePair(Of String, String) In SettingDataList
            'Example
            'Paramter without space
            '':MODE:LCR
            'Paramter with Space
            '':CONT:EXEC 10,ON
            WriteData(KVP.Key & " " & KVP.Value)

            ' A failure does not stop the loop, so the remaining settings are still sent back.
            If Not CheckCommandErr() Then
                retsave = False
            End If

        Next KVP

        Return retsave
    End Function


End Class
