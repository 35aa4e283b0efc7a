<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_LCR_Sweep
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_LCR_Sweep))
        Me.Lbl_LCR_time_range = New System.Windows.Forms.Label()
        Me.Rbtn_LCR_excelnew = New System.Windows.Forms.RadioButton()
        Me.Lbl_LCR_meascounts = New System.Windows.Forms.Label()
        Me.Gbx_LCR_output = New System.Windows.Forms.GroupBox()
        Me.Rbtn_LCR_csv = New System.Windows.Forms.RadioButton()
        Me.Rbtn_LCR_excel = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Nbx_LCR_time = New System.Windows.Forms.NumericUpDown()
        Me.Cbx_LCR_moni = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Btn_LCR_measstop = New System.Windows.Forms.Button()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.Pgb_LCR_meas = New System.Windows.Forms.ProgressBar()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Lbl_LCR_meascount_range = New System.Windows.Forms.Label()
        Me.Btn_LCR_measstart = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Btn_LCR_meascancel = New System.Windows.Forms.Button()
        Me.Lbl_LCR_meascount = New System.Windows.Forms.Label()
        Me.Gbx_LCR_save = New System.Windows.Forms.GroupBox()
        Me.Cbx_LCR_set = New System.Windows.Forms.CheckBox()
        Me.Lbl_LCR_time_point_range = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Nbx_LCR_time_point = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Gbx_LCR_repeat = New System.Windows.Forms.GroupBox()
        Me.Nbx_LCR_meascount = New System.Windows.Forms.NumericUpDown()
        Me.Tbx_LCR_sweeppoint_list = New System.Windows.Forms.TextBox()
        Me.Gbx_LCR_source = New System.Windows.Forms.GroupBox()
        Me.Rbtn_LCR_I = New System.Windows.Forms.RadioButton()
        Me.Rbtn_LCR_P = New System.Windows.Forms.RadioButton()
        Me.Rbtn_LCR_CC = New System.Windows.Forms.RadioButton()
        Me.Rbtn_LCR_CV = New System.Windows.Forms.RadioButton()
        Me.Rbtn_LCR_V = New System.Windows.Forms.RadioButton()
        Me.Rbtn_LCR_Freq = New System.Windows.Forms.RadioButton()
        Me.Btn_LCR_sweeppoint = New System.Windows.Forms.Button()
        Me.Gbx_LCR_sweeppoint = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Gbx_LCR_output.SuspendLayout()
        CType(Me.Nbx_LCR_time, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Gbx_LCR_save.SuspendLayout()
        CType(Me.Nbx_LCR_time_point, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Gbx_LCR_repeat.SuspendLayout()
        CType(Me.Nbx_LCR_meascount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Gbx_LCR_source.SuspendLayout()
        Me.Gbx_LCR_sweeppoint.SuspendLayout()
        Me.SuspendLayout()
        '
        'Lbl_LCR_time_range
        '
        resources.ApplyResources(Me.Lbl_LCR_time_range, "Lbl_LCR_time_range")
        Me.Lbl_LCR_time_range.Name = "Lbl_LCR_time_range"
        '
        'Rbtn_LCR_excelnew
        '
        resources.ApplyResources(Me.Rbtn_LCR_excelnew, "Rbtn_LCR_excelnew")
        Me.Rbtn_LCR_excelnew.Name = "Rbtn_LCR_excelnew"
        Me.Rbtn_LCR_excelnew.UseVisualStyleBackColor = True
        '
        'Lbl_LCR_meascounts
        '
        resources.ApplyResources(Me.Lbl_LCR_meascounts, "Lbl_LCR_meascounts")
        Me.Lbl_LCR_meascounts.Name = "Lbl_LCR_meascounts"
        '
        'Gbx_LCR_output
        '
        Me.Gbx_LCR_output.Controls.Add(Me.Rbtn_LCR_csv)
        Me.Gbx_LCR_output.Controls.Add(Me.Rbtn_LCR_excel)
        Me.Gbx_LCR_output.Controls.Add(Me.Rbtn_LCR_excelnew)
        resources.ApplyResources(Me.Gbx_LCR_output, "Gbx_LCR_output")
        Me.Gbx_LCR_output.Name = "Gbx_LCR_output"
        Me.Gbx_LCR_output.TabStop = False
        '
        'Rbtn_LCR_csv
        '
        resources.ApplyResources(Me.Rbtn_LCR_csv, "Rbtn_LCR_csv")
        Me.Rbtn_LCR_csv.Checked = True
        Me.Rbtn_LCR_csv.Name = "Rbtn_LCR_csv"
        Me.Rbtn_LCR_csv.TabStop = True
        Me.Rbtn_LCR_csv.UseVisualStyleBackColor = True
        '
        'Rbtn_LCR_excel
        '
        resources.ApplyResources(Me.Rbtn_LCR_excel, "Rbtn_LCR_excel")
        Me.Rbtn_LCR_excel.Name = "Rbtn_LCR_excel"
        Me.Rbtn_LCR_excel.UseVisualStyleBackColor = True
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Nbx_LCR_time
        '
        resources.ApplyResources(Me.Nbx_LCR_time, "Nbx_LCR_time")
        Me.Nbx_LCR_time.Maximum = New Decimal(New Integer() {32000, 0, 0, 0})
        Me.Nbx_LCR_time.Name = "Nbx_LCR_time"
        '
        'Cbx_LCR_moni
        '
        resources.ApplyResources(Me.Cbx_LCR_moni, "Cbx_LCR_moni")
        Me.Cbx_LCR_moni.Name = "Cbx_LCR_moni"
        Me.Cbx_LCR_moni.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Btn_LCR_measstop
        '
        resources.ApplyResources(Me.Btn_LCR_measstop, "Btn_LCR_measstop")
        Me.Btn_LCR_measstop.Name = "Btn_LCR_measstop"
        Me.Btn_LCR_measstop.UseVisualStyleBackColor = True
        '
        'SaveFileDialog
        '
        resources.ApplyResources(Me.SaveFileDialog, "SaveFileDialog")
        '
        'Pgb_LCR_meas
        '
        resources.ApplyResources(Me.Pgb_LCR_meas, "Pgb_LCR_meas")
        Me.Pgb_LCR_meas.Name = "Pgb_LCR_meas"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Lbl_LCR_meascount_range
        '
        resources.ApplyResources(Me.Lbl_LCR_meascount_range, "Lbl_LCR_meascount_range")
        Me.Lbl_LCR_meascount_range.Name = "Lbl_LCR_meascount_range"
        '
        'Btn_LCR_measstart
        '
        resources.ApplyResources(Me.Btn_LCR_measstart, "Btn_LCR_measstart")
        Me.Btn_LCR_measstart.Name = "Btn_LCR_measstart"
        Me.Btn_LCR_measstart.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Btn_LCR_meascancel
        '
        resources.ApplyResources(Me.Btn_LCR_meascancel, "Btn_LCR_meascancel")
        Me.Btn_LCR_meascancel.Name = "Btn_LCR_meascancel"
        Me.Btn_LCR_meascancel.UseVisualStyleBackColor = True
        '
        'Lbl_LCR_meascount
        '
        resources.ApplyResources(Me.Lbl_LCR_meascount, "Lbl_LCR_meascount")
        Me.Lbl_LCR_meascount.Name = "Lbl_LCR_meascount"
        '
        'Gbx_LCR_save
        '
        Me.Gbx_LCR_save.Controls.Add(Me.Cbx_LCR_set)
        Me.Gbx_LCR_save.Controls.Add(Me.Lbl_LCR_time_point_range)
        Me.Gbx_LCR_save.Controls.Add(Me.Label9)
        Me.Gbx_LCR_save.Controls.Add(Me.Nbx_LCR_time_point)
        Me.Gbx_LCR_save.Controls.Add(Me.Label8)
        Me.Gbx_LCR_save.Controls.Add(Me.Gbx_LCR_repeat)
        Me.Gbx_LCR_save.Controls.Add(Me.Cbx_LCR_moni)
        resources.ApplyResources(Me.Gbx_LCR_save, "Gbx_LCR_save")
        Me.Gbx_LCR_save.Name = "Gbx_LCR_save"
        Me.Gbx_LCR_save.TabStop = False
        '
        'Cbx_LCR_set
        '
        resources.ApplyResources(Me.Cbx_LCR_set, "Cbx_LCR_set")
        Me.Cbx_LCR_set.Name = "Cbx_LCR_set"
        Me.Cbx_LCR_set.UseVisualStyleBackColor = True
        '
        'Lbl_LCR_time_point_range
        '
        resources.ApplyResources(Me.Lbl_LCR_time_point_range, "Lbl_LCR_time_point_range")
        Me.Lbl_LCR_time_point_range.Name = "Lbl_LCR_time_point_range"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Nbx_LCR_time_point
        '
        resources.ApplyResources(Me.Nbx_LCR_time_point, "Nbx_LCR_time_point")
        Me.Nbx_LCR_time_point.Maximum = New Decimal(New Integer() {32000, 0, 0, 0})
        Me.Nbx_LCR_time_point.Name = "Nbx_LCR_time_point"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Gbx_LCR_repeat
        '
        Me.Gbx_LCR_repeat.Controls.Add(Me.Label3)
        Me.Gbx_LCR_repeat.Controls.Add(Me.Nbx_LCR_meascount)
        Me.Gbx_LCR_repeat.Controls.Add(Me.Lbl_LCR_time_range)
        Me.Gbx_LCR_repeat.Controls.Add(Me.Lbl_LCR_meascount)
        Me.Gbx_LCR_repeat.Controls.Add(Me.Label5)
        Me.Gbx_LCR_repeat.Controls.Add(Me.Lbl_LCR_meascount_range)
        Me.Gbx_LCR_repeat.Controls.Add(Me.Nbx_LCR_time)
        Me.Gbx_LCR_repeat.Controls.Add(Me.Label4)
        resources.ApplyResources(Me.Gbx_LCR_repeat, "Gbx_LCR_repeat")
        Me.Gbx_LCR_repeat.Name = "Gbx_LCR_repeat"
        Me.Gbx_LCR_repeat.TabStop = False
        '
        'Nbx_LCR_meascount
        '
        resources.ApplyResources(Me.Nbx_LCR_meascount, "Nbx_LCR_meascount")
        Me.Nbx_LCR_meascount.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Nbx_LCR_meascount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Nbx_LCR_meascount.Name = "Nbx_LCR_meascount"
        Me.Nbx_LCR_meascount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Tbx_LCR_sweeppoint_list
        '
        resources.ApplyResources(Me.Tbx_LCR_sweeppoint_list, "Tbx_LCR_sweeppoint_list")
        Me.Tbx_LCR_sweeppoint_list.Name = "Tbx_LCR_sweeppoint_list"
        '
        'Gbx_LCR_source
        '
        Me.Gbx_LCR_source.Controls.Add(Me.Rbtn_LCR_I)
        Me.Gbx_LCR_source.Controls.Add(Me.Rbtn_LCR_P)
        Me.Gbx_LCR_source.Controls.Add(Me.Rbtn_LCR_CC)
        Me.Gbx_LCR_source.Controls.Add(Me.Rbtn_LCR_CV)
        Me.Gbx_LCR_source.Controls.Add(Me.Rbtn_LCR_V)
        Me.Gbx_LCR_source.Controls.Add(Me.Rbtn_LCR_Freq)
        resources.ApplyResources(Me.Gbx_LCR_source, "Gbx_LCR_source")
        Me.Gbx_LCR_source.Name = "Gbx_LCR_source"
        Me.Gbx_LCR_source.TabStop = False
        '
        'Rbtn_LCR_I
        '
        resources.ApplyResources(Me.Rbtn_LCR_I, "Rbtn_LCR_I")
        Me.Rbtn_LCR_I.Name = "Rbtn_LCR_I"
        Me.Rbtn_LCR_I.TabStop = True
        Me.Rbtn_LCR_I.UseVisualStyleBackColor = True
        '
        'Rbtn_LCR_P
        '
        resources.ApplyResources(Me.Rbtn_LCR_P, "Rbtn_LCR_P")
        Me.Rbtn_LCR_P.Name = "Rbtn_LCR_P"
        Me.Rbtn_LCR_P.TabStop = True
        Me.Rbtn_LCR_P.UseVisualStyleBackColor = True
        '
        'Rbtn_LCR_CC
        '
        resources.ApplyResources(Me.Rbtn_LCR_CC, "Rbtn_LCR_CC")
        Me.Rbtn_LCR_CC.Name = "Rbtn_LCR_CC"
        Me.Rbtn_LCR_CC.TabStop = True
        Me.Rbtn_LCR_CC.UseVisualStyleBackColor = True
        '
        'Rbtn_LCR_CV
        '
        resources.ApplyResources(Me.Rbtn_LCR_CV, "Rbtn_LCR_CV")
        Me.Rbtn_LCR_CV.Name = "Rbtn_LCR_CV"
        Me.Rbtn_LCR_CV.TabStop = True
        Me.Rbtn_LCR_CV.UseVisualStyleBackColor = True
        '
        'Rbtn_LCR_V
        '
        resources.ApplyResources(Me.Rbtn_LCR_V, "Rbtn_LCR_V")
        Me.Rbtn_LCR_V.Name = "Rbtn_LCR_V"
        Me.Rbtn_LCR_V.TabStop = True
        Me.Rbtn_LCR_V.UseVisualStyleBackColor = True
        '
        'Rbtn_LCR_Freq
        '
        resources.ApplyResources(Me.Rbtn_LCR_Freq, "Rbtn_LCR_Freq")
        Me.Rbtn_LCR_Freq.Checked = True
        Me.Rbtn_LCR_Freq.Name = "Rbtn_LCR_Freq"
        Me.Rbtn_LCR_Freq.TabStop = True
        Me.Rbtn_LCR_Freq.UseVisualStyleBackColor = True
        '
        'Btn_LCR_sweeppoint
        '
        resources.ApplyResources(Me.Btn_LCR_sweeppoint, "Btn_LCR_sweeppoint")
        Me.Btn_LCR_sweeppoint.Name = "Btn_LCR_sweeppoint"
        Me.Btn_LCR_sweeppoint.UseVisualStyleBackColor = True
        '
        'Gbx_LCR_sweeppoint
        '
        Me.Gbx_LCR_sweeppoint.Controls.Add(Me.Label7)
        Me.Gbx_LCR_sweeppoint.Controls.Add(Me.Tbx_LCR_sweeppoint_list)
        Me.Gbx_LCR_sweeppoint.Controls.Add(Me.Btn_LCR_sweeppoint)
        resources.ApplyResources(Me.Gbx_LCR_sweeppoint, "Gbx_LCR_sweeppoint")
        Me.Gbx_LCR_sweeppoint.Name = "Gbx_LCR_sweeppoint"
        Me.Gbx_LCR_sweeppoint.TabStop = False
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Form_LCR_Sweep
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.Gbx_LCR_sweeppoint)
        Me.Controls.Add(Me.Gbx_LCR_source)
        Me.Controls.Add(Me.Lbl_LCR_meascounts)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Btn_LCR_measstop)
        Me.Controls.Add(Me.Pgb_LCR_meas)
        Me.Controls.Add(Me.Btn_LCR_measstart)
        Me.Controls.Add(Me.Btn_LCR_meascancel)
        Me.Controls.Add(Me.Gbx_LCR_save)
        Me.Controls.Add(Me.Gbx_LCR_output)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_LCR_Sweep"
        Me.Gbx_LCR_output.ResumeLayout(False)
        Me.Gbx_LCR_output.PerformLayout()
        CType(Me.Nbx_LCR_time, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Gbx_LCR_save.ResumeLayout(False)
        Me.Gbx_LCR_save.PerformLayout()
        CType(Me.Nbx_LCR_time_point, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Gbx_LCR_repeat.ResumeLayout(False)
        Me.Gbx_LCR_repeat.PerformLayout()
        CType(Me.Nbx_LCR_meascount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Gbx_LCR_source.ResumeLayout(False)
        Me.Gbx_LCR_source.PerformLayout()
        Me.Gbx_LCR_sweeppoint.ResumeLayout(False)
        Me.Gbx_LCR_sweeppoint.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_LCR_time_range As System.Windows.Forms.Label
    Friend WithEvents Rbtn_LCR_excelnew As System.Windows.Forms.RadioButton
    Friend WithEvents Lbl_LCR_meascounts As System.Windows.Forms.Label
    Friend WithEvents Gbx_LCR_output As System.Windows.Forms.GroupBox
    Friend WithEvents Rbtn_LCR_csv As System.Windows.Forms.RadioButton
    Friend WithEvents Rbtn_LCR_excel As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Nbx_LCR_time As System.Windows.Forms.NumericUpDown
    Friend WithEvents Cbx_LCR_moni As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Btn_LCR_measstop As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Pgb_LCR_meas As System.Windows.Forms.ProgressBar
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Lbl_LCR_meascount_range As System.Windows.Forms.Label
    Friend WithEvents Btn_LCR_measstart As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Btn_LCR_meascancel As System.Windows.Forms.Button
    Friend WithEvents Lbl_LCR_meascount As System.Windows.Forms.Label
    Friend WithEvents Gbx_LCR_save As System.Windows.Forms.GroupBox
    Friend WithEvents Nbx_LCR_meascount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Tbx_LCR_sweeppoint_list As System.Windows.Forms.TextBox
    Friend WithEvents Gbx_LCR_source As System.Windows.Forms.GroupBox
    Friend WithEvents Rbtn_LCR_CC As System.Windows.Forms.RadioButton
    Friend WithEvents Rbtn_LCR_CV As System.Windows.Forms.RadioButton
    Friend WithEvents Rbtn_LCR_V As System.Windows.Forms.RadioButton
    Friend WithEvents Rbtn_LCR_Freq As System.Windows.Forms.RadioButton
    Friend WithEvents Btn_LCR_sweeppoint As System.Windows.Forms.Button
    Friend WithEvents Gbx_LCR_sweeppoint As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Gbx_LCR_repeat As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Nbx_LCR_time_point As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Lbl_LCR_time_point_range As System.Windows.Forms.Label
    Friend WithEvents Cbx_LCR_set As System.Windows.Forms.CheckBox
    Friend WithEvents Rbtn_LCR_I As System.Windows.Forms.RadioButton
    Friend WithEvents Rbtn_LCR_P As System.Windows.Forms.RadioButton
End Class
