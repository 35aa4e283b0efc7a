<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_LCR_Set
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_LCR_Set))
        Me.Gbx_LCR_set = New System.Windows.Forms.GroupBox()
        Me.Cbx_LCR_LEVEL3511 = New System.Windows.Forms.ComboBox()
        Me.Cbx_LCR_FREQ = New System.Windows.Forms.ComboBox()
        Me.Cbx_LCR_CIRCUIT = New System.Windows.Forms.ComboBox()
        Me.Cbx_LCR_CIRCUIT_auto = New System.Windows.Forms.ComboBox()
        Me.Lbl_LCR_CIRCUIT = New System.Windows.Forms.Label()
        Me.Tbx_LCR_WAVE = New System.Windows.Forms.TextBox()
        Me.Cbx_LCR_SYNC = New System.Windows.Forms.ComboBox()
        Me.Lbl_LCR_SYNC_unit = New System.Windows.Forms.Label()
        Me.Tbx_LCR_SYNC_TIME = New System.Windows.Forms.TextBox()
        Me.Lbl_LCR_SYNC = New System.Windows.Forms.Label()
        Me.Lbl_LCR_DELAY_unit = New System.Windows.Forms.Label()
        Me.Nbx_LCR_AVG = New System.Windows.Forms.NumericUpDown()
        Me.Cbx_LCR_DCBIAS_unit = New System.Windows.Forms.Label()
        Me.Tbx_LCR_FREQ = New System.Windows.Forms.TextBox()
        Me.Cbx_LCR_DCBIAS = New System.Windows.Forms.ComboBox()
        Me.Cbx_LCR_TRIG = New System.Windows.Forms.ComboBox()
        Me.Cbx_LCR_SPEED = New System.Windows.Forms.ComboBox()
        Me.Cbx_LCR_LOWZ = New System.Windows.Forms.ComboBox()
        Me.Cbx_LCR_RANGE = New System.Windows.Forms.ComboBox()
        Me.Cbx_LCR_RANGE_auto = New System.Windows.Forms.ComboBox()
        Me.Lbl_LCR_LIMIT_unit = New System.Windows.Forms.Label()
        Me.Cbx_LCR_LIMIT = New System.Windows.Forms.ComboBox()
        Me.Lbl_LCR_LEVEL_unit = New System.Windows.Forms.Label()
        Me.Cbx_LCR_LEVEL = New System.Windows.Forms.ComboBox()
        Me.Lbl_LCR_FREQ_unit = New System.Windows.Forms.Label()
        Me.Tbx_LCR_DCBIAS = New System.Windows.Forms.TextBox()
        Me.Tbx_LCR_DELAY = New System.Windows.Forms.TextBox()
        Me.Lbl_LCR_DCBIAS = New System.Windows.Forms.Label()
        Me.Lbl_LCR_DELAY = New System.Windows.Forms.Label()
        Me.Tbx_LCR_LIMIT = New System.Windows.Forms.TextBox()
        Me.Lbl_LCR_RANGE = New System.Windows.Forms.Label()
        Me.Lbl_LCR_AVG = New System.Windows.Forms.Label()
        Me.Tbx_LCR_LEVEL = New System.Windows.Forms.TextBox()
        Me.Lbl_LCR_LEVEL = New System.Windows.Forms.Label()
        Me.Lbl_LCR_FREQ = New System.Windows.Forms.Label()
        Me.Lbl_LCR_TRIG = New System.Windows.Forms.Label()
        Me.Lbl_LCR_LIMIT = New System.Windows.Forms.Label()
        Me.Lbl_LCR_LOWZ = New System.Windows.Forms.Label()
        Me.Lbl_LCR_SPEED = New System.Windows.Forms.Label()
        Me.Btn_LCR_set_OK = New System.Windows.Forms.Button()
        Me.Btn_LCR_set_Cancel = New System.Windows.Forms.Button()
        Me.Gbx_LCR_set_dc = New System.Windows.Forms.GroupBox()
        Me.Gbx_LCR_set_dc_temp = New System.Windows.Forms.GroupBox()
        Me.Lbl_LCR_COEF_unit_dc = New System.Windows.Forms.Label()
        Me.Tbx_LCR_COEF_dc = New System.Windows.Forms.TextBox()
        Me.Lbl_LCR_COEF_dc = New System.Windows.Forms.Label()
        Me.Lbl_LCR_BASE_unit_dc = New System.Windows.Forms.Label()
        Me.Lbl_LCR_TEMP_dc = New System.Windows.Forms.Label()
        Me.Tbx_LCR_BASE_dc = New System.Windows.Forms.TextBox()
        Me.Cbx_LCR_TEMP_dc = New System.Windows.Forms.ComboBox()
        Me.Lbl_LCR_BASE_dc = New System.Windows.Forms.Label()
        Me.Cbx_LCR_LFREQ_dc = New System.Windows.Forms.ComboBox()
        Me.Lbl_LCR_LFREQ_dc = New System.Windows.Forms.Label()
        Me.Lbl_LCR_ADJDLY_unit_dc = New System.Windows.Forms.Label()
        Me.Tbx_LCR_ADJDLY_dc = New System.Windows.Forms.TextBox()
        Me.Lbl_LCR_ADJDLY_dc = New System.Windows.Forms.Label()
        Me.Lbl_LCR_DCDLY_unit_dc = New System.Windows.Forms.Label()
        Me.Tbx_LCR_DCDLY_dc = New System.Windows.Forms.TextBox()
        Me.Lbl_LCR_DCDLY_dc = New System.Windows.Forms.Label()
        Me.Cbx_LCR_DCAdj_dc = New System.Windows.Forms.ComboBox()
        Me.Lbl_LCR_DCAdj_dc = New System.Windows.Forms.Label()
        Me.Lbl_LCR_DELAY_unit_dc = New System.Windows.Forms.Label()
        Me.Nbx_LCR_AVG_dc = New System.Windows.Forms.NumericUpDown()
        Me.Cbx_LCR_LOWZ_dc = New System.Windows.Forms.ComboBox()
        Me.Cbx_LCR_RANGE_dc = New System.Windows.Forms.ComboBox()
        Me.Cbx_LCR_SPEED_dc = New System.Windows.Forms.ComboBox()
        Me.Cbx_LCR_RANGE_auto_dc = New System.Windows.Forms.ComboBox()
        Me.Lbl_LCR_SPEED_dc = New System.Windows.Forms.Label()
        Me.Lbl_LCR_AVG_dc = New System.Windows.Forms.Label()
        Me.Lbl_LCR_LIMIT_unit_dc = New System.Windows.Forms.Label()
        Me.Cbx_LCR_LIMIT_dc = New System.Windows.Forms.ComboBox()
        Me.Lbl_LCR_LEVEL_unit_dc = New System.Windows.Forms.Label()
        Me.Cbx_LCR_LEVEL_dc = New System.Windows.Forms.ComboBox()
        Me.Tbx_LCR_DELAY_dc = New System.Windows.Forms.TextBox()
        Me.Lbl_LCR_DELAY_dc = New System.Windows.Forms.Label()
        Me.Tbx_LCR_LIMIT_dc = New System.Windows.Forms.TextBox()
        Me.Lbl_LCR_RANGE_dc = New System.Windows.Forms.Label()
        Me.Tbx_LCR_LEVEL_dc = New System.Windows.Forms.TextBox()
        Me.Lbl_LCR_LEVEL_dc = New System.Windows.Forms.Label()
        Me.Lbl_LCR_LIMIT_dc = New System.Windows.Forms.Label()
        Me.Lbl_LCR_LOWZ_dc = New System.Windows.Forms.Label()
        Me.Gbx_LCR_set.SuspendLayout()
        CType(Me.Nbx_LCR_AVG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Gbx_LCR_set_dc.SuspendLayout()
        Me.Gbx_LCR_set_dc_temp.SuspendLayout()
        CType(Me.Nbx_LCR_AVG_dc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Gbx_LCR_set
        '
        Me.Gbx_LCR_set.Controls.Add(Me.Cbx_LCR_LEVEL3511)
        Me.Gbx_LCR_set.Controls.Add(Me.Cbx_LCR_FREQ)
        Me.Gbx_LCR_set.Controls.Add(Me.Cbx_LCR_CIRCUIT)
        Me.Gbx_LCR_set.Controls.Add(Me.Cbx_LCR_CIRCUIT_auto)
        Me.Gbx_LCR_set.Controls.Add(Me.Lbl_LCR_CIRCUIT)
        Me.Gbx_LCR_set.Controls.Add(Me.Tbx_LCR_WAVE)
        Me.Gbx_LCR_set.Controls.Add(Me.Cbx_LCR_SYNC)
        Me.Gbx_LCR_set.Controls.Add(Me.Lbl_LCR_SYNC_unit)
        Me.Gbx_LCR_set.Controls.Add(Me.Tbx_LCR_SYNC_TIME)
        Me.Gbx_LCR_set.Controls.Add(Me.Lbl_LCR_SYNC)
        Me.Gbx_LCR_set.Controls.Add(Me.Lbl_LCR_DELAY_unit)
        Me.Gbx_LCR_set.Controls.Add(Me.Nbx_LCR_AVG)
        Me.Gbx_LCR_set.Controls.Add(Me.Cbx_LCR_DCBIAS_unit)
        Me.Gbx_LCR_set.Controls.Add(Me.Tbx_LCR_FREQ)
        Me.Gbx_LCR_set.Controls.Add(Me.Cbx_LCR_DCBIAS)
        Me.Gbx_LCR_set.Controls.Add(Me.Cbx_LCR_TRIG)
        Me.Gbx_LCR_set.Controls.Add(Me.Cbx_LCR_SPEED)
        Me.Gbx_LCR_set.Controls.Add(Me.Cbx_LCR_LOWZ)
        Me.Gbx_LCR_set.Controls.Add(Me.Cbx_LCR_RANGE)
        Me.Gbx_LCR_set.Controls.Add(Me.Cbx_LCR_RANGE_auto)
        Me.Gbx_LCR_set.Controls.Add(Me.Lbl_LCR_LIMIT_unit)
        Me.Gbx_LCR_set.Controls.Add(Me.Cbx_LCR_LIMIT)
        Me.Gbx_LCR_set.Controls.Add(Me.Lbl_LCR_LEVEL_unit)
        Me.Gbx_LCR_set.Controls.Add(Me.Cbx_LCR_LEVEL)
        Me.Gbx_LCR_set.Controls.Add(Me.Lbl_LCR_FREQ_unit)
        Me.Gbx_LCR_set.Controls.Add(Me.Tbx_LCR_DCBIAS)
        Me.Gbx_LCR_set.Controls.Add(Me.Tbx_LCR_DELAY)
        Me.Gbx_LCR_set.Controls.Add(Me.Lbl_LCR_DCBIAS)
        Me.Gbx_LCR_set.Controls.Add(Me.Lbl_LCR_DELAY)
        Me.Gbx_LCR_set.Controls.Add(Me.Tbx_LCR_LIMIT)
        Me.Gbx_LCR_set.Controls.Add(Me.Lbl_LCR_RANGE)
        Me.Gbx_LCR_set.Controls.Add(Me.Lbl_LCR_AVG)
        Me.Gbx_LCR_set.Controls.Add(Me.Tbx_LCR_LEVEL)
        Me.Gbx_LCR_set.Controls.Add(Me.Lbl_LCR_LEVEL)
        Me.Gbx_LCR_set.Controls.Add(Me.Lbl_LCR_FREQ)
        Me.Gbx_LCR_set.Controls.Add(Me.Lbl_LCR_TRIG)
        Me.Gbx_LCR_set.Controls.Add(Me.Lbl_LCR_LIMIT)
        Me.Gbx_LCR_set.Controls.Add(Me.Lbl_LCR_LOWZ)
        Me.Gbx_LCR_set.Controls.Add(Me.Lbl_LCR_SPEED)
        resources.ApplyResources(Me.Gbx_LCR_set, "Gbx_LCR_set")
        Me.Gbx_LCR_set.Name = "Gbx_LCR_set"
        Me.Gbx_LCR_set.TabStop = False
        '
        'Cbx_LCR_LEVEL3511
        '
        Me.Cbx_LCR_LEVEL3511.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_LCR_LEVEL3511.FormattingEnabled = True
        resources.ApplyResources(Me.Cbx_LCR_LEVEL3511, "Cbx_LCR_LEVEL3511")
        Me.Cbx_LCR_LEVEL3511.Name = "Cbx_LCR_LEVEL3511"
        '
        'Cbx_LCR_FREQ
        '
        Me.Cbx_LCR_FREQ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_LCR_FREQ.FormattingEnabled = True
        resources.ApplyResources(Me.Cbx_LCR_FREQ, "Cbx_LCR_FREQ")
        Me.Cbx_LCR_FREQ.Name = "Cbx_LCR_FREQ"
        '
        'Cbx_LCR_CIRCUIT
        '
        Me.Cbx_LCR_CIRCUIT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_LCR_CIRCUIT.FormattingEnabled = True
        resources.ApplyResources(Me.Cbx_LCR_CIRCUIT, "Cbx_LCR_CIRCUIT")
        Me.Cbx_LCR_CIRCUIT.Name = "Cbx_LCR_CIRCUIT"
        '
        'Cbx_LCR_CIRCUIT_auto
        '
        Me.Cbx_LCR_CIRCUIT_auto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_LCR_CIRCUIT_auto.FormattingEnabled = True
        resources.ApplyResources(Me.Cbx_LCR_CIRCUIT_auto, "Cbx_LCR_CIRCUIT_auto")
        Me.Cbx_LCR_CIRCUIT_auto.Name = "Cbx_LCR_CIRCUIT_auto"
        '
        'Lbl_LCR_CIRCUIT
        '
        resources.ApplyResources(Me.Lbl_LCR_CIRCUIT, "Lbl_LCR_CIRCUIT")
        Me.Lbl_LCR_CIRCUIT.Name = "Lbl_LCR_CIRCUIT"
        '
        'Tbx_LCR_WAVE
        '
        resources.ApplyResources(Me.Tbx_LCR_WAVE, "Tbx_LCR_WAVE")
        Me.Tbx_LCR_WAVE.Name = "Tbx_LCR_WAVE"
        '
        'Cbx_LCR_SYNC
        '
        Me.Cbx_LCR_SYNC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_LCR_SYNC.FormattingEnabled = True
        resources.ApplyResources(Me.Cbx_LCR_SYNC, "Cbx_LCR_SYNC")
        Me.Cbx_LCR_SYNC.Name = "Cbx_LCR_SYNC"
        '
        'Lbl_LCR_SYNC_unit
        '
        resources.ApplyResources(Me.Lbl_LCR_SYNC_unit, "Lbl_LCR_SYNC_unit")
        Me.Lbl_LCR_SYNC_unit.Name = "Lbl_LCR_SYNC_unit"
        '
        'Tbx_LCR_SYNC_TIME
        '
        resources.ApplyResources(Me.Tbx_LCR_SYNC_TIME, "Tbx_LCR_SYNC_TIME")
        Me.Tbx_LCR_SYNC_TIME.Name = "Tbx_LCR_SYNC_TIME"
        '
        'Lbl_LCR_SYNC
        '
        resources.ApplyResources(Me.Lbl_LCR_SYNC, "Lbl_LCR_SYNC")
        Me.Lbl_LCR_SYNC.Name = "Lbl_LCR_SYNC"
        '
        'Lbl_LCR_DELAY_unit
        '
        resources.ApplyResources(Me.Lbl_LCR_DELAY_unit, "Lbl_LCR_DELAY_unit")
        Me.Lbl_LCR_DELAY_unit.Name = "Lbl_LCR_DELAY_unit"
        '
        'Nbx_LCR_AVG
        '
        resources.ApplyResources(Me.Nbx_LCR_AVG, "Nbx_LCR_AVG")
        Me.Nbx_LCR_AVG.Maximum = New Decimal(New Integer() {256, 0, 0, 0})
        Me.Nbx_LCR_AVG.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Nbx_LCR_AVG.Name = "Nbx_LCR_AVG"
        Me.Nbx_LCR_AVG.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Cbx_LCR_DCBIAS_unit
        '
        resources.ApplyResources(Me.Cbx_LCR_DCBIAS_unit, "Cbx_LCR_DCBIAS_unit")
        Me.Cbx_LCR_DCBIAS_unit.Name = "Cbx_LCR_DCBIAS_unit"
        '
        'Tbx_LCR_FREQ
        '
        resources.ApplyResources(Me.Tbx_LCR_FREQ, "Tbx_LCR_FREQ")
        Me.Tbx_LCR_FREQ.Name = "Tbx_LCR_FREQ"
        '
        'Cbx_LCR_DCBIAS
        '
        Me.Cbx_LCR_DCBIAS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_LCR_DCBIAS.FormattingEnabled = True
        resources.ApplyResources(Me.Cbx_LCR_DCBIAS, "Cbx_LCR_DCBIAS")
        Me.Cbx_LCR_DCBIAS.Name = "Cbx_LCR_DCBIAS"
        '
        'Cbx_LCR_TRIG
        '
        Me.Cbx_LCR_TRIG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.Cbx_LCR_TRIG, "Cbx_LCR_TRIG")
        Me.Cbx_LCR_TRIG.FormattingEnabled = True
        Me.Cbx_LCR_TRIG.Name = "Cbx_LCR_TRIG"
        '
        'Cbx_LCR_SPEED
        '
        Me.Cbx_LCR_SPEED.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_LCR_SPEED.FormattingEnabled = True
        resources.ApplyResources(Me.Cbx_LCR_SPEED, "Cbx_LCR_SPEED")
        Me.Cbx_LCR_SPEED.Name = "Cbx_LCR_SPEED"
        '
        'Cbx_LCR_LOWZ
        '
        Me.Cbx_LCR_LOWZ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_LCR_LOWZ.FormattingEnabled = True
        resources.ApplyResources(Me.Cbx_LCR_LOWZ, "Cbx_LCR_LOWZ")
        Me.Cbx_LCR_LOWZ.Name = "Cbx_LCR_LOWZ"
        '
        'Cbx_LCR_RANGE
        '
        Me.Cbx_LCR_RANGE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_LCR_RANGE.FormattingEnabled = True
        resources.ApplyResources(Me.Cbx_LCR_RANGE, "Cbx_LCR_RANGE")
        Me.Cbx_LCR_RANGE.Name = "Cbx_LCR_RANGE"
        '
        'Cbx_LCR_RANGE_auto
        '
        Me.Cbx_LCR_RANGE_auto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_LCR_RANGE_auto.FormattingEnabled = True
        resources.ApplyResources(Me.Cbx_LCR_RANGE_auto, "Cbx_LCR_RANGE_auto")
        Me.Cbx_LCR_RANGE_auto.Name = "Cbx_LCR_RANGE_auto"
        '
        'Lbl_LCR_LIMIT_unit
        '
        resources.ApplyResources(Me.Lbl_LCR_LIMIT_unit, "Lbl_LCR_LIMIT_unit")
        Me.Lbl_LCR_LIMIT_unit.Name = "Lbl_LCR_LIMIT_unit"
        '
        'Cbx_LCR_LIMIT
        '
        Me.Cbx_LCR_LIMIT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_LCR_LIMIT.FormattingEnabled = True
        resources.ApplyResources(Me.Cbx_LCR_LIMIT, "Cbx_LCR_LIMIT")
        Me.Cbx_LCR_LIMIT.Name = "Cbx_LCR_LIMIT"
        '
        'Lbl_LCR_LEVEL_unit
        '
        resources.ApplyResources(Me.Lbl_LCR_LEVEL_unit, "Lbl_LCR_LEVEL_unit")
        Me.Lbl_LCR_LEVEL_unit.Name = "Lbl_LCR_LEVEL_unit"
        '
        'Cbx_LCR_LEVEL
        '
        Me.Cbx_LCR_LEVEL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_LCR_LEVEL.FormattingEnabled = True
        resources.ApplyResources(Me.Cbx_LCR_LEVEL, "Cbx_LCR_LEVEL")
        Me.Cbx_LCR_LEVEL.Name = "Cbx_LCR_LEVEL"
        '
        'Lbl_LCR_FREQ_unit
        '
        resources.ApplyResources(Me.Lbl_LCR_FREQ_unit, "Lbl_LCR_FREQ_unit")
        Me.Lbl_LCR_FREQ_unit.Name = "Lbl_LCR_FREQ_unit"
        '
        'Tbx_LCR_DCBIAS
        '
        resources.ApplyResources(Me.Tbx_LCR_DCBIAS, "Tbx_LCR_DCBIAS")
        Me.Tbx_LCR_DCBIAS.Name = "Tbx_LCR_DCBIAS"
        '
        'Tbx_LCR_DELAY
        '
        resources.ApplyResources(Me.Tbx_LCR_DELAY, "Tbx_LCR_DELAY")
        Me.Tbx_LCR_DELAY.Name = "Tbx_LCR_DELAY"
        '
        'Lbl_LCR_DCBIAS
        '
        resources.ApplyResources(Me.Lbl_LCR_DCBIAS, "Lbl_LCR_DCBIAS")
        Me.Lbl_LCR_DCBIAS.Name = "Lbl_LCR_DCBIAS"
        '
        'Lbl_LCR_DELAY
        '
        resources.ApplyResources(Me.Lbl_LCR_DELAY, "Lbl_LCR_DELAY")
        Me.Lbl_LCR_DELAY.Name = "Lbl_LCR_DELAY"
        '
        'Tbx_LCR_LIMIT
        '
        resources.ApplyResources(Me.Tbx_LCR_LIMIT, "Tbx_LCR_LIMIT")
        Me.Tbx_LCR_LIMIT.Name = "Tbx_LCR_LIMIT"
        '
        'Lbl_LCR_RANGE
        '
        resources.ApplyResources(Me.Lbl_LCR_RANGE, "Lbl_LCR_RANGE")
        Me.Lbl_LCR_RANGE.Name = "Lbl_LCR_RANGE"
        '
        'Lbl_LCR_AVG
        '
        resources.ApplyResources(Me.Lbl_LCR_AVG, "Lbl_LCR_AVG")
        Me.Lbl_LCR_AVG.Name = "Lbl_LCR_AVG"
        '
        'Tbx_LCR_LEVEL
        '
        resources.ApplyResources(Me.Tbx_LCR_LEVEL, "Tbx_LCR_LEVEL")
        Me.Tbx_LCR_LEVEL.Name = "Tbx_LCR_LEVEL"
        '
        'Lbl_LCR_LEVEL
        '
        resources.ApplyResources(Me.Lbl_LCR_LEVEL, "Lbl_LCR_LEVEL")
        Me.Lbl_LCR_LEVEL.Name = "Lbl_LCR_LEVEL"
        '
        'Lbl_LCR_FREQ
        '
        resources.ApplyResources(Me.Lbl_LCR_FREQ, "Lbl_LCR_FREQ")
        Me.Lbl_LCR_FREQ.Name = "Lbl_LCR_FREQ"
        '
        'Lbl_LCR_TRIG
        '
        resources.ApplyResources(Me.Lbl_LCR_TRIG, "Lbl_LCR_TRIG")
        Me.Lbl_LCR_TRIG.Name = "Lbl_LCR_TRIG"
        '
        'Lbl_LCR_LIMIT
        '
        resources.ApplyResources(Me.Lbl_LCR_LIMIT, "Lbl_LCR_LIMIT")
        Me.Lbl_LCR_LIMIT.Name = "Lbl_LCR_LIMIT"
        '
        'Lbl_LCR_LOWZ
        '
        resources.ApplyResources(Me.Lbl_LCR_LOWZ, "Lbl_LCR_LOWZ")
        Me.Lbl_LCR_LOWZ.Name = "Lbl_LCR_LOWZ"
        '
        'Lbl_LCR_SPEED
        '
        resources.ApplyResources(Me.Lbl_LCR_SPEED, "Lbl_LCR_SPEED")
        Me.Lbl_LCR_SPEED.Name = "Lbl_LCR_SPEED"
        '
        'Btn_LCR_set_OK
        '
        resources.ApplyResources(Me.Btn_LCR_set_OK, "Btn_LCR_set_OK")
        Me.Btn_LCR_set_OK.Name = "Btn_LCR_set_OK"
        Me.Btn_LCR_set_OK.UseVisualStyleBackColor = True
        '
        'Btn_LCR_set_Cancel
        '
        resources.ApplyResources(Me.Btn_LCR_set_Cancel, "Btn_LCR_set_Cancel")
        Me.Btn_LCR_set_Cancel.Name = "Btn_LCR_set_Cancel"
        Me.Btn_LCR_set_Cancel.UseVisualStyleBackColor = True
        '
        'Gbx_LCR_set_dc
        '
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Gbx_LCR_set_dc_temp)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Cbx_LCR_LFREQ_dc)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Lbl_LCR_LFREQ_dc)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Lbl_LCR_ADJDLY_unit_dc)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Tbx_LCR_ADJDLY_dc)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Lbl_LCR_ADJDLY_dc)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Lbl_LCR_DCDLY_unit_dc)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Tbx_LCR_DCDLY_dc)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Lbl_LCR_DCDLY_dc)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Cbx_LCR_DCAdj_dc)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Lbl_LCR_DCAdj_dc)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Lbl_LCR_DELAY_unit_dc)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Nbx_LCR_AVG_dc)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Cbx_LCR_LOWZ_dc)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Cbx_LCR_RANGE_dc)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Cbx_LCR_SPEED_dc)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Cbx_LCR_RANGE_auto_dc)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Lbl_LCR_SPEED_dc)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Lbl_LCR_AVG_dc)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Lbl_LCR_LIMIT_unit_dc)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Cbx_LCR_LIMIT_dc)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Lbl_LCR_LEVEL_unit_dc)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Cbx_LCR_LEVEL_dc)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Tbx_LCR_DELAY_dc)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Lbl_LCR_DELAY_dc)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Tbx_LCR_LIMIT_dc)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Lbl_LCR_RANGE_dc)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Tbx_LCR_LEVEL_dc)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Lbl_LCR_LEVEL_dc)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Lbl_LCR_LIMIT_dc)
        Me.Gbx_LCR_set_dc.Controls.Add(Me.Lbl_LCR_LOWZ_dc)
        resources.ApplyResources(Me.Gbx_LCR_set_dc, "Gbx_LCR_set_dc")
        Me.Gbx_LCR_set_dc.Name = "Gbx_LCR_set_dc"
        Me.Gbx_LCR_set_dc.TabStop = False
        '
        'Gbx_LCR_set_dc_temp
        '
        Me.Gbx_LCR_set_dc_temp.Controls.Add(Me.Lbl_LCR_COEF_unit_dc)
        Me.Gbx_LCR_set_dc_temp.Controls.Add(Me.Tbx_LCR_COEF_dc)
        Me.Gbx_LCR_set_dc_temp.Controls.Add(Me.Lbl_LCR_COEF_dc)
        Me.Gbx_LCR_set_dc_temp.Controls.Add(Me.Lbl_LCR_BASE_unit_dc)
        Me.Gbx_LCR_set_dc_temp.Controls.Add(Me.Lbl_LCR_TEMP_dc)
        Me.Gbx_LCR_set_dc_temp.Controls.Add(Me.Tbx_LCR_BASE_dc)
        Me.Gbx_LCR_set_dc_temp.Controls.Add(Me.Cbx_LCR_TEMP_dc)
        Me.Gbx_LCR_set_dc_temp.Controls.Add(Me.Lbl_LCR_BASE_dc)
        resources.ApplyResources(Me.Gbx_LCR_set_dc_temp, "Gbx_LCR_set_dc_temp")
        Me.Gbx_LCR_set_dc_temp.Name = "Gbx_LCR_set_dc_temp"
        Me.Gbx_LCR_set_dc_temp.TabStop = False
        '
        'Lbl_LCR_COEF_unit_dc
        '
        resources.ApplyResources(Me.Lbl_LCR_COEF_unit_dc, "Lbl_LCR_COEF_unit_dc")
        Me.Lbl_LCR_COEF_unit_dc.Name = "Lbl_LCR_COEF_unit_dc"
        '
        'Tbx_LCR_COEF_dc
        '
        resources.ApplyResources(Me.Tbx_LCR_COEF_dc, "Tbx_LCR_COEF_dc")
        Me.Tbx_LCR_COEF_dc.Name = "Tbx_LCR_COEF_dc"
        '
        'Lbl_LCR_COEF_dc
        '
        resources.ApplyResources(Me.Lbl_LCR_COEF_dc, "Lbl_LCR_COEF_dc")
        Me.Lbl_LCR_COEF_dc.Name = "Lbl_LCR_COEF_dc"
        '
        'Lbl_LCR_BASE_unit_dc
        '
        resources.ApplyResources(Me.Lbl_LCR_BASE_unit_dc, "Lbl_LCR_BASE_unit_dc")
        Me.Lbl_LCR_BASE_unit_dc.Name = "Lbl_LCR_BASE_unit_dc"
        '
        'Lbl_LCR_TEMP_dc
        '
        resources.ApplyResources(Me.Lbl_LCR_TEMP_dc, "Lbl_LCR_TEMP_dc")
        Me.Lbl_LCR_TEMP_dc.Name = "Lbl_LCR_TEMP_dc"
        '
        'Tbx_LCR_BASE_dc
        '
        resources.ApplyResources(Me.Tbx_LCR_BASE_dc, "Tbx_LCR_BASE_dc")
        Me.Tbx_LCR_BASE_dc.Name = "Tbx_LCR_BASE_dc"
        '
        'Cbx_LCR_TEMP_dc
        '
        Me.Cbx_LCR_TEMP_dc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_LCR_TEMP_dc.FormattingEnabled = True
        resources.ApplyResources(Me.Cbx_LCR_TEMP_dc, "Cbx_LCR_TEMP_dc")
        Me.Cbx_LCR_TEMP_dc.Name = "Cbx_LCR_TEMP_dc"
        '
        'Lbl_LCR_BASE_dc
        '
        resources.ApplyResources(Me.Lbl_LCR_BASE_dc, "Lbl_LCR_BASE_dc")
        Me.Lbl_LCR_BASE_dc.Name = "Lbl_LCR_BASE_dc"
        '
        'Cbx_LCR_LFREQ_dc
        '
        Me.Cbx_LCR_LFREQ_dc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_LCR_LFREQ_dc.FormattingEnabled = True
        resources.ApplyResources(Me.Cbx_LCR_LFREQ_dc, "Cbx_LCR_LFREQ_dc")
        Me.Cbx_LCR_LFREQ_dc.Name = "Cbx_LCR_LFREQ_dc"
        '
        'Lbl_LCR_LFREQ_dc
        '
        resources.ApplyResources(Me.Lbl_LCR_LFREQ_dc, "Lbl_LCR_LFREQ_dc")
        Me.Lbl_LCR_LFREQ_dc.Name = "Lbl_LCR_LFREQ_dc"
        '
        'Lbl_LCR_ADJDLY_unit_dc
        '
        resources.ApplyResources(Me.Lbl_LCR_ADJDLY_unit_dc, "Lbl_LCR_ADJDLY_unit_dc")
        Me.Lbl_LCR_ADJDLY_unit_dc.Name = "Lbl_LCR_ADJDLY_unit_dc"
        '
        'Tbx_LCR_ADJDLY_dc
        '
        resources.ApplyResources(Me.Tbx_LCR_ADJDLY_dc, "Tbx_LCR_ADJDLY_dc")
        Me.Tbx_LCR_ADJDLY_dc.Name = "Tbx_LCR_ADJDLY_dc"
        '
        'Lbl_LCR_ADJDLY_dc
        '
        resources.ApplyResources(Me.Lbl_LCR_ADJDLY_dc, "Lbl_LCR_ADJDLY_dc")
        Me.Lbl_LCR_ADJDLY_dc.Name = "Lbl_LCR_ADJDLY_dc"
        '
        'Lbl_LCR_DCDLY_unit_dc
        '
        resources.ApplyResources(Me.Lbl_LCR_DCDLY_unit_dc, "Lbl_LCR_DCDLY_unit_dc")
        Me.Lbl_LCR_DCDLY_unit_dc.Name = "Lbl_LCR_DCDLY_unit_dc"
        '
        'Tbx_LCR_DCDLY_dc
        '
        resources.ApplyResources(Me.Tbx_LCR_DCDLY_dc, "Tbx_LCR_DCDLY_dc")
        Me.Tbx_LCR_DCDLY_dc.Name = "Tbx_LCR_DCDLY_dc"
        '
        'Lbl_LCR_DCDLY_dc
        '
        resources.ApplyResources(Me.Lbl_LCR_DCDLY_dc, "Lbl_LCR_DCDLY_dc")
        Me.Lbl_LCR_DCDLY_dc.Name = "Lbl_LCR_DCDLY_dc"
        '
        'Cbx_LCR_DCAdj_dc
        '
        Me.Cbx_LCR_DCAdj_dc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_LCR_DCAdj_dc.FormattingEnabled = True
        resources.ApplyResources(Me.Cbx_LCR_DCAdj_dc, "Cbx_LCR_DCAdj_dc")
        Me.Cbx_LCR_DCAdj_dc.Name = "Cbx_LCR_DCAdj_dc"
        '
        'Lbl_LCR_DCAdj_dc
        '
        resources.ApplyResources(Me.Lbl_LCR_DCAdj_dc, "Lbl_LCR_DCAdj_dc")
        Me.Lbl_LCR_DCAdj_dc.Name = "Lbl_LCR_DCAdj_dc"
        '
        'Lbl_LCR_DELAY_unit_dc
        '
        resources.ApplyResources(Me.Lbl_LCR_DELAY_unit_dc, "Lbl_LCR_DELAY_unit_dc")
        Me.Lbl_LCR_DELAY_unit_dc.Name = "Lbl_LCR_DELAY_unit_dc"
        '
        'Nbx_LCR_AVG_dc
        '
        resources.ApplyResources(Me.Nbx_LCR_AVG_dc, "Nbx_LCR_AVG_dc")
        Me.Nbx_LCR_AVG_dc.Maximum = New Decimal(New Integer() {256, 0, 0, 0})
        Me.Nbx_LCR_AVG_dc.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Nbx_LCR_AVG_dc.Name = "Nbx_LCR_AVG_dc"
        Me.Nbx_LCR_AVG_dc.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Cbx_LCR_LOWZ_dc
        '
        Me.Cbx_LCR_LOWZ_dc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_LCR_LOWZ_dc.FormattingEnabled = True
        resources.ApplyResources(Me.Cbx_LCR_LOWZ_dc, "Cbx_LCR_LOWZ_dc")
        Me.Cbx_LCR_LOWZ_dc.Name = "Cbx_LCR_LOWZ_dc"
        '
        'Cbx_LCR_RANGE_dc
        '
        Me.Cbx_LCR_RANGE_dc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_LCR_RANGE_dc.FormattingEnabled = True
        resources.ApplyResources(Me.Cbx_LCR_RANGE_dc, "Cbx_LCR_RANGE_dc")
        Me.Cbx_LCR_RANGE_dc.Name = "Cbx_LCR_RANGE_dc"
        '
        'Cbx_LCR_SPEED_dc
        '
        Me.Cbx_LCR_SPEED_dc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_LCR_SPEED_dc.FormattingEnabled = True
        resources.ApplyResources(Me.Cbx_LCR_SPEED_dc, "Cbx_LCR_SPEED_dc")
        Me.Cbx_LCR_SPEED_dc.Name = "Cbx_LCR_SPEED_dc"
        '
        'Cbx_LCR_RANGE_auto_dc
        '
        Me.Cbx_LCR_RANGE_auto_dc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_LCR_RANGE_auto_dc.FormattingEnabled = True
        resources.ApplyResources(Me.Cbx_LCR_RANGE_auto_dc, "Cbx_LCR_RANGE_auto_dc")
        Me.Cbx_LCR_RANGE_auto_dc.Name = "Cbx_LCR_RANGE_auto_dc"
        '
        'Lbl_LCR_SPEED_dc
        '
        resources.ApplyResources(Me.Lbl_LCR_SPEED_dc, "Lbl_LCR_SPEED_dc")
        Me.Lbl_LCR_SPEED_dc.Name = "Lbl_LCR_SPEED_dc"
        '
        'Lbl_LCR_AVG_dc
        '
        resources.ApplyResources(Me.Lbl_LCR_AVG_dc, "Lbl_LCR_AVG_dc")
        Me.Lbl_LCR_AVG_dc.Name = "Lbl_LCR_AVG_dc"
        '
        'Lbl_LCR_LIMIT_unit_dc
        '
        resources.ApplyResources(Me.Lbl_LCR_LIMIT_unit_dc, "Lbl_LCR_LIMIT_unit_dc")
        Me.Lbl_LCR_LIMIT_unit_dc.Name = "Lbl_LCR_LIMIT_unit_dc"
        '
        'Cbx_LCR_LIMIT_dc
        '
        Me.Cbx_LCR_LIMIT_dc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_LCR_LIMIT_dc.FormattingEnabled = True
        resources.ApplyResources(Me.Cbx_LCR_LIMIT_dc, "Cbx_LCR_LIMIT_dc")
        Me.Cbx_LCR_LIMIT_dc.Name = "Cbx_LCR_LIMIT_dc"
        '
        'Lbl_LCR_LEVEL_unit_dc
        '
        resources.ApplyResources(Me.Lbl_LCR_LEVEL_unit_dc, "Lbl_LCR_LEVEL_unit_dc")
        Me.Lbl_LCR_LEVEL_unit_dc.Name = "Lbl_LCR_LEVEL_unit_dc"
        '
        'Cbx_LCR_LEVEL_dc
        '
        Me.Cbx_LCR_LEVEL_dc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_LCR_LEVEL_dc.FormattingEnabled = True
        resources.ApplyResources(Me.Cbx_LCR_LEVEL_dc, "Cbx_LCR_LEVEL_dc")
        Me.Cbx_LCR_LEVEL_dc.Name = "Cbx_LCR_LEVEL_dc"
        '
        'Tbx_LCR_DELAY_dc
        '
        resources.ApplyResources(Me.Tbx_LCR_DELAY_dc, "Tbx_LCR_DELAY_dc")
        Me.Tbx_LCR_DELAY_dc.Name = "Tbx_LCR_DELAY_dc"
        '
        'Lbl_LCR_DELAY_dc
        '
        resources.ApplyResources(Me.Lbl_LCR_DELAY_dc, "Lbl_LCR_DELAY_dc")
        Me.Lbl_LCR_DELAY_dc.Name = "Lbl_LCR_DELAY_dc"
        '
        'Tbx_LCR_LIMIT_dc
        '
        resources.ApplyResources(Me.Tbx_LCR_LIMIT_dc, "Tbx_LCR_LIMIT_dc")
        Me.Tbx_LCR_LIMIT_dc.Name = "Tbx_LCR_LIMIT_dc"
        '
        'Lbl_LCR_RANGE_dc
        '
        resources.ApplyResources(Me.Lbl_LCR_RANGE_dc, "Lbl_LCR_RANGE_dc")
        Me.Lbl_LCR_RANGE_dc.Name = "Lbl_LCR_RANGE_dc"
        '
        'Tbx_LCR_LEVEL_dc
        '
        resources.ApplyResources(Me.Tbx_LCR_LEVEL_dc, "Tbx_LCR_LEVEL_dc")
        Me.Tbx_LCR_LEVEL_dc.Name = "Tbx_LCR_LEVEL_dc"
        '
        'Lbl_LCR_LEVEL_dc
        '
        resources.ApplyResources(Me.Lbl_LCR_LEVEL_dc, "Lbl_LCR_LEVEL_dc")
        Me.Lbl_LCR_LEVEL_dc.Name = "Lbl_LCR_LEVEL_dc"
        '
        'Lbl_LCR_LIMIT_dc
        '
        resources.ApplyResources(Me.Lbl_LCR_LIMIT_dc, "Lbl_LCR_LIMIT_dc")
        Me.Lbl_LCR_LIMIT_dc.Name = "Lbl_LCR_LIMIT_dc"
        '
        'Lbl_LCR_LOWZ_dc
        '
        resources.ApplyResources(Me.Lbl_LCR_LOWZ_dc, "Lbl_LCR_LOWZ_dc")
        Me.Lbl_LCR_LOWZ_dc.Name = "Lbl_LCR_LOWZ_dc"
        '
        'Form_LCR_Set
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.Gbx_LCR_set_dc)
        Me.Controls.Add(Me.Btn_LCR_set_OK)
        Me.Controls.Add(Me.Btn_LCR_set_Cancel)
        Me.Controls.Add(Me.Gbx_LCR_set)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_LCR_Set"
        Me.ShowInTaskbar = False
        Me.Gbx_LCR_set.ResumeLayout(False)
        Me.Gbx_LCR_set.PerformLayout()
        CType(Me.Nbx_LCR_AVG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Gbx_LCR_set_dc.ResumeLayout(False)
        Me.Gbx_LCR_set_dc.PerformLayout()
        Me.Gbx_LCR_set_dc_temp.ResumeLayout(False)
        Me.Gbx_LCR_set_dc_temp.PerformLayout()
        CType(Me.Nbx_LCR_AVG_dc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Gbx_LCR_set As System.Windows.Forms.GroupBox
    Friend WithEvents Tbx_LCR_DCBIAS As System.Windows.Forms.TextBox
    Friend WithEvents Tbx_LCR_DELAY As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_LCR_DCBIAS As System.Windows.Forms.Label
    Friend WithEvents Lbl_LCR_DELAY As System.Windows.Forms.Label
    Friend WithEvents Tbx_LCR_LIMIT As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_LCR_RANGE As System.Windows.Forms.Label
    Friend WithEvents Tbx_LCR_FREQ As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_LCR_AVG As System.Windows.Forms.Label
    Friend WithEvents Tbx_LCR_LEVEL As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_LCR_LEVEL As System.Windows.Forms.Label
    Friend WithEvents Lbl_LCR_FREQ As System.Windows.Forms.Label
    Friend WithEvents Lbl_LCR_TRIG As System.Windows.Forms.Label
    Friend WithEvents Lbl_LCR_LIMIT As System.Windows.Forms.Label
    Friend WithEvents Lbl_LCR_LOWZ As System.Windows.Forms.Label
    Friend WithEvents Lbl_LCR_SPEED As System.Windows.Forms.Label
    Friend WithEvents Lbl_LCR_FREQ_unit As System.Windows.Forms.Label
    Friend WithEvents Cbx_LCR_LEVEL As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_LCR_LEVEL_unit As System.Windows.Forms.Label
    Friend WithEvents Cbx_LCR_LIMIT As System.Windows.Forms.ComboBox
    Friend WithEvents Cbx_LCR_RANGE_auto As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_LCR_LIMIT_unit As System.Windows.Forms.Label
    Friend WithEvents Cbx_LCR_RANGE As System.Windows.Forms.ComboBox
    Friend WithEvents Cbx_LCR_LOWZ As System.Windows.Forms.ComboBox
    Friend WithEvents Cbx_LCR_SPEED As System.Windows.Forms.ComboBox
    Friend WithEvents Cbx_LCR_TRIG As System.Windows.Forms.ComboBox
    Friend WithEvents Cbx_LCR_DCBIAS As System.Windows.Forms.ComboBox
    Friend WithEvents Cbx_LCR_DCBIAS_unit As System.Windows.Forms.Label
    Friend WithEvents Lbl_LCR_DELAY_unit As System.Windows.Forms.Label
    Friend WithEvents Btn_LCR_set_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_LCR_set_Cancel As System.Windows.Forms.Button
    Friend WithEvents Nbx_LCR_AVG As System.Windows.Forms.NumericUpDown
    Friend WithEvents Gbx_LCR_set_dc As System.Windows.Forms.GroupBox
    Friend WithEvents Lbl_LCR_DELAY_unit_dc As System.Windows.Forms.Label
    Friend WithEvents Nbx_LCR_AVG_dc As System.Windows.Forms.NumericUpDown
    Friend WithEvents Cbx_LCR_SPEED_dc As System.Windows.Forms.ComboBox
    Friend WithEvents Cbx_LCR_LOWZ_dc As System.Windows.Forms.ComboBox
    Friend WithEvents Cbx_LCR_RANGE_dc As System.Windows.Forms.ComboBox
    Friend WithEvents Cbx_LCR_RANGE_auto_dc As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_LCR_LIMIT_unit_dc As System.Windows.Forms.Label
    Friend WithEvents Cbx_LCR_LIMIT_dc As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_LCR_LEVEL_unit_dc As System.Windows.Forms.Label
    Friend WithEvents Cbx_LCR_LEVEL_dc As System.Windows.Forms.ComboBox
    Friend WithEvents Tbx_LCR_DELAY_dc As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_LCR_DELAY_dc As System.Windows.Forms.Label
    Friend WithEvents Tbx_LCR_LIMIT_dc As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_LCR_RANGE_dc As System.Windows.Forms.Label
    Friend WithEvents Lbl_LCR_AVG_dc As System.Windows.Forms.Label
    Friend WithEvents Tbx_LCR_LEVEL_dc As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_LCR_LEVEL_dc As System.Windows.Forms.Label
    Friend WithEvents Lbl_LCR_LIMIT_dc As System.Windows.Forms.Label
    Friend WithEvents Lbl_LCR_LOWZ_dc As System.Windows.Forms.Label
    Friend WithEvents Lbl_LCR_SPEED_dc As System.Windows.Forms.Label
    Friend WithEvents Cbx_LCR_DCAdj_dc As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_LCR_DCAdj_dc As System.Windows.Forms.Label
    Friend WithEvents Tbx_LCR_SYNC_TIME As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_LCR_SYNC As System.Windows.Forms.Label
    Friend WithEvents Lbl_LCR_SYNC_unit As System.Windows.Forms.Label
    Friend WithEvents Lbl_LCR_DCDLY_unit_dc As System.Windows.Forms.Label
    Friend WithEvents Tbx_LCR_DCDLY_dc As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_LCR_DCDLY_dc As System.Windows.Forms.Label
    Friend WithEvents Lbl_LCR_ADJDLY_unit_dc As System.Windows.Forms.Label
    Friend WithEvents Tbx_LCR_ADJDLY_dc As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_LCR_ADJDLY_dc As System.Windows.Forms.Label
    Friend WithEvents Cbx_LCR_LFREQ_dc As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_LCR_LFREQ_dc As System.Windows.Forms.Label
    Friend WithEvents Cbx_LCR_TEMP_dc As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_LCR_TEMP_dc As System.Windows.Forms.Label
    Friend WithEvents Gbx_LCR_set_dc_temp As System.Windows.Forms.GroupBox
    Friend WithEvents Lbl_LCR_BASE_unit_dc As System.Windows.Forms.Label
    Friend WithEvents Tbx_LCR_BASE_dc As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_LCR_BASE_dc As System.Windows.Forms.Label
    Friend WithEvents Lbl_LCR_COEF_unit_dc As System.Windows.Forms.Label
    Friend WithEvents Tbx_LCR_COEF_dc As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_LCR_COEF_dc As System.Windows.Forms.Label
    Friend WithEvents Cbx_LCR_SYNC As System.Windows.Forms.ComboBox
    Friend WithEvents Tbx_LCR_WAVE As System.Windows.Forms.TextBox
    Friend WithEvents Cbx_LCR_CIRCUIT As System.Windows.Forms.ComboBox
    Friend WithEvents Cbx_LCR_CIRCUIT_auto As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_LCR_CIRCUIT As System.Windows.Forms.Label
    Friend WithEvents Cbx_LCR_FREQ As System.Windows.Forms.ComboBox
    Friend WithEvents Cbx_LCR_LEVEL3511 As System.Windows.Forms.ComboBox
End Class
