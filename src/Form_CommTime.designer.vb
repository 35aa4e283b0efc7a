<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_CommTime
    Inherits System.Windows.Forms.Form

    'Form は、Dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_CommTime))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Tbx_IF = New System.Windows.Forms.TextBox()
        Me.Tbx_Data = New System.Windows.Forms.TextBox()
        Me.Btn_clear = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Tbx_commtime = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Btn_command = New System.Windows.Forms.Button()
        Me.Btn_query = New System.Windows.Forms.Button()
        Me.Btn_CommTimecancel = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Cbx_query = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Cbx_command = New System.Windows.Forms.ComboBox()
        Me.Btn_trgmeas = New System.Windows.Forms.Button()
        Me.Btn_meas = New System.Windows.Forms.Button()
        Me.Btn_idn = New System.Windows.Forms.Button()
        Me.Btn_cancel = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Tbx_avecount = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Tbx_IF
        '
        resources.ApplyResources(Me.Tbx_IF, "Tbx_IF")
        Me.Tbx_IF.Name = "Tbx_IF"
        Me.Tbx_IF.ReadOnly = True
        '
        'Tbx_Data
        '
        Me.Tbx_Data.BackColor = System.Drawing.SystemColors.Control
        Me.Tbx_Data.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.Tbx_Data, "Tbx_Data")
        Me.Tbx_Data.Name = "Tbx_Data"
        Me.Tbx_Data.ReadOnly = True
        '
        'Btn_clear
        '
        resources.ApplyResources(Me.Btn_clear, "Btn_clear")
        Me.Btn_clear.Name = "Btn_clear"
        Me.Btn_clear.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Tbx_commtime
        '
        Me.Tbx_commtime.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.Tbx_commtime, "Tbx_commtime")
        Me.Tbx_commtime.ForeColor = System.Drawing.Color.Blue
        Me.Tbx_commtime.Name = "Tbx_commtime"
        Me.Tbx_commtime.ReadOnly = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Btn_command
        '
        resources.ApplyResources(Me.Btn_command, "Btn_command")
        Me.Btn_command.Name = "Btn_command"
        Me.Btn_command.UseVisualStyleBackColor = True
        '
        'Btn_query
        '
        resources.ApplyResources(Me.Btn_query, "Btn_query")
        Me.Btn_query.Name = "Btn_query"
        Me.Btn_query.UseVisualStyleBackColor = True
        '
        'Btn_CommTimecancel
        '
        resources.ApplyResources(Me.Btn_CommTimecancel, "Btn_CommTimecancel")
        Me.Btn_CommTimecancel.Name = "Btn_CommTimecancel"
        Me.Btn_CommTimecancel.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.Btn_trgmeas)
        Me.GroupBox1.Controls.Add(Me.Btn_meas)
        Me.GroupBox1.Controls.Add(Me.Btn_idn)
        Me.GroupBox1.Controls.Add(Me.Btn_cancel)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Tbx_avecount)
        Me.GroupBox1.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Cbx_query)
        Me.GroupBox4.Controls.Add(Me.Btn_query)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'Cbx_query
        '
        Me.Cbx_query.FormattingEnabled = True
        resources.ApplyResources(Me.Cbx_query, "Cbx_query")
        Me.Cbx_query.Name = "Cbx_query"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Cbx_command)
        Me.GroupBox3.Controls.Add(Me.Btn_command)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Cbx_command
        '
        Me.Cbx_command.FormattingEnabled = True
        resources.ApplyResources(Me.Cbx_command, "Cbx_command")
        Me.Cbx_command.Name = "Cbx_command"
        '
        'Btn_trgmeas
        '
        resources.ApplyResources(Me.Btn_trgmeas, "Btn_trgmeas")
        Me.Btn_trgmeas.Name = "Btn_trgmeas"
        Me.Btn_trgmeas.UseVisualStyleBackColor = True
        '
        'Btn_meas
        '
        resources.ApplyResources(Me.Btn_meas, "Btn_meas")
        Me.Btn_meas.Name = "Btn_meas"
        Me.Btn_meas.UseVisualStyleBackColor = True
        '
        'Btn_idn
        '
        resources.ApplyResources(Me.Btn_idn, "Btn_idn")
        Me.Btn_idn.Name = "Btn_idn"
        Me.Btn_idn.UseVisualStyleBackColor = True
        '
        'Btn_cancel
        '
        resources.ApplyResources(Me.Btn_cancel, "Btn_cancel")
        Me.Btn_cancel.Name = "Btn_cancel"
        Me.Btn_cancel.UseVisualStyleBackColor = True
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Tbx_avecount
        '
        resources.ApplyResources(Me.Tbx_avecount, "Tbx_avecount")
        Me.Tbx_avecount.Name = "Tbx_avecount"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Btn_clear)
        Me.GroupBox2.Controls.Add(Me.Tbx_Data)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Form_CommTime
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.Btn_CommTimecancel)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Tbx_commtime)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Tbx_IF)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_CommTime"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Tbx_IF As System.Windows.Forms.TextBox
    Friend WithEvents Tbx_Data As System.Windows.Forms.TextBox
    Friend WithEvents Btn_clear As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Tbx_commtime As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Btn_command As System.Windows.Forms.Button
    Friend WithEvents Btn_query As System.Windows.Forms.Button
    Friend WithEvents Btn_CommTimecancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Cbx_query As System.Windows.Forms.ComboBox
    Friend WithEvents Cbx_command As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Tbx_avecount As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Btn_cancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_trgmeas As System.Windows.Forms.Button
    Friend WithEvents Btn_meas As System.Windows.Forms.Button
    Friend WithEvents Btn_idn As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
