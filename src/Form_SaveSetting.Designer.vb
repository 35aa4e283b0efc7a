<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_SaveSetting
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_SaveSetting))
        Me.Btn_Save = New System.Windows.Forms.Button()
        Me.Btn_Exit = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.DgvPanel3 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DgvPanel2 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DgvPanel1 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DgvPanel0 = New System.Windows.Forms.DataGridView()
        Me.NO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Cb_savepanelsavedata = New System.Windows.Forms.CheckBox()
        Me.ComboBox33 = New System.Windows.Forms.ComboBox()
        Me.ComboBox34 = New System.Windows.Forms.ComboBox()
        Me.ComboBox35 = New System.Windows.Forms.ComboBox()
        Me.ComboBox36 = New System.Windows.Forms.ComboBox()
        Me.ComboBox37 = New System.Windows.Forms.ComboBox()
        Me.ComboBox38 = New System.Windows.Forms.ComboBox()
        Me.ComboBox39 = New System.Windows.Forms.ComboBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.ComboBox40 = New System.Windows.Forms.ComboBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.ComboBox41 = New System.Windows.Forms.ComboBox()
        Me.ComboBox42 = New System.Windows.Forms.ComboBox()
        Me.ComboBox43 = New System.Windows.Forms.ComboBox()
        Me.ComboBox44 = New System.Windows.Forms.ComboBox()
        Me.ComboBox45 = New System.Windows.Forms.ComboBox()
        Me.ComboBox46 = New System.Windows.Forms.ComboBox()
        Me.ComboBox47 = New System.Windows.Forms.ComboBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.ComboBox48 = New System.Windows.Forms.ComboBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.ComboBox49 = New System.Windows.Forms.ComboBox()
        Me.ComboBox50 = New System.Windows.Forms.ComboBox()
        Me.ComboBox51 = New System.Windows.Forms.ComboBox()
        Me.ComboBox52 = New System.Windows.Forms.ComboBox()
        Me.ComboBox53 = New System.Windows.Forms.ComboBox()
        Me.ComboBox54 = New System.Windows.Forms.ComboBox()
        Me.ComboBox55 = New System.Windows.Forms.ComboBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.ComboBox56 = New System.Windows.Forms.ComboBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.ComboBox57 = New System.Windows.Forms.ComboBox()
        Me.ComboBox58 = New System.Windows.Forms.ComboBox()
        Me.ComboBox59 = New System.Windows.Forms.ComboBox()
        Me.ComboBox60 = New System.Windows.Forms.ComboBox()
        Me.ComboBox61 = New System.Windows.Forms.ComboBox()
        Me.ComboBox62 = New System.Windows.Forms.ComboBox()
        Me.ComboBox63 = New System.Windows.Forms.ComboBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.ComboBox64 = New System.Windows.Forms.ComboBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Tbx_IF = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox3.SuspendLayout()
        CType(Me.DgvPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DgvPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DgvPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DgvPanel0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Btn_Save
        '
        Me.Btn_Save.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.Btn_Save, "Btn_Save")
        Me.Btn_Save.Name = "Btn_Save"
        Me.Btn_Save.UseVisualStyleBackColor = True
        '
        'Btn_Exit
        '
        resources.ApplyResources(Me.Btn_Exit, "Btn_Exit")
        Me.Btn_Exit.Name = "Btn_Exit"
        Me.Btn_Exit.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.DgvPanel3)
        Me.GroupBox3.Controls.Add(Me.DgvPanel2)
        Me.GroupBox3.Controls.Add(Me.DgvPanel1)
        Me.GroupBox3.Controls.Add(Me.DgvPanel0)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Cb_savepanelsavedata)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'DgvPanel3
        '
        Me.DgvPanel3.AllowUserToAddRows = False
        Me.DgvPanel3.AllowUserToDeleteRows = False
        Me.DgvPanel3.AllowUserToResizeColumns = False
        Me.DgvPanel3.AllowUserToResizeRows = False
        Me.DgvPanel3.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DgvPanel3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvPanel3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3})
        resources.ApplyResources(Me.DgvPanel3, "DgvPanel3")
        Me.DgvPanel3.Name = "DgvPanel3"
        Me.DgvPanel3.RowTemplate.Height = 21
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        resources.ApplyResources(Me.DataGridViewTextBoxColumn3, "DataGridViewTextBoxColumn3")
        Me.DataGridViewTextBoxColumn3.MaxInputLength = 3
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DgvPanel2
        '
        Me.DgvPanel2.AllowUserToAddRows = False
        Me.DgvPanel2.AllowUserToDeleteRows = False
        Me.DgvPanel2.AllowUserToResizeColumns = False
        Me.DgvPanel2.AllowUserToResizeRows = False
        Me.DgvPanel2.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DgvPanel2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvPanel2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2})
        resources.ApplyResources(Me.DgvPanel2, "DgvPanel2")
        Me.DgvPanel2.Name = "DgvPanel2"
        Me.DgvPanel2.RowTemplate.Height = 21
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        resources.ApplyResources(Me.DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2")
        Me.DataGridViewTextBoxColumn2.MaxInputLength = 3
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DgvPanel1
        '
        Me.DgvPanel1.AllowUserToAddRows = False
        Me.DgvPanel1.AllowUserToDeleteRows = False
        Me.DgvPanel1.AllowUserToResizeColumns = False
        Me.DgvPanel1.AllowUserToResizeRows = False
        Me.DgvPanel1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DgvPanel1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvPanel1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1})
        resources.ApplyResources(Me.DgvPanel1, "DgvPanel1")
        Me.DgvPanel1.Name = "DgvPanel1"
        Me.DgvPanel1.RowTemplate.Height = 21
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        resources.ApplyResources(Me.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        Me.DataGridViewTextBoxColumn1.MaxInputLength = 3
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DgvPanel0
        '
        Me.DgvPanel0.AllowUserToAddRows = False
        Me.DgvPanel0.AllowUserToDeleteRows = False
        Me.DgvPanel0.AllowUserToResizeColumns = False
        Me.DgvPanel0.AllowUserToResizeRows = False
        Me.DgvPanel0.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DgvPanel0.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvPanel0.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NO})
        resources.ApplyResources(Me.DgvPanel0, "DgvPanel0")
        Me.DgvPanel0.Name = "DgvPanel0"
        Me.DgvPanel0.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DgvPanel0.RowTemplate.Height = 21
        '
        'NO
        '
        Me.NO.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        resources.ApplyResources(Me.NO, "NO")
        Me.NO.MaxInputLength = 3
        Me.NO.Name = "NO"
        Me.NO.ReadOnly = True
        Me.NO.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.NO.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Cb_savepanelsavedata
        '
        resources.ApplyResources(Me.Cb_savepanelsavedata, "Cb_savepanelsavedata")
        Me.Cb_savepanelsavedata.Checked = True
        Me.Cb_savepanelsavedata.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Cb_savepanelsavedata.Name = "Cb_savepanelsavedata"
        Me.Cb_savepanelsavedata.UseVisualStyleBackColor = True
        '
        'ComboBox33
        '
        Me.ComboBox33.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox33.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox33, "ComboBox33")
        Me.ComboBox33.Name = "ComboBox33"
        '
        'ComboBox34
        '
        Me.ComboBox34.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox34.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox34, "ComboBox34")
        Me.ComboBox34.Name = "ComboBox34"
        '
        'ComboBox35
        '
        Me.ComboBox35.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox35.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox35, "ComboBox35")
        Me.ComboBox35.Name = "ComboBox35"
        '
        'ComboBox36
        '
        Me.ComboBox36.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox36.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox36, "ComboBox36")
        Me.ComboBox36.Name = "ComboBox36"
        '
        'ComboBox37
        '
        Me.ComboBox37.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox37.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox37, "ComboBox37")
        Me.ComboBox37.Name = "ComboBox37"
        '
        'ComboBox38
        '
        Me.ComboBox38.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox38.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox38, "ComboBox38")
        Me.ComboBox38.Name = "ComboBox38"
        '
        'ComboBox39
        '
        Me.ComboBox39.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox39.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox39, "ComboBox39")
        Me.ComboBox39.Name = "ComboBox39"
        '
        'Label43
        '
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.Name = "Label43"
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.Name = "Label44"
        '
        'Label45
        '
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.Name = "Label45"
        '
        'Label46
        '
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.Name = "Label46"
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.Name = "Label47"
        '
        'Label48
        '
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.Name = "Label48"
        '
        'Label49
        '
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.Name = "Label49"
        '
        'ComboBox40
        '
        Me.ComboBox40.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox40.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox40, "ComboBox40")
        Me.ComboBox40.Name = "ComboBox40"
        '
        'Label50
        '
        resources.ApplyResources(Me.Label50, "Label50")
        Me.Label50.Name = "Label50"
        '
        'Label51
        '
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.Name = "Label51"
        '
        'Label52
        '
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.Name = "Label52"
        '
        'ComboBox41
        '
        Me.ComboBox41.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox41.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox41, "ComboBox41")
        Me.ComboBox41.Name = "ComboBox41"
        '
        'ComboBox42
        '
        Me.ComboBox42.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox42.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox42, "ComboBox42")
        Me.ComboBox42.Name = "ComboBox42"
        '
        'ComboBox43
        '
        Me.ComboBox43.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox43.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox43, "ComboBox43")
        Me.ComboBox43.Name = "ComboBox43"
        '
        'ComboBox44
        '
        Me.ComboBox44.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox44.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox44, "ComboBox44")
        Me.ComboBox44.Name = "ComboBox44"
        '
        'ComboBox45
        '
        Me.ComboBox45.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox45.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox45, "ComboBox45")
        Me.ComboBox45.Name = "ComboBox45"
        '
        'ComboBox46
        '
        Me.ComboBox46.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox46.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox46, "ComboBox46")
        Me.ComboBox46.Name = "ComboBox46"
        '
        'ComboBox47
        '
        Me.ComboBox47.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox47.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox47, "ComboBox47")
        Me.ComboBox47.Name = "ComboBox47"
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.Name = "Label53"
        '
        'Label54
        '
        resources.ApplyResources(Me.Label54, "Label54")
        Me.Label54.Name = "Label54"
        '
        'Label55
        '
        resources.ApplyResources(Me.Label55, "Label55")
        Me.Label55.Name = "Label55"
        '
        'Label56
        '
        resources.ApplyResources(Me.Label56, "Label56")
        Me.Label56.Name = "Label56"
        '
        'Label57
        '
        resources.ApplyResources(Me.Label57, "Label57")
        Me.Label57.Name = "Label57"
        '
        'Label58
        '
        resources.ApplyResources(Me.Label58, "Label58")
        Me.Label58.Name = "Label58"
        '
        'Label59
        '
        resources.ApplyResources(Me.Label59, "Label59")
        Me.Label59.Name = "Label59"
        '
        'ComboBox48
        '
        Me.ComboBox48.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox48.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox48, "ComboBox48")
        Me.ComboBox48.Name = "ComboBox48"
        '
        'Label60
        '
        resources.ApplyResources(Me.Label60, "Label60")
        Me.Label60.Name = "Label60"
        '
        'Label61
        '
        resources.ApplyResources(Me.Label61, "Label61")
        Me.Label61.Name = "Label61"
        '
        'Label62
        '
        resources.ApplyResources(Me.Label62, "Label62")
        Me.Label62.Name = "Label62"
        '
        'ComboBox49
        '
        Me.ComboBox49.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox49.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox49, "ComboBox49")
        Me.ComboBox49.Name = "ComboBox49"
        '
        'ComboBox50
        '
        Me.ComboBox50.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox50.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox50, "ComboBox50")
        Me.ComboBox50.Name = "ComboBox50"
        '
        'ComboBox51
        '
        Me.ComboBox51.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox51.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox51, "ComboBox51")
        Me.ComboBox51.Name = "ComboBox51"
        '
        'ComboBox52
        '
        Me.ComboBox52.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox52.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox52, "ComboBox52")
        Me.ComboBox52.Name = "ComboBox52"
        '
        'ComboBox53
        '
        Me.ComboBox53.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox53.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox53, "ComboBox53")
        Me.ComboBox53.Name = "ComboBox53"
        '
        'ComboBox54
        '
        Me.ComboBox54.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox54.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox54, "ComboBox54")
        Me.ComboBox54.Name = "ComboBox54"
        '
        'ComboBox55
        '
        Me.ComboBox55.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox55.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox55, "ComboBox55")
        Me.ComboBox55.Name = "ComboBox55"
        '
        'Label63
        '
        resources.ApplyResources(Me.Label63, "Label63")
        Me.Label63.Name = "Label63"
        '
        'Label64
        '
        resources.ApplyResources(Me.Label64, "Label64")
        Me.Label64.Name = "Label64"
        '
        'Label65
        '
        resources.ApplyResources(Me.Label65, "Label65")
        Me.Label65.Name = "Label65"
        '
        'Label66
        '
        resources.ApplyResources(Me.Label66, "Label66")
        Me.Label66.Name = "Label66"
        '
        'Label67
        '
        resources.ApplyResources(Me.Label67, "Label67")
        Me.Label67.Name = "Label67"
        '
        'Label68
        '
        resources.ApplyResources(Me.Label68, "Label68")
        Me.Label68.Name = "Label68"
        '
        'Label69
        '
        resources.ApplyResources(Me.Label69, "Label69")
        Me.Label69.Name = "Label69"
        '
        'ComboBox56
        '
        Me.ComboBox56.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox56.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox56, "ComboBox56")
        Me.ComboBox56.Name = "ComboBox56"
        '
        'Label70
        '
        resources.ApplyResources(Me.Label70, "Label70")
        Me.Label70.Name = "Label70"
        '
        'Label71
        '
        resources.ApplyResources(Me.Label71, "Label71")
        Me.Label71.Name = "Label71"
        '
        'Label72
        '
        resources.ApplyResources(Me.Label72, "Label72")
        Me.Label72.Name = "Label72"
        '
        'ComboBox57
        '
        Me.ComboBox57.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox57.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox57, "ComboBox57")
        Me.ComboBox57.Name = "ComboBox57"
        '
        'ComboBox58
        '
        Me.ComboBox58.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox58.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox58, "ComboBox58")
        Me.ComboBox58.Name = "ComboBox58"
        '
        'ComboBox59
        '
        Me.ComboBox59.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox59.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox59, "ComboBox59")
        Me.ComboBox59.Name = "ComboBox59"
        '
        'ComboBox60
        '
        Me.ComboBox60.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox60.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox60, "ComboBox60")
        Me.ComboBox60.Name = "ComboBox60"
        '
        'ComboBox61
        '
        Me.ComboBox61.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox61.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox61, "ComboBox61")
        Me.ComboBox61.Name = "ComboBox61"
        '
        'ComboBox62
        '
        Me.ComboBox62.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox62.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox62, "ComboBox62")
        Me.ComboBox62.Name = "ComboBox62"
        '
        'ComboBox63
        '
        Me.ComboBox63.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox63.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox63, "ComboBox63")
        Me.ComboBox63.Name = "ComboBox63"
        '
        'Label73
        '
        resources.ApplyResources(Me.Label73, "Label73")
        Me.Label73.Name = "Label73"
        '
        'Label74
        '
        resources.ApplyResources(Me.Label74, "Label74")
        Me.Label74.Name = "Label74"
        '
        'Label75
        '
        resources.ApplyResources(Me.Label75, "Label75")
        Me.Label75.Name = "Label75"
        '
        'Label76
        '
        resources.ApplyResources(Me.Label76, "Label76")
        Me.Label76.Name = "Label76"
        '
        'Label77
        '
        resources.ApplyResources(Me.Label77, "Label77")
        Me.Label77.Name = "Label77"
        '
        'Label78
        '
        resources.ApplyResources(Me.Label78, "Label78")
        Me.Label78.Name = "Label78"
        '
        'Label79
        '
        resources.ApplyResources(Me.Label79, "Label79")
        Me.Label79.Name = "Label79"
        '
        'ComboBox64
        '
        Me.ComboBox64.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox64.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox64, "ComboBox64")
        Me.ComboBox64.Name = "ComboBox64"
        '
        'Label80
        '
        resources.ApplyResources(Me.Label80, "Label80")
        Me.Label80.Name = "Label80"
        '
        'Label81
        '
        resources.ApplyResources(Me.Label81, "Label81")
        Me.Label81.Name = "Label81"
        '
        'Label82
        '
        resources.ApplyResources(Me.Label82, "Label82")
        Me.Label82.Name = "Label82"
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
        'Form_SaveSetting
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.Tbx_IF)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Btn_Exit)
        Me.Controls.Add(Me.Btn_Save)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_SaveSetting"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.DgvPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgvPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgvPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgvPanel0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Btn_Save As System.Windows.Forms.Button
    Friend WithEvents Btn_Exit As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Cb_savepanelsavedata As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox33 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox34 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox35 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox36 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox37 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox38 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox39 As System.Windows.Forms.ComboBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents ComboBox40 As System.Windows.Forms.ComboBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents ComboBox41 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox42 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox43 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox44 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox45 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox46 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox47 As System.Windows.Forms.ComboBox
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents ComboBox48 As System.Windows.Forms.ComboBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents ComboBox49 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox50 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox51 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox52 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox53 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox54 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox55 As System.Windows.Forms.ComboBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents ComboBox56 As System.Windows.Forms.ComboBox
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents ComboBox57 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox58 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox59 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox60 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox61 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox62 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox63 As System.Windows.Forms.ComboBox
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents ComboBox64 As System.Windows.Forms.ComboBox
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents DgvPanel3 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DgvPanel2 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DgvPanel1 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DgvPanel0 As System.Windows.Forms.DataGridView
    Friend WithEvents NO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tbx_IF As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
