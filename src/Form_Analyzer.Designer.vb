<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Analyzer
    Inherits System.Windows.Forms.Form

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Analyzer))
        Dim ChartArea7 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim ChartArea8 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim ChartArea9 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend3 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series13 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series14 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series15 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series16 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series17 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series18 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitAnalyzerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphSetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn_ANA_trig = New System.Windows.Forms.Button()
        Me.Btn_ANA_scale = New System.Windows.Forms.Button()
        Me.Tab_ANA = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Dgv_ANA = New System.Windows.Forms.DataGridView()
        Me.No = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Source = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Parameter1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Parameter2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Parameter3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Parameter4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Btn_ANA_set = New System.Windows.Forms.Button()
        Me.Btn_ANA_mode = New System.Windows.Forms.Button()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.Btn_ANA_save = New System.Windows.Forms.Button()
        Me.MenuStrip1.SuspendLayout()
        Me.Tab_ANA.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.Dgv_ANA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolToolStripMenuItem})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveAsToolStripMenuItem, Me.ExitAnalyzerToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        resources.ApplyResources(Me.FileToolStripMenuItem, "FileToolStripMenuItem")
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        resources.ApplyResources(Me.SaveAsToolStripMenuItem, "SaveAsToolStripMenuItem")
        '
        'ExitAnalyzerToolStripMenuItem
        '
        Me.ExitAnalyzerToolStripMenuItem.Name = "ExitAnalyzerToolStripMenuItem"
        resources.ApplyResources(Me.ExitAnalyzerToolStripMenuItem, "ExitAnalyzerToolStripMenuItem")
        '
        'ToolToolStripMenuItem
        '
        Me.ToolToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GraphSetToolStripMenuItem})
        Me.ToolToolStripMenuItem.Name = "ToolToolStripMenuItem"
        resources.ApplyResources(Me.ToolToolStripMenuItem, "ToolToolStripMenuItem")
        '
        'GraphSetToolStripMenuItem
        '
        Me.GraphSetToolStripMenuItem.Name = "GraphSetToolStripMenuItem"
        resources.ApplyResources(Me.GraphSetToolStripMenuItem, "GraphSetToolStripMenuItem")
        '
        'Btn_ANA_trig
        '
        Me.Btn_ANA_trig.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        resources.ApplyResources(Me.Btn_ANA_trig, "Btn_ANA_trig")
        Me.Btn_ANA_trig.Name = "Btn_ANA_trig"
        Me.Btn_ANA_trig.UseVisualStyleBackColor = False
        '
        'Btn_ANA_scale
        '
        resources.ApplyResources(Me.Btn_ANA_scale, "Btn_ANA_scale")
        Me.Btn_ANA_scale.Name = "Btn_ANA_scale"
        Me.Btn_ANA_scale.UseVisualStyleBackColor = True
        '
        'Tab_ANA
        '
        Me.Tab_ANA.Controls.Add(Me.TabPage1)
        Me.Tab_ANA.Controls.Add(Me.TabPage2)
        resources.ApplyResources(Me.Tab_ANA, "Tab_ANA")
        Me.Tab_ANA.Name = "Tab_ANA"
        Me.Tab_ANA.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Chart1)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Chart1
        '
        ChartArea7.AlignmentOrientation = System.Windows.Forms.DataVisualization.Charting.AreaAlignmentOrientations.None
        ChartArea7.AxisX.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
        ChartArea7.AxisX.IsLabelAutoFit = False
        ChartArea7.AxisX.LabelStyle.Font = New System.Drawing.Font("MS UI Gothic", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea7.AxisX.MajorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea7.AxisX.ScrollBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        ChartArea7.AxisX.ScrollBar.ButtonColor = System.Drawing.Color.Silver
        ChartArea7.AxisX.ScrollBar.LineColor = System.Drawing.Color.Black
        ChartArea7.AxisX.TitleFont = New System.Drawing.Font("MS UI Gothic", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea7.AxisX2.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
        ChartArea7.AxisX2.IsLabelAutoFit = False
        ChartArea7.AxisX2.LabelStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea7.AxisX2.TitleFont = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea7.AxisY.IsLabelAutoFit = False
        ChartArea7.AxisY.LabelStyle.Angle = -90
        ChartArea7.AxisY.LabelStyle.Font = New System.Drawing.Font("MS UI Gothic", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte), True)
        ChartArea7.AxisY.MajorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea7.AxisY.TitleFont = New System.Drawing.Font("MS UI Gothic", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea7.AxisY2.IsLabelAutoFit = False
        ChartArea7.AxisY2.LabelStyle.Angle = -90
        ChartArea7.AxisY2.LabelStyle.Font = New System.Drawing.Font("MS UI Gothic", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte), True)
        ChartArea7.AxisY2.MajorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.DashDot
        ChartArea7.AxisY2.TitleFont = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea7.CursorX.IsUserEnabled = True
        ChartArea7.CursorX.IsUserSelectionEnabled = True
        ChartArea7.InnerPlotPosition.Auto = False
        ChartArea7.InnerPlotPosition.Height = 82.0!
        ChartArea7.InnerPlotPosition.Width = 79.0!
        ChartArea7.InnerPlotPosition.X = 8.0!
        ChartArea7.InnerPlotPosition.Y = 3.0!
        ChartArea7.Name = "ChartArea1"
        ChartArea7.Position.Auto = False
        ChartArea7.Position.Height = 94.0!
        ChartArea7.Position.Width = 95.2!
        ChartArea7.Position.X = 4.8!
        ChartArea7.Position.Y = 3.0!
        ChartArea8.AlignmentOrientation = System.Windows.Forms.DataVisualization.Charting.AreaAlignmentOrientations.None
        ChartArea8.AxisX.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
        ChartArea8.AxisX.IsLabelAutoFit = False
        ChartArea8.AxisX.LabelStyle.Enabled = False
        ChartArea8.AxisX.LabelStyle.Font = New System.Drawing.Font("MS UI Gothic", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea8.AxisX.MajorGrid.Enabled = False
        ChartArea8.AxisX.MajorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea8.AxisX.MajorTickMark.Enabled = False
        ChartArea8.AxisX.ScrollBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        ChartArea8.AxisX.ScrollBar.ButtonColor = System.Drawing.Color.Silver
        ChartArea8.AxisX.ScrollBar.LineColor = System.Drawing.Color.Black
        ChartArea8.AxisX.TitleFont = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea8.AxisX2.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
        ChartArea8.AxisX2.IsLabelAutoFit = False
        ChartArea8.AxisX2.LabelStyle.Enabled = False
        ChartArea8.AxisX2.LabelStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea8.AxisX2.MajorGrid.Enabled = False
        ChartArea8.AxisX2.MajorTickMark.Enabled = False
        ChartArea8.AxisX2.TitleFont = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea8.AxisY.IsLabelAutoFit = False
        ChartArea8.AxisY.LabelStyle.Enabled = False
        ChartArea8.AxisY.LabelStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea8.AxisY.MajorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea8.AxisY.TitleFont = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ChartArea8.AxisY2.IsLabelAutoFit = False
        ChartArea8.AxisY2.LabelStyle.Enabled = False
        ChartArea8.AxisY2.LabelStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea8.AxisY2.MajorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.DashDotDot
        ChartArea8.AxisY2.TitleFont = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ChartArea8.BackColor = System.Drawing.Color.Transparent
        ChartArea8.BorderColor = System.Drawing.Color.Transparent
        ChartArea8.InnerPlotPosition.Auto = False
        ChartArea8.InnerPlotPosition.Height = 82.0!
        ChartArea8.InnerPlotPosition.Width = 79.0!
        ChartArea8.InnerPlotPosition.X = 8.0!
        ChartArea8.InnerPlotPosition.Y = 3.0!
        ChartArea8.Name = "ChartArea2"
        ChartArea8.Position.Auto = False
        ChartArea8.Position.Height = 94.0!
        ChartArea8.Position.Width = 95.2!
        ChartArea8.Position.X = 4.8!
        ChartArea8.Position.Y = 3.0!
        ChartArea9.AlignmentOrientation = System.Windows.Forms.DataVisualization.Charting.AreaAlignmentOrientations.None
        ChartArea9.AxisX.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
        ChartArea9.AxisX.IsLabelAutoFit = False
        ChartArea9.AxisX.LabelStyle.Enabled = False
        ChartArea9.AxisX.LabelStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea9.AxisX.LineWidth = 0
        ChartArea9.AxisX.MajorGrid.Enabled = False
        ChartArea9.AxisX.MajorTickMark.Enabled = False
        ChartArea9.AxisX.ScrollBar.Enabled = False
        ChartArea9.AxisX.TitleFont = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea9.AxisX2.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
        ChartArea9.AxisX2.IsLabelAutoFit = False
        ChartArea9.AxisX2.LabelStyle.Enabled = False
        ChartArea9.AxisX2.LabelStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea9.AxisX2.MajorGrid.Enabled = False
        ChartArea9.AxisX2.MajorTickMark.Enabled = False
        ChartArea9.AxisX2.TitleFont = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea9.AxisY.IsLabelAutoFit = False
        ChartArea9.AxisY.LabelStyle.Angle = -90
        ChartArea9.AxisY.LabelStyle.Font = New System.Drawing.Font("MS UI Gothic", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte), True)
        ChartArea9.AxisY.MajorGrid.Enabled = False
        ChartArea9.AxisY.TitleFont = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea9.AxisY2.IsLabelAutoFit = False
        ChartArea9.AxisY2.LabelStyle.Angle = -90
        ChartArea9.AxisY2.LabelStyle.Font = New System.Drawing.Font("MS UI Gothic", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte), True)
        ChartArea9.AxisY2.MajorGrid.Enabled = False
        ChartArea9.AxisY2.TitleFont = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea9.BackColor = System.Drawing.Color.Transparent
        ChartArea9.BorderColor = System.Drawing.Color.Transparent
        ChartArea9.InnerPlotPosition.Auto = False
        ChartArea9.InnerPlotPosition.Height = 82.0!
        ChartArea9.InnerPlotPosition.Width = 86.0!
        ChartArea9.InnerPlotPosition.X = 8.0!
        ChartArea9.InnerPlotPosition.Y = 3.0!
        ChartArea9.Name = "ChartArea3"
        ChartArea9.Position.Auto = False
        ChartArea9.Position.Height = 94.0!
        ChartArea9.Position.Width = 98.0!
        ChartArea9.Position.Y = 3.0!
        Me.Chart1.ChartAreas.Add(ChartArea7)
        Me.Chart1.ChartAreas.Add(ChartArea8)
        Me.Chart1.ChartAreas.Add(ChartArea9)
        Legend3.AutoFitMinFontSize = 10
        Legend3.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend3.Font = New System.Drawing.Font("MS UI Gothic", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Legend3.IsTextAutoFit = False
        Legend3.Name = "Legend1"
        Legend3.TitleFont = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chart1.Legends.Add(Legend3)
        resources.ApplyResources(Me.Chart1, "Chart1")
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.None
        Me.Chart1.PaletteCustomColors = New System.Drawing.Color() {System.Drawing.Color.Blue, System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))}
        Series13.ChartArea = "ChartArea2"
        Series13.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series13.Color = System.Drawing.Color.Yellow
        Series13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Series13.Legend = "Legend1"
        Series13.Name = "Series3"
        Series14.ChartArea = "ChartArea1"
        Series14.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series14.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Series14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Series14.Legend = "Legend1"
        Series14.Name = "Series1"
        Series15.ChartArea = "ChartArea1"
        Series15.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series15.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Series15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Series15.Legend = "Legend1"
        Series15.Name = "Series2"
        Series15.YAxisType = System.Windows.Forms.DataVisualization.Charting.AxisType.Secondary
        Series16.ChartArea = "ChartArea2"
        Series16.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series16.Color = System.Drawing.Color.Cyan
        Series16.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Series16.Legend = "Legend1"
        Series16.Name = "Series4"
        Series16.YAxisType = System.Windows.Forms.DataVisualization.Charting.AxisType.Secondary
        Series17.BorderColor = System.Drawing.Color.Transparent
        Series17.ChartArea = "ChartArea3"
        Series17.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series17.Color = System.Drawing.Color.Transparent
        Series17.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Series17.IsVisibleInLegend = False
        Series17.Legend = "Legend1"
        Series17.Name = "Series5"
        Series18.BorderColor = System.Drawing.Color.Transparent
        Series18.ChartArea = "ChartArea3"
        Series18.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series18.Color = System.Drawing.Color.Transparent
        Series18.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Series18.IsVisibleInLegend = False
        Series18.Legend = "Legend1"
        Series18.Name = "Series6"
        Series18.YAxisType = System.Windows.Forms.DataVisualization.Charting.AxisType.Secondary
        Me.Chart1.Series.Add(Series13)
        Me.Chart1.Series.Add(Series14)
        Me.Chart1.Series.Add(Series15)
        Me.Chart1.Series.Add(Series16)
        Me.Chart1.Series.Add(Series17)
        Me.Chart1.Series.Add(Series18)
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Dgv_ANA)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Dgv_ANA
        '
        Me.Dgv_ANA.AllowUserToAddRows = False
        Me.Dgv_ANA.AllowUserToDeleteRows = False
        Me.Dgv_ANA.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv_ANA.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.No, Me.Source, Me.Parameter1, Me.Parameter2, Me.Parameter3, Me.Parameter4})
        resources.ApplyResources(Me.Dgv_ANA, "Dgv_ANA")
        Me.Dgv_ANA.Name = "Dgv_ANA"
        Me.Dgv_ANA.ReadOnly = True
        Me.Dgv_ANA.RowHeadersVisible = False
        Me.Dgv_ANA.RowTemplate.Height = 21
        Me.Dgv_ANA.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'No
        '
        resources.ApplyResources(Me.No, "No")
        Me.No.Name = "No"
        Me.No.ReadOnly = True
        Me.No.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Source
        '
        resources.ApplyResources(Me.Source, "Source")
        Me.Source.Name = "Source"
        Me.Source.ReadOnly = True
        Me.Source.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Parameter1
        '
        resources.ApplyResources(Me.Parameter1, "Parameter1")
        Me.Parameter1.Name = "Parameter1"
        Me.Parameter1.ReadOnly = True
        '
        'Parameter2
        '
        resources.ApplyResources(Me.Parameter2, "Parameter2")
        Me.Parameter2.Name = "Parameter2"
        Me.Parameter2.ReadOnly = True
        '
        'Parameter3
        '
        resources.ApplyResources(Me.Parameter3, "Parameter3")
        Me.Parameter3.Name = "Parameter3"
        Me.Parameter3.ReadOnly = True
        '
        'Parameter4
        '
        resources.ApplyResources(Me.Parameter4, "Parameter4")
        Me.Parameter4.Name = "Parameter4"
        Me.Parameter4.ReadOnly = True
        '
        'Btn_ANA_set
        '
        resources.ApplyResources(Me.Btn_ANA_set, "Btn_ANA_set")
        Me.Btn_ANA_set.Name = "Btn_ANA_set"
        Me.Btn_ANA_set.UseVisualStyleBackColor = True
        '
        'Btn_ANA_mode
        '
        resources.ApplyResources(Me.Btn_ANA_mode, "Btn_ANA_mode")
        Me.Btn_ANA_mode.Name = "Btn_ANA_mode"
        Me.Btn_ANA_mode.UseVisualStyleBackColor = True
        '
        'SaveFileDialog
        '
        resources.ApplyResources(Me.SaveFileDialog, "SaveFileDialog")
        '
        'Btn_ANA_save
        '
        resources.ApplyResources(Me.Btn_ANA_save, "Btn_ANA_save")
        Me.Btn_ANA_save.Name = "Btn_ANA_save"
        Me.Btn_ANA_save.UseVisualStyleBackColor = True
        '
        'Form_Analyzer
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.Btn_ANA_save)
        Me.Controls.Add(Me.Btn_ANA_set)
        Me.Controls.Add(Me.Btn_ANA_mode)
        Me.Controls.Add(Me.Tab_ANA)
        Me.Controls.Add(Me.Btn_ANA_scale)
        Me.Controls.Add(Me.Btn_ANA_trig)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Analyzer"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Tab_ANA.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.Dgv_ANA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Btn_ANA_trig As System.Windows.Forms.Button
    Friend WithEvents Btn_ANA_scale As System.Windows.Forms.Button
    Friend WithEvents Tab_ANA As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Dgv_ANA As System.Windows.Forms.DataGridView
    Friend WithEvents Btn_ANA_set As System.Windows.Forms.Button
    Friend WithEvents Btn_ANA_mode As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Btn_ANA_save As System.Windows.Forms.Button
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphSetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitAnalyzerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents No As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Source As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Parameter1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Parameter2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Parameter3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Parameter4 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
