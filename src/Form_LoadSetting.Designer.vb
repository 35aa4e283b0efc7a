<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_LoadSetting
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_LoadSetting))
        Me.Tbx_IF = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Tb_passcode = New System.Windows.Forms.TextBox()
        Me.Btn_Exit = New System.Windows.Forms.Button()
        Me.Btn_Load = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Tbx_IF
        '
        resources.ApplyResources(Me.Tbx_IF, "Tbx_IF")
        Me.Tbx_IF.Name = "Tbx_IF"
        Me.Tbx_IF.ReadOnly = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Tb_passcode
        '
        resources.ApplyResources(Me.Tb_passcode, "Tb_passcode")
        Me.Tb_passcode.Name = "Tb_passcode"
        '
        'Btn_Exit
        '
        resources.ApplyResources(Me.Btn_Exit, "Btn_Exit")
        Me.Btn_Exit.Name = "Btn_Exit"
        Me.Btn_Exit.UseVisualStyleBackColor = True
        '
        'Btn_Load
        '
        Me.Btn_Load.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.Btn_Load, "Btn_Load")
        Me.Btn_Load.Name = "Btn_Load"
        Me.Btn_Load.UseVisualStyleBackColor = True
        '
        'Form_LoadSetting
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.Btn_Exit)
        Me.Controls.Add(Me.Btn_Load)
        Me.Controls.Add(Me.Tbx_IF)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Tb_passcode)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_LoadSetting"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Tbx_IF As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Tb_passcode As System.Windows.Forms.TextBox
    Friend WithEvents Btn_Exit As System.Windows.Forms.Button
    Friend WithEvents Btn_Load As System.Windows.Forms.Button
End Class
