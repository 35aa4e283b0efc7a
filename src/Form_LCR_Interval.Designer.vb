<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form_LCR_Interval
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_LCR_Interval))
        Me.Nbx_LCR_meascount = New System.Windows.Forms.NumericUpDown()
        Me.Pgb_LCR_meas = New System.Windows.Forms.ProgressBar()
        Me.Btn_LCR_measstart = New System.Windows.Forms.Button()
        Me.Btn_LCR_meascancel = New System.Windows.Forms.Button()
        Me.Lbl_LCR_meascount = New System.Windows.Forms.Label()
        Me.Gbx_LCR_save = New System.Windows.Forms.GroupBox()
        Me.Cbx_LCR_set = New System.Windows.Forms.CheckBox()
        Me.Cbx_LCR_moni = New System.Windows.Forms.CheckBox()
        Me.Lbl_LCR_time_range = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Nbx_LCR_time = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Lbl_LCR_meascount_range = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.Btn_LCR_measstop = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Lbl_LCR_meascounts = New System.Windows.Forms.Label()
        Me.Gbx_LCR_output = New System.Windows.Forms.GroupBox()
        Me.Rbtn_LCR_csv = New System.Windows.Forms.RadioButton()
        Me.Rbtn_LCR_excel = New System.Windows.Forms.RadioButton()
        Me.Rbtn_LCR_excelnew = New System.Windows.Forms.RadioButton()
        CType(Me.Nbx_LCR_meascount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Gbx_LCR_save.SuspendLayout()
        CType(Me.Nbx_LCR_time, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Gbx_LCR_output.SuspendLayout()
        Me.SuspendLayout()
        '
        'Nbx_LCR_meascount
        '
        resources.ApplyResources(Me.Nbx_LCR_meascount, "Nbx_LCR_meascount")
        Me.Nbx_LCR_meascount.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Nbx_LCR_meascount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Nbx_LCR_meascount.Name = "Nbx_LCR_meascount"
        Me.Nbx_LCR_meascount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Pgb_LCR_meas
        '
        resources.ApplyResources(Me.Pgb_LCR_meas, "Pgb_LCR_meas")
        Me.Pgb_LCR_meas.Name = "Pgb_LCR_meas"
        '
        'Btn_LCR_measstart
        '
        resources.ApplyResources(Me.Btn_LCR_measstart, "Btn_LCR_measstart")
        Me.Btn_LCR_measstart.Name = "Btn_LCR_measstart"
        Me.Btn_LCR_measstart.UseVisualStyleBackColor = True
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
        Me.Gbx_LCR_save.Controls.Add(Me.Cbx_LCR_moni)
        Me.Gbx_LCR_save.Controls.Add(Me.Lbl_LCR_time_range)
        Me.Gbx_LCR_save.Controls.Add(Me.Label5)
        Me.Gbx_LCR_save.Controls.Add(Me.Nbx_LCR_time)
        Me.Gbx_LCR_save.Controls.Add(Me.Label4)
        Me.Gbx_LCR_save.Controls.Add(Me.Lbl_LCR_meascount_range)
        Me.Gbx_LCR_save.Controls.Add(Me.Label3)
        Me.Gbx_LCR_save.Controls.Add(Me.Lbl_LCR_meascount)
        Me.Gbx_LCR_save.Controls.Add(Me.Nbx_LCR_meascount)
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
        'Cbx_LCR_moni
        '
        resources.ApplyResources(Me.Cbx_LCR_moni, "Cbx_LCR_moni")
        Me.Cbx_LCR_moni.Name = "Cbx_LCR_moni"
        Me.Cbx_LCR_moni.UseVisualStyleBackColor = True
        '
        'Lbl_LCR_time_range
        '
        resources.ApplyResources(Me.Lbl_LCR_time_range, "Lbl_LCR_time_range")
        Me.Lbl_LCR_time_range.Name = "Lbl_LCR_time_range"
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
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'SaveFileDialog
        '
        resources.ApplyResources(Me.SaveFileDialog, "SaveFileDialog")
        '
        'Btn_LCR_measstop
        '
        resources.ApplyResources(Me.Btn_LCR_measstop, "Btn_LCR_measstop")
        Me.Btn_LCR_measstop.Name = "Btn_LCR_measstop"
        Me.Btn_LCR_measstop.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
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
        'Rbtn_LCR_excelnew
        '
        resources.ApplyResources(Me.Rbtn_LCR_excelnew, "Rbtn_LCR_excelnew")
        Me.Rbtn_LCR_excelnew.Name = "Rbtn_LCR_excelnew"
        Me.Rbtn_LCR_excelnew.UseVisualStyleBackColor = True
        '
        'Form_LCR_Interval
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.Gbx_LCR_output)
        Me.Controls.Add(Me.Lbl_LCR_meascounts)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Btn_LCR_measstop)
        Me.Controls.Add(Me.Gbx_LCR_save)
        Me.Controls.Add(Me.Btn_LCR_meascancel)
        Me.Controls.Add(Me.Btn_LCR_measstart)
        Me.Controls.Add(Me.Pgb_LCR_meas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_LCR_Interval"
        CType(Me.Nbx_LCR_meascount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Gbx_LCR_save.ResumeLayout(False)
        Me.Gbx_LCR_save.PerformLayout()
        CType(Me.Nbx_LCR_time, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Gbx_LCR_output.ResumeLayout(False)
        Me.Gbx_LCR_output.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Nbx_LCR_meascount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Pgb_LCR_meas As System.Windows.Forms.ProgressBar
    Friend WithEvents Btn_LCR_measstart As System.Windows.Forms.Button
    Friend WithEvents Btn_LCR_meascancel As System.Windows.Forms.Button
    Friend WithEvents Lbl_LCR_meascount As System.Windows.Forms.Label
    Friend WithEvents Gbx_LCR_save As System.Windows.Forms.GroupBox
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Btn_LCR_measstop As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Lbl_LCR_meascounts As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Lbl_LCR_meascount_range As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Nbx_LCR_time As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Lbl_LCR_time_range As System.Windows.Forms.Label
    Friend WithEvents Cbx_LCR_moni As System.Windows.Forms.CheckBox
    Friend WithEvents Gbx_LCR_output As System.Windows.Forms.GroupBox
    Friend WithEvents Rbtn_LCR_excel As System.Windows.Forms.RadioButton
    Friend WithEvents Rbtn_LCR_excelnew As System.Windows.Forms.RadioButton
    Friend WithEvents Rbtn_LCR_csv As System.Windows.Forms.RadioButton
    Friend WithEvents Cbx_LCR_set As System.Windows.Forms.CheckBox
End Class
