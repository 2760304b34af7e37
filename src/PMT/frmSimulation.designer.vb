Namespace PMT
Partial Class frmSimulation
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.SimulationPictureBox = New System.Windows.Forms.PictureBox()
        Me.ContextMenuSimulation = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.CopyReportMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SimulationVScrollBar = New System.Windows.Forms.VScrollBar()
        Me.SimulationHScrollBar = New System.Windows.Forms.HScrollBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.StartButton = New System.Windows.Forms.Button()
        Me.PauseButton = New System.Windows.Forms.Button()
        Me.SpeedTrackBar = New System.Windows.Forms.TrackBar()
        Me.SimulationDurationUpDown = New System.Windows.Forms.NumericUpDown()
        Me.ResetStatisticsUpDown = New System.Windows.Forms.NumericUpDown()
        Me.SeedUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ResetButton = New System.Windows.Forms.Button()
        Me.SpeedColorsPanel = New System.Windows.Forms.Panel()
        CType(Me.SimulationPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuSimulation.SuspendLayout()
        CType(Me.SpeedTrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimulationDurationUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResetStatisticsUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SeedUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SimulationPictureBox
        '
        Me.SimulationPictureBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimulationPictureBox.BackColor = System.Drawing.Color.White
        Me.SimulationPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SimulationPictureBox.ContextMenuStrip = Me.ContextMenuSimulation
        Me.SimulationPictureBox.Location = New System.Drawing.Point(12, 12)
        Me.SimulationPictureBox.Name = "pictureBox1"
        Me.SimulationPictureBox.Size = New System.Drawing.Size(752, 449)
        Me.SimulationPictureBox.TabIndex = 0
        Me.SimulationPictureBox.TabStop = False
        '
        'ContextMenuSimulation
        '
        Me.ContextMenuSimulation.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyReportMenuItem})
        Me.ContextMenuSimulation.Name = "contextMenuStrip1"
        Me.ContextMenuSimulation.Size = New System.Drawing.Size(324, 26)
        '
        'CopyReportMenuItem
        '
        Me.CopyReportMenuItem.Enabled = False
        Me.CopyReportMenuItem.Name = "toolStripMenuItem1"
        Me.CopyReportMenuItem.Size = New System.Drawing.Size(323, 22)
        Me.CopyReportMenuItem.Text = "Desbloquear posições do elevador do Topo e de Piso"
        '
        'SimulationVScrollBar
        '
        Me.SimulationVScrollBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimulationVScrollBar.Location = New System.Drawing.Point(763, 36)
        Me.SimulationVScrollBar.Name = "vScrollBar1"
        Me.SimulationVScrollBar.Size = New System.Drawing.Size(17, 424)
        Me.SimulationVScrollBar.TabIndex = 1
        '
        'SimulationHScrollBar
        '
        Me.SimulationHScrollBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimulationHScrollBar.Location = New System.Drawing.Point(12, 460)
        Me.SimulationHScrollBar.Name = "hScrollBar1"
        Me.SimulationHScrollBar.Size = New System.Drawing.Size(751, 17)
        Me.SimulationHScrollBar.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 488)
        Me.Label1.Name = "label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Rotações"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 511)
        Me.Label2.Name = "label2"
        Me.Label2.Size = New System.Drawing.Size(142, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Posição"
        '
        'StartButton
        '
        Me.StartButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.StartButton.Enabled = False
        Me.StartButton.Location = New System.Drawing.Point(15, 536)
        Me.StartButton.Name = GetResource(109302)
        Me.StartButton.Size = New System.Drawing.Size(75, 23)
        Me.StartButton.TabIndex = 7
        Me.StartButton.Text = GetResource(109322)
        Me.StartButton.UseVisualStyleBackColor = True
        '
        'PauseButton
        '
        Me.PauseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PauseButton.Enabled = False
        Me.PauseButton.Location = New System.Drawing.Point(96, 536)
        Me.PauseButton.Name = "button1"
        Me.PauseButton.Size = New System.Drawing.Size(75, 23)
        Me.PauseButton.TabIndex = 8
        Me.PauseButton.Text = "Sair"
        Me.PauseButton.UseVisualStyleBackColor = True
        '
        'SpeedTrackBar
        '
        Me.SpeedTrackBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SpeedTrackBar.Location = New System.Drawing.Point(258, 534)
        Me.SpeedTrackBar.Maximum = 25
        Me.SpeedTrackBar.Minimum = -15
        Me.SpeedTrackBar.Name = "trackBar1"
        Me.SpeedTrackBar.Size = New System.Drawing.Size(107, 45)
        Me.SpeedTrackBar.TabIndex = 9
        Me.SpeedTrackBar.Value = -5
        '
        'SimulationDurationUpDown
        '
        Me.SimulationDurationUpDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SimulationDurationUpDown.Location = New System.Drawing.Point(177, 486)
        Me.SimulationDurationUpDown.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.SimulationDurationUpDown.Name = GetResource(109388)
        Me.SimulationDurationUpDown.Size = New System.Drawing.Size(75, 20)
        Me.SimulationDurationUpDown.TabIndex = 10
        Me.SimulationDurationUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.SimulationDurationUpDown.Value = New Decimal(New Integer() {100000, 0, 0, 0})
        '
        'ResetStatisticsUpDown
        '
        Me.ResetStatisticsUpDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ResetStatisticsUpDown.Location = New System.Drawing.Point(177, 509)
        Me.ResetStatisticsUpDown.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.ResetStatisticsUpDown.Name = "numericUpDown2"
        Me.ResetStatisticsUpDown.Size = New System.Drawing.Size(75, 20)
        Me.ResetStatisticsUpDown.TabIndex = 11
        Me.ResetStatisticsUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ResetStatisticsUpDown.Value = New Decimal(New Integer() {5000, 0, 0, 0})
        '
        'SeedUpDown
        '
        Me.SeedUpDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SeedUpDown.Location = New System.Drawing.Point(269, 509)
        Me.SeedUpDown.Maximum = New Decimal(New Integer() {2147483647, 0, 0, 0})
        Me.SeedUpDown.Name = "numericUpDown1"
        Me.SeedUpDown.Size = New System.Drawing.Size(84, 20)
        Me.SeedUpDown.TabIndex = 12
        Me.SeedUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.SeedUpDown.Value = New Decimal(New Integer() {438759347, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(266, 488)
        Me.Label3.Name = "label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Incremento"
        '
        'ResetButton
        '
        Me.ResetButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ResetButton.Location = New System.Drawing.Point(177, 536)
        Me.ResetButton.Name = GetResource(109510)
        Me.ResetButton.Size = New System.Drawing.Size(75, 23)
        Me.ResetButton.TabIndex = 14
        Me.ResetButton.Text = GetResource(109530)
        Me.ResetButton.UseVisualStyleBackColor = True
        '
        'SpeedColorsPanel
        '
        Me.SpeedColorsPanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SpeedColorsPanel.Location = New System.Drawing.Point(270, 568)
        Me.SpeedColorsPanel.Name = "panel1"
        Me.SpeedColorsPanel.Size = New System.Drawing.Size(84, 3)
        Me.SpeedColorsPanel.TabIndex = 15
        '
        'frmSimulation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(792, 574)
        Me.Controls.Add(Me.SpeedColorsPanel)
        Me.Controls.Add(Me.ResetButton)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.SeedUpDown)
        Me.Controls.Add(Me.ResetStatisticsUpDown)
        Me.Controls.Add(Me.SimulationDurationUpDown)
        Me.Controls.Add(Me.SpeedTrackBar)
        Me.Controls.Add(Me.PauseButton)
        Me.Controls.Add(Me.StartButton)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SimulationHScrollBar)
        Me.Controls.Add(Me.SimulationVScrollBar)
        Me.Controls.Add(Me.SimulationPictureBox)
        Me.MinimumSize = New System.Drawing.Size(800, 599)
        Me.Name = "frmSimulation"
        Me.ShowInTaskbar = False
        Me.Text = GetResource(84270)
        CType(Me.SimulationPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuSimulation.ResumeLayout(False)
        CType(Me.SpeedTrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimulationDurationUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResetStatisticsUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SeedUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
