<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ResultForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ResultForm))
        Dim ChartArea5 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend5 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series5 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend2 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea3 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend3 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.SpeichernToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveAllToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.DruckenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.KopierenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.ReportRichTextBox = New System.Windows.Forms.RichTextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ResultComboBox = New System.Windows.Forms.ComboBox()
        Me.CompartmentsCheckedListBox = New System.Windows.Forms.CheckedListBox()
        Me.OutputComboBox = New System.Windows.Forms.ComboBox()
        Me.ResultChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.MackayIIIDataGridView = New System.Windows.Forms.DataGridView()
        Me.TimeLabel = New System.Windows.Forms.Label()
        Me.TimePointComboBox = New System.Windows.Forms.ComboBox()
        Me.ResultPieChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.ResultTabControl = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.EmissionCheckedListBox = New System.Windows.Forms.CheckedListBox()
        Me.EmissionTextBox = New System.Windows.Forms.TextBox()
        Me.EmissionComboBox = New System.Windows.Forms.ComboBox()
        Me.EmissionChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.InfoLossTextBox = New System.Windows.Forms.TextBox()
        Me.LossComboBox = New System.Windows.Forms.ComboBox()
        Me.DegCheckedListBox = New System.Windows.Forms.CheckedListBox()
        Me.DegComboBox = New System.Windows.Forms.ComboBox()
        Me.DegChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.CancButton = New System.Windows.Forms.Button()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.ToolStrip1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.ResultChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        CType(Me.MackayIIIDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResultPieChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ResultTabControl.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.EmissionChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        CType(Me.DegChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SpeichernToolStripButton, Me.SaveAllToolStripButton1, Me.DruckenToolStripButton, Me.toolStripSeparator, Me.KopierenToolStripButton, Me.toolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(947, 27)
        Me.ToolStrip1.TabIndex = 19
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'SpeichernToolStripButton
        '
        Me.SpeichernToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SpeichernToolStripButton.Image = CType(resources.GetObject("SpeichernToolStripButton.Image"), System.Drawing.Image)
        Me.SpeichernToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SpeichernToolStripButton.Name = "SpeichernToolStripButton"
        Me.SpeichernToolStripButton.Size = New System.Drawing.Size(24, 24)
        Me.SpeichernToolStripButton.Text = "&Save"
        '
        'SaveAllToolStripButton1
        '
        Me.SaveAllToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveAllToolStripButton1.Image = CType(resources.GetObject("SaveAllToolStripButton1.Image"), System.Drawing.Image)
        Me.SaveAllToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveAllToolStripButton1.Name = "SaveAllToolStripButton1"
        Me.SaveAllToolStripButton1.Size = New System.Drawing.Size(24, 24)
        Me.SaveAllToolStripButton1.Text = "Save All"
        '
        'DruckenToolStripButton
        '
        Me.DruckenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DruckenToolStripButton.Image = CType(resources.GetObject("DruckenToolStripButton.Image"), System.Drawing.Image)
        Me.DruckenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DruckenToolStripButton.Name = "DruckenToolStripButton"
        Me.DruckenToolStripButton.Size = New System.Drawing.Size(24, 24)
        Me.DruckenToolStripButton.Text = "&Print"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 27)
        '
        'KopierenToolStripButton
        '
        Me.KopierenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.KopierenToolStripButton.Image = CType(resources.GetObject("KopierenToolStripButton.Image"), System.Drawing.Image)
        Me.KopierenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.KopierenToolStripButton.Name = "KopierenToolStripButton"
        Me.KopierenToolStripButton.Size = New System.Drawing.Size(24, 24)
        Me.KopierenToolStripButton.Text = "&Copy"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.ReportRichTextBox)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage3.Size = New System.Drawing.Size(917, 491)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Report"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'ReportRichTextBox
        '
        Me.ReportRichTextBox.BackColor = System.Drawing.Color.White
        Me.ReportRichTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReportRichTextBox.Location = New System.Drawing.Point(2, 2)
        Me.ReportRichTextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.ReportRichTextBox.Name = "ReportRichTextBox"
        Me.ReportRichTextBox.ReadOnly = True
        Me.ReportRichTextBox.Size = New System.Drawing.Size(913, 487)
        Me.ReportRichTextBox.TabIndex = 3
        Me.ReportRichTextBox.Text = ""
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ResultComboBox)
        Me.TabPage2.Controls.Add(Me.CompartmentsCheckedListBox)
        Me.TabPage2.Controls.Add(Me.OutputComboBox)
        Me.TabPage2.Controls.Add(Me.ResultChart)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage2.Size = New System.Drawing.Size(917, 491)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "ResultChart"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ResultComboBox
        '
        Me.ResultComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ResultComboBox.FormattingEnabled = True
        Me.ResultComboBox.Location = New System.Drawing.Point(780, 54)
        Me.ResultComboBox.Name = "ResultComboBox"
        Me.ResultComboBox.Size = New System.Drawing.Size(112, 21)
        Me.ResultComboBox.TabIndex = 31
        '
        'CompartmentsCheckedListBox
        '
        Me.CompartmentsCheckedListBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CompartmentsCheckedListBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CompartmentsCheckedListBox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CompartmentsCheckedListBox.FormattingEnabled = True
        Me.CompartmentsCheckedListBox.Location = New System.Drawing.Point(726, 383)
        Me.CompartmentsCheckedListBox.Name = "CompartmentsCheckedListBox"
        Me.CompartmentsCheckedListBox.Size = New System.Drawing.Size(176, 102)
        Me.CompartmentsCheckedListBox.TabIndex = 30
        '
        'OutputComboBox
        '
        Me.OutputComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OutputComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.OutputComboBox.FormattingEnabled = True
        Me.OutputComboBox.Location = New System.Drawing.Point(780, 16)
        Me.OutputComboBox.Name = "OutputComboBox"
        Me.OutputComboBox.Size = New System.Drawing.Size(112, 21)
        Me.OutputComboBox.TabIndex = 29
        '
        'ResultChart
        '
        Me.ResultChart.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ChartArea5.Name = "ChartArea1"
        ChartArea5.Position.Auto = False
        ChartArea5.Position.Height = 90.0!
        ChartArea5.Position.Width = 75.0!
        Me.ResultChart.ChartAreas.Add(ChartArea5)
        Legend5.Name = "Legend1"
        Me.ResultChart.Legends.Add(Legend5)
        Me.ResultChart.Location = New System.Drawing.Point(4, 16)
        Me.ResultChart.Margin = New System.Windows.Forms.Padding(2)
        Me.ResultChart.Name = "ResultChart"
        Series5.ChartArea = "ChartArea1"
        Series5.Legend = "Legend1"
        Series5.Name = "Series1"
        Me.ResultChart.Series.Add(Series5)
        Me.ResultChart.Size = New System.Drawing.Size(763, 473)
        Me.ResultChart.TabIndex = 3
        Me.ResultChart.Text = "Chart1"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.MackayIIIDataGridView)
        Me.TabPage1.Controls.Add(Me.TimeLabel)
        Me.TabPage1.Controls.Add(Me.TimePointComboBox)
        Me.TabPage1.Controls.Add(Me.ResultPieChart)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage1.Size = New System.Drawing.Size(917, 491)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "PieChart"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'MackayIIIDataGridView
        '
        Me.MackayIIIDataGridView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MackayIIIDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.MackayIIIDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.MackayIIIDataGridView.Location = New System.Drawing.Point(20, 398)
        Me.MackayIIIDataGridView.Name = "MackayIIIDataGridView"
        Me.MackayIIIDataGridView.Size = New System.Drawing.Size(875, 78)
        Me.MackayIIIDataGridView.TabIndex = 36
        '
        'TimeLabel
        '
        Me.TimeLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TimeLabel.AutoSize = True
        Me.TimeLabel.Location = New System.Drawing.Point(852, 25)
        Me.TimeLabel.Name = "TimeLabel"
        Me.TimeLabel.Size = New System.Drawing.Size(32, 13)
        Me.TimeLabel.TabIndex = 33
        Me.TimeLabel.Text = "years"
        '
        'TimePointComboBox
        '
        Me.TimePointComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TimePointComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TimePointComboBox.FormattingEnabled = True
        Me.TimePointComboBox.Location = New System.Drawing.Point(770, 22)
        Me.TimePointComboBox.Name = "TimePointComboBox"
        Me.TimePointComboBox.Size = New System.Drawing.Size(76, 21)
        Me.TimePointComboBox.TabIndex = 32
        '
        'ResultPieChart
        '
        Me.ResultPieChart.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ChartArea1.Name = "ChartArea1"
        Me.ResultPieChart.ChartAreas.Add(ChartArea1)
        Legend1.Name = "Legend1"
        Me.ResultPieChart.Legends.Add(Legend1)
        Me.ResultPieChart.Location = New System.Drawing.Point(27, 22)
        Me.ResultPieChart.Margin = New System.Windows.Forms.Padding(2)
        Me.ResultPieChart.Name = "ResultPieChart"
        Series1.ChartArea = "ChartArea1"
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Me.ResultPieChart.Series.Add(Series1)
        Me.ResultPieChart.Size = New System.Drawing.Size(738, 371)
        Me.ResultPieChart.TabIndex = 29
        Me.ResultPieChart.Text = "Chart"
        '
        'ResultTabControl
        '
        Me.ResultTabControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultTabControl.Controls.Add(Me.TabPage4)
        Me.ResultTabControl.Controls.Add(Me.TabPage1)
        Me.ResultTabControl.Controls.Add(Me.TabPage2)
        Me.ResultTabControl.Controls.Add(Me.TabPage5)
        Me.ResultTabControl.Controls.Add(Me.TabPage3)
        Me.ResultTabControl.Location = New System.Drawing.Point(11, 41)
        Me.ResultTabControl.Margin = New System.Windows.Forms.Padding(2)
        Me.ResultTabControl.Name = "ResultTabControl"
        Me.ResultTabControl.SelectedIndex = 0
        Me.ResultTabControl.Size = New System.Drawing.Size(925, 517)
        Me.ResultTabControl.TabIndex = 27
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.EmissionCheckedListBox)
        Me.TabPage4.Controls.Add(Me.EmissionTextBox)
        Me.TabPage4.Controls.Add(Me.EmissionComboBox)
        Me.TabPage4.Controls.Add(Me.EmissionChart)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(917, 491)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "EmissionChart"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'EmissionCheckedListBox
        '
        Me.EmissionCheckedListBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EmissionCheckedListBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.EmissionCheckedListBox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmissionCheckedListBox.FormattingEnabled = True
        Me.EmissionCheckedListBox.Location = New System.Drawing.Point(735, 371)
        Me.EmissionCheckedListBox.Name = "EmissionCheckedListBox"
        Me.EmissionCheckedListBox.Size = New System.Drawing.Size(176, 102)
        Me.EmissionCheckedListBox.TabIndex = 31
        '
        'EmissionTextBox
        '
        Me.EmissionTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EmissionTextBox.BackColor = System.Drawing.Color.White
        Me.EmissionTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.EmissionTextBox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmissionTextBox.Location = New System.Drawing.Point(20, 470)
        Me.EmissionTextBox.Name = "EmissionTextBox"
        Me.EmissionTextBox.ReadOnly = True
        Me.EmissionTextBox.Size = New System.Drawing.Size(871, 15)
        Me.EmissionTextBox.TabIndex = 32
        Me.EmissionTextBox.Tag = "EmissionTEXT"
        '
        'EmissionComboBox
        '
        Me.EmissionComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EmissionComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EmissionComboBox.FormattingEnabled = True
        Me.EmissionComboBox.Location = New System.Drawing.Point(779, 22)
        Me.EmissionComboBox.Name = "EmissionComboBox"
        Me.EmissionComboBox.Size = New System.Drawing.Size(112, 21)
        Me.EmissionComboBox.TabIndex = 31
        '
        'EmissionChart
        '
        Me.EmissionChart.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ChartArea2.Name = "ChartArea1"
        Me.EmissionChart.ChartAreas.Add(ChartArea2)
        Legend2.Name = "Legend1"
        Me.EmissionChart.Legends.Add(Legend2)
        Me.EmissionChart.Location = New System.Drawing.Point(20, 7)
        Me.EmissionChart.Margin = New System.Windows.Forms.Padding(2)
        Me.EmissionChart.Name = "EmissionChart"
        Series2.ChartArea = "ChartArea1"
        Series2.Legend = "Legend1"
        Series2.Name = "Series1"
        Me.EmissionChart.Series.Add(Series2)
        Me.EmissionChart.Size = New System.Drawing.Size(754, 454)
        Me.EmissionChart.TabIndex = 30
        Me.EmissionChart.Text = "Chart"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.InfoLossTextBox)
        Me.TabPage5.Controls.Add(Me.LossComboBox)
        Me.TabPage5.Controls.Add(Me.DegCheckedListBox)
        Me.TabPage5.Controls.Add(Me.DegComboBox)
        Me.TabPage5.Controls.Add(Me.DegChart)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage5.Size = New System.Drawing.Size(917, 491)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "DegChart"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'InfoLossTextBox
        '
        Me.InfoLossTextBox.BackColor = System.Drawing.Color.White
        Me.InfoLossTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.InfoLossTextBox.Location = New System.Drawing.Point(790, 113)
        Me.InfoLossTextBox.Multiline = True
        Me.InfoLossTextBox.Name = "InfoLossTextBox"
        Me.InfoLossTextBox.ReadOnly = True
        Me.InfoLossTextBox.Size = New System.Drawing.Size(112, 112)
        Me.InfoLossTextBox.TabIndex = 29
        '
        'LossComboBox
        '
        Me.LossComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LossComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LossComboBox.FormattingEnabled = True
        Me.LossComboBox.Location = New System.Drawing.Point(790, 59)
        Me.LossComboBox.Name = "LossComboBox"
        Me.LossComboBox.Size = New System.Drawing.Size(112, 21)
        Me.LossComboBox.TabIndex = 31
        '
        'DegCheckedListBox
        '
        Me.DegCheckedListBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DegCheckedListBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DegCheckedListBox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DegCheckedListBox.FormattingEnabled = True
        Me.DegCheckedListBox.Location = New System.Drawing.Point(736, 381)
        Me.DegCheckedListBox.Name = "DegCheckedListBox"
        Me.DegCheckedListBox.Size = New System.Drawing.Size(176, 102)
        Me.DegCheckedListBox.TabIndex = 30
        '
        'DegComboBox
        '
        Me.DegComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DegComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DegComboBox.FormattingEnabled = True
        Me.DegComboBox.Location = New System.Drawing.Point(790, 14)
        Me.DegComboBox.Name = "DegComboBox"
        Me.DegComboBox.Size = New System.Drawing.Size(112, 21)
        Me.DegComboBox.TabIndex = 29
        '
        'DegChart
        '
        Me.DegChart.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ChartArea3.Name = "ChartArea1"
        ChartArea3.Position.Auto = False
        ChartArea3.Position.Height = 90.0!
        ChartArea3.Position.Width = 75.0!
        Me.DegChart.ChartAreas.Add(ChartArea3)
        Legend3.Name = "Legend1"
        Me.DegChart.Legends.Add(Legend3)
        Me.DegChart.Location = New System.Drawing.Point(14, 14)
        Me.DegChart.Margin = New System.Windows.Forms.Padding(2)
        Me.DegChart.Name = "DegChart"
        Series3.ChartArea = "ChartArea1"
        Series3.Legend = "Legend1"
        Series3.Name = "Series1"
        Me.DegChart.Series.Add(Series3)
        Me.DegChart.Size = New System.Drawing.Size(763, 473)
        Me.DegChart.TabIndex = 3
        Me.DegChart.Text = "DegChart"
        '
        'CancButton
        '
        Me.CancButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancButton.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancButton.Location = New System.Drawing.Point(853, 562)
        Me.CancButton.Margin = New System.Windows.Forms.Padding(2)
        Me.CancButton.Name = "CancButton"
        Me.CancButton.Size = New System.Drawing.Size(83, 37)
        Me.CancButton.TabIndex = 28
        Me.CancButton.Text = "Cancel"
        Me.CancButton.UseVisualStyleBackColor = True
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'PrintDocument1
        '
        '
        'ResultForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(947, 610)
        Me.Controls.Add(Me.CancButton)
        Me.Controls.Add(Me.ResultTabControl)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ResultForm"
        Me.Text = "Result"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.ResultChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.MackayIIIDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResultPieChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResultTabControl.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.EmissionChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        CType(Me.DegChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents SpeichernToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveAllToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents DruckenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents KopierenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents ReportRichTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents ResultTabControl As System.Windows.Forms.TabControl
    Friend WithEvents CancButton As System.Windows.Forms.Button
    Friend WithEvents ResultPieChart As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents ResultChart As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents OutputComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents EmissionChart As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents EmissionComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents TimePointComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents TimeLabel As System.Windows.Forms.Label
    Friend WithEvents MackayIIIDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents EmissionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents CompartmentsCheckedListBox As System.Windows.Forms.CheckedListBox
    Friend WithEvents EmissionCheckedListBox As System.Windows.Forms.CheckedListBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents DegCheckedListBox As System.Windows.Forms.CheckedListBox
    Friend WithEvents DegComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents DegChart As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents LossComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ResultComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents InfoLossTextBox As System.Windows.Forms.TextBox
End Class
