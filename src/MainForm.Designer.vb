<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.SettingsTabControl = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ScenLabel = New System.Windows.Forms.Label()
        Me.EnvDataGridView = New System.Windows.Forms.DataGridView()
        Me.LocationComboBox = New System.Windows.Forms.ComboBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.SubstanceLabel = New System.Windows.Forms.Label()
        Me.SubDataGridView = New System.Windows.Forms.DataGridView()
        Me.SubstanceComboBox = New System.Windows.Forms.ComboBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.EmissionDataGridView = New System.Windows.Forms.DataGridView()
        Me.DGVContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SPTCheckBox = New System.Windows.Forms.CheckBox()
        Me.ExitButton = New System.Windows.Forms.Button()
        Me.CalButton = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ProgramToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.TestCheckBox = New System.Windows.Forms.CheckBox()
        Me.SettingsTabControl.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.EnvDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.SubDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.EmissionDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DGVContextMenuStrip.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SettingsTabControl
        '
        Me.SettingsTabControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SettingsTabControl.Controls.Add(Me.TabPage1)
        Me.SettingsTabControl.Controls.Add(Me.TabPage2)
        Me.SettingsTabControl.Controls.Add(Me.TabPage3)
        Me.SettingsTabControl.Location = New System.Drawing.Point(12, 31)
        Me.SettingsTabControl.Name = "SettingsTabControl"
        Me.SettingsTabControl.SelectedIndex = 0
        Me.SettingsTabControl.Size = New System.Drawing.Size(803, 534)
        Me.SettingsTabControl.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ScenLabel)
        Me.TabPage1.Controls.Add(Me.EnvDataGridView)
        Me.TabPage1.Controls.Add(Me.LocationComboBox)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(795, 508)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Environment"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ScenLabel
        '
        Me.ScenLabel.AutoSize = True
        Me.ScenLabel.Location = New System.Drawing.Point(15, 20)
        Me.ScenLabel.Name = "ScenLabel"
        Me.ScenLabel.Size = New System.Drawing.Size(49, 13)
        Me.ScenLabel.TabIndex = 1
        Me.ScenLabel.Text = "Scenario"
        '
        'EnvDataGridView
        '
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        Me.EnvDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.EnvDataGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EnvDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.EnvDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.EnvDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.EnvDataGridView.GridColor = System.Drawing.SystemColors.ActiveCaption
        Me.EnvDataGridView.Location = New System.Drawing.Point(18, 43)
        Me.EnvDataGridView.Margin = New System.Windows.Forms.Padding(2)
        Me.EnvDataGridView.Name = "EnvDataGridView"
        Me.EnvDataGridView.ReadOnly = True
        Me.EnvDataGridView.RowHeadersVisible = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(116, Byte), Integer))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.White
        Me.EnvDataGridView.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.EnvDataGridView.RowTemplate.Height = 24
        Me.EnvDataGridView.Size = New System.Drawing.Size(667, 442)
        Me.EnvDataGridView.TabIndex = 31
        '
        'LocationComboBox
        '
        Me.LocationComboBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LocationComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LocationComboBox.FormattingEnabled = True
        Me.LocationComboBox.Location = New System.Drawing.Point(161, 17)
        Me.LocationComboBox.Name = "LocationComboBox"
        Me.LocationComboBox.Size = New System.Drawing.Size(524, 21)
        Me.LocationComboBox.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.SubstanceLabel)
        Me.TabPage2.Controls.Add(Me.SubDataGridView)
        Me.TabPage2.Controls.Add(Me.SubstanceComboBox)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(795, 508)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Substance"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'SubstanceLabel
        '
        Me.SubstanceLabel.AutoSize = True
        Me.SubstanceLabel.Location = New System.Drawing.Point(63, 20)
        Me.SubstanceLabel.Name = "SubstanceLabel"
        Me.SubstanceLabel.Size = New System.Drawing.Size(58, 13)
        Me.SubstanceLabel.TabIndex = 32
        Me.SubstanceLabel.Text = "Substance"
        '
        'SubDataGridView
        '
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        Me.SubDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.SubDataGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SubDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.SubDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SubDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SubDataGridView.GridColor = System.Drawing.SystemColors.ActiveCaption
        Me.SubDataGridView.Location = New System.Drawing.Point(66, 46)
        Me.SubDataGridView.Margin = New System.Windows.Forms.Padding(2)
        Me.SubDataGridView.Name = "SubDataGridView"
        Me.SubDataGridView.ReadOnly = True
        Me.SubDataGridView.RowHeadersVisible = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(116, Byte), Integer))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        Me.SubDataGridView.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.SubDataGridView.RowTemplate.Height = 24
        Me.SubDataGridView.Size = New System.Drawing.Size(667, 442)
        Me.SubDataGridView.TabIndex = 34
        '
        'SubstanceComboBox
        '
        Me.SubstanceComboBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SubstanceComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SubstanceComboBox.FormattingEnabled = True
        Me.SubstanceComboBox.Location = New System.Drawing.Point(209, 20)
        Me.SubstanceComboBox.Name = "SubstanceComboBox"
        Me.SubstanceComboBox.Size = New System.Drawing.Size(524, 21)
        Me.SubstanceComboBox.TabIndex = 33
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.EmissionDataGridView)
        Me.TabPage3.Controls.Add(Me.SPTCheckBox)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(795, 508)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Emission"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'EmissionDataGridView
        '
        Me.EmissionDataGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EmissionDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.EmissionDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.EmissionDataGridView.ContextMenuStrip = Me.DGVContextMenuStrip
        Me.EmissionDataGridView.Location = New System.Drawing.Point(6, 14)
        Me.EmissionDataGridView.Name = "EmissionDataGridView"
        Me.EmissionDataGridView.Size = New System.Drawing.Size(783, 446)
        Me.EmissionDataGridView.TabIndex = 35
        '
        'DGVContextMenuStrip
        '
        Me.DGVContextMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.DGVContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem})
        Me.DGVContextMenuStrip.Name = "DGVContextMenuStrip"
        Me.DGVContextMenuStrip.Size = New System.Drawing.Size(230, 48)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.CopyToolStripMenuItem.Text = "Copy into Clipboard"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.PasteToolStripMenuItem.Text = "Paste from Clipboard"
        '
        'SPTCheckBox
        '
        Me.SPTCheckBox.AutoSize = True
        Me.SPTCheckBox.Checked = True
        Me.SPTCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SPTCheckBox.Location = New System.Drawing.Point(15, 475)
        Me.SPTCheckBox.Name = "SPTCheckBox"
        Me.SPTCheckBox.Size = New System.Drawing.Size(229, 17)
        Me.SPTCheckBox.TabIndex = 34
        Me.SPTCheckBox.Text = "consider waste water treatment plant (SPT)"
        Me.SPTCheckBox.UseVisualStyleBackColor = True
        '
        'ExitButton
        '
        Me.ExitButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ExitButton.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitButton.Location = New System.Drawing.Point(12, 570)
        Me.ExitButton.Margin = New System.Windows.Forms.Padding(2)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(83, 37)
        Me.ExitButton.TabIndex = 33
        Me.ExitButton.Text = "Exit"
        Me.ExitButton.UseVisualStyleBackColor = True
        '
        'CalButton
        '
        Me.CalButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CalButton.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CalButton.Location = New System.Drawing.Point(732, 570)
        Me.CalButton.Margin = New System.Windows.Forms.Padding(2)
        Me.CalButton.Name = "CalButton"
        Me.CalButton.Size = New System.Drawing.Size(83, 37)
        Me.CalButton.TabIndex = 32
        Me.CalButton.Text = "Calculate"
        Me.CalButton.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProgramToolStripMenuItem, Me.ToolStripMenuItem1})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.MenuStrip1.Size = New System.Drawing.Size(827, 24)
        Me.MenuStrip1.TabIndex = 34
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ProgramToolStripMenuItem
        '
        Me.ProgramToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CheckUpdatesToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.ProgramToolStripMenuItem.Name = "ProgramToolStripMenuItem"
        Me.ProgramToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.ProgramToolStripMenuItem.Text = "Program"
        '
        'CheckUpdatesToolStripMenuItem
        '
        Me.CheckUpdatesToolStripMenuItem.Name = "CheckUpdatesToolStripMenuItem"
        Me.CheckUpdatesToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.CheckUpdatesToolStripMenuItem.Text = "updates"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ExitToolStripMenuItem.Text = "exit"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(24, 20)
        Me.ToolStripMenuItem1.Text = "?"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'TestCheckBox
        '
        Me.TestCheckBox.AutoSize = True
        Me.TestCheckBox.Location = New System.Drawing.Point(252, 589)
        Me.TestCheckBox.Name = "TestCheckBox"
        Me.TestCheckBox.Size = New System.Drawing.Size(92, 17)
        Me.TestCheckBox.TabIndex = 35
        Me.TestCheckBox.Text = "Extension test"
        Me.TestCheckBox.UseVisualStyleBackColor = True
        Me.TestCheckBox.Visible = False
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(827, 618)
        Me.Controls.Add(Me.TestCheckBox)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.CalButton)
        Me.Controls.Add(Me.SettingsTabControl)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MainForm"
        Me.Text = "Stock Pollution Model"
        Me.SettingsTabControl.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.EnvDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.SubDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.EmissionDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DGVContextMenuStrip.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SettingsTabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents LocationComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents EnvDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents ScenLabel As System.Windows.Forms.Label
    Friend WithEvents SubstanceLabel As System.Windows.Forms.Label
    Friend WithEvents SubDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents SubstanceComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents CalButton As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents SPTCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ProgramToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckUpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmissionDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents DGVContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents TestCheckBox As System.Windows.Forms.CheckBox

End Class
