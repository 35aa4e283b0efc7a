<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_MeasRange
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_MeasRange))
        Me.Gbx_Set = New System.Windows.Forms.GroupBox()
        Me.Tbx_Level = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Cbx_Dc = New System.Windows.Forms.ComboBox()
        Me.Lbl_DC = New System.Windows.Forms.Label()
        Me.Tbx_Freq = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Cbx_Range = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Cbx_Model = New System.Windows.Forms.ComboBox()
        Me.Btn_MR_Exit = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Tbx_Z1 = New System.Windows.Forms.RichTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Tbx_Ls1 = New System.Windows.Forms.RichTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Tbx_Cs1 = New System.Windows.Forms.RichTextBox()
        Me.Btn_Calc = New System.Windows.Forms.Button()
        Me.Gbx_MeasRange = New System.Windows.Forms.GroupBox()
        Me.Gbx_Set.SuspendLayout()
        Me.Gbx_MeasRange.SuspendLayout()
        Me.SuspendLayout()
        '
        'Gbx_Set
        '
        Me.Gbx_Set.Controls.Add(Me.Tbx_Level)
        Me.Gbx_Set.Controls.Add(Me.Label9)
        Me.Gbx_Set.Controls.Add(Me.Cbx_Dc)
        Me.Gbx_Set.Controls.Add(Me.Lbl_DC)
        Me.Gbx_Set.Controls.Add(Me.Tbx_Freq)
        Me.Gbx_Set.Controls.Add(Me.Label4)
        Me.Gbx_Set.Controls.Add(Me.Cbx_Range)
        Me.Gbx_Set.Controls.Add(Me.Label2)
        Me.Gbx_Set.Controls.Add(Me.Label1)
        Me.Gbx_Set.Controls.Add(Me.Cbx_Model)
        resources.ApplyResources(Me.Gbx_Set, "Gbx_Set")
        Me.Gbx_Set.Name = "Gbx_Set"
        Me.Gbx_Set.TabStop = False
        '
        'Tbx_Level
        '
        resources.ApplyResources(Me.Tbx_Level, "Tbx_Level")
        Me.Tbx_Level.Name = "Tbx_Level"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Cbx_Dc
        '
        Me.Cbx_Dc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_Dc.FormattingEnabled = True
        Me.Cbx_Dc.Items.AddRange(New Object() {resources.GetString("Cbx_Dc.Items"), resources.GetString("Cbx_Dc.Items1")})
        resources.ApplyResources(Me.Cbx_Dc, "Cbx_Dc")
        Me.Cbx_Dc.Name = "Cbx_Dc"
        '
        'Lbl_DC
        '
        resources.ApplyResources(Me.Lbl_DC, "Lbl_DC")
        Me.Lbl_DC.Name = "Lbl_DC"
        '
        'Tbx_Freq
        '
        resources.ApplyResources(Me.Tbx_Freq, "Tbx_Freq")
        Me.Tbx_Freq.Name = "Tbx_Freq"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Cbx_Range
        '
        Me.Cbx_Range.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_Range.FormattingEnabled = True
        resources.ApplyResources(Me.Cbx_Range, "Cbx_Range")
        Me.Cbx_Range.Name = "Cbx_Range"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Cbx_Model
        '
        Me.Cbx_Model.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbx_Model.FormattingEnabled = True
        Me.Cbx_Model.Items.AddRange(New Object() {resources.GetString("Cbx_Model.Items"), resources.GetString("Cbx_Model.Items1"), resources.GetString("Cbx_Model.Items2"), resources.GetString("Cbx_Model.Items3"), resources.GetString("Cbx_Model.Items4"), resources.GetString("Cbx_Model.Items5"), resources.GetString("Cbx_Model.Items6")})
        resources.ApplyResources(Me.Cbx_Model, "Cbx_Model")
        Me.Cbx_Model.Name = "Cbx_Model"
        '
        'Btn_MR_Exit
        '
        resources.ApplyResources(Me.Btn_MR_Exit, "Btn_MR_Exit")
        Me.Btn_MR_Exit.Name = "Btn_MR_Exit"
        Me.Btn_MR_Exit.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Tbx_Z1
        '
        Me.Tbx_Z1.BackColor = System.Drawing.SystemColors.ButtonFace
        resources.ApplyResources(Me.Tbx_Z1, "Tbx_Z1")
        Me.Tbx_Z1.ForeColor = System.Drawing.Color.Blue
        Me.Tbx_Z1.Name = "Tbx_Z1"
        Me.Tbx_Z1.ReadOnly = True
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Tbx_Ls1
        '
        Me.Tbx_Ls1.BackColor = System.Drawing.SystemColors.ButtonFace
        resources.ApplyResources(Me.Tbx_Ls1, "Tbx_Ls1")
        Me.Tbx_Ls1.ForeColor = System.Drawing.Color.Blue
        Me.Tbx_Ls1.Name = "Tbx_Ls1"
        Me.Tbx_Ls1.ReadOnly = True
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Tbx_Cs1
        '
        Me.Tbx_Cs1.BackColor = System.Drawing.SystemColors.ButtonFace
        resources.ApplyResources(Me.Tbx_Cs1, "Tbx_Cs1")
        Me.Tbx_Cs1.ForeColor = System.Drawing.Color.Blue
        Me.Tbx_Cs1.Name = "Tbx_Cs1"
        Me.Tbx_Cs1.ReadOnly = True
        '
        'Btn_Calc
        '
        Me.Btn_Calc.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.Btn_Calc, "Btn_Calc")
        Me.Btn_Calc.Name = "Btn_Calc"
        Me.Btn_Calc.UseVisualStyleBackColor = False
        '
        'Gbx_MeasRange
        '
        Me.Gbx_MeasRange.Controls.Add(Me.Btn_Calc)
        Me.Gbx_MeasRange.Controls.Add(Me.Tbx_Cs1)
        Me.Gbx_MeasRange.Controls.Add(Me.Label8)
        Me.Gbx_MeasRange.Controls.Add(Me.Tbx_Ls1)
        Me.Gbx_MeasRange.Controls.Add(Me.Label5)
        Me.Gbx_MeasRange.Controls.Add(Me.Tbx_Z1)
        Me.Gbx_MeasRange.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.Gbx_MeasRange, "Gbx_MeasRange")
        Me.Gbx_MeasRange.Name = "Gbx_MeasRange"
        Me.Gbx_MeasRange.TabStop = False
        '
        'Form_MeasRange
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.Btn_MR_Exit)
        Me.Controls.Add(Me.Gbx_MeasRange)
        Me.Controls.Add(Me.Gbx_Set)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_MeasRange"
        Me.Gbx_Set.ResumeLayout(False)
        Me.Gbx_Set.PerformLayout()
        Me.Gbx_MeasRange.ResumeLayout(False)
        Me.Gbx_MeasRange.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Gbx_Set As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cbx_Model As System.Windows.Forms.ComboBox
    Friend WithEvents Cbx_Range As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Tbx_Freq As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Cbx_Dc As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_DC As System.Windows.Forms.Label
    Friend WithEvents Btn_MR_Exit As System.Windows.Forms.Button
    Friend WithEvents Tbx_Level As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Tbx_Z1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Tbx_Ls1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Tbx_Cs1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Btn_Calc As System.Windows.Forms.Button
    Friend WithEvents Gbx_MeasRange As System.Windows.Forms.GroupBox
End Class
