Namespace PMT
Partial Class sspol
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.EndeMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.ResultGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ServiceLevelGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ServiceInput = New System.Windows.Forms.TextBox()
        Me.SetupInput = New System.Windows.Forms.TextBox()
        Me.HoldingInput = New System.Windows.Forms.TextBox()
        Me.LowerBoundInput = New System.Windows.Forms.TextBox()
        Me.UpperBoundInput = New System.Windows.Forms.TextBox()
        Me.lblEvonD = New System.Windows.Forms.Label()
        Me.lblSigma = New System.Windows.Forms.Label()
        Me.lblLeadtime = New System.Windows.Forms.Label()
        Me.lblHoldingcost = New System.Windows.Forms.Label()
        Me.lblSetupcost = New System.Windows.Forms.Label()
        Me.lblServicelevel = New System.Windows.Forms.Label()
        Me.ResultInput = New System.Windows.Forms.TextBox()
        Me.chkDiffSs = New System.Windows.Forms.CheckBox()
        Me.QeinInput = New System.Windows.Forms.TextBox()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.KopierenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXFormatMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelSaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DruckenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ServiceLevelGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EndeMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = ResolveObjectByIndex(58)
        Me.MenuStrip1.Size = New System.Drawing.Size(911, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = ResolveObjectByIndex(58)
        '
        'EndeMenuItem
        '
        Me.EndeMenuItem.Name = ResolveObjectByIndex(696)
        Me.EndeMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndeMenuItem.Text = ResolveObjectByIndex(742)
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.ResultGrid)
        Me.C1Sizer1.Controls.Add(Me.ServiceLevelGrid)
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = ResolveObjectByIndex(286064)
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = ResolveObjectByIndex(934)
        Me.C1Sizer1.Size = New System.Drawing.Size(911, 538)
        Me.C1Sizer1.TabIndex = 1
        Me.C1Sizer1.TabStop = False
        '
        'ResultGrid
        '
        Me.ResultGrid.ColumnInfo = ResolveObjectByIndex(1268)
        Me.ResultGrid.Location = New System.Drawing.Point(457, 4)
        Me.ResultGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.ResultGrid.Name = ResolveObjectByIndex(20636)
        Me.ResultGrid.Size = New System.Drawing.Size(450, 530)
        Me.ResultGrid.TabIndex = 5
        '
        'ServiceLevelGrid
        '
        Me.ServiceLevelGrid.ColumnInfo = ResolveObjectByIndex(1268)
        Me.ServiceLevelGrid.Location = New System.Drawing.Point(4, 264)
        Me.ServiceLevelGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.ServiceLevelGrid.Name = ResolveObjectByIndex(31264)
        Me.ServiceLevelGrid.Size = New System.Drawing.Size(449, 270)
        Me.ServiceLevelGrid.TabIndex = 4
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ServiceInput, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.SetupInput, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.HoldingInput, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LowerBoundInput, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.UpperBoundInput, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblEvonD, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSigma, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblLeadtime, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblHoldingcost, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSetupcost, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblServicelevel, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ResultInput, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkDiffSs, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.QeinInput, 1, 6)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel1.Name = ResolveObjectByIndex(954)
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(449, 256)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(273, 3)
        Me.Button1.Name = ResolveObjectByIndex(5022)
        Me.TableLayoutPanel1.SetRowSpan(Me.Button1, 2)
        Me.Button1.Size = New System.Drawing.Size(75, 25)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = ResolveObjectByIndex(672)
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ServiceInput
        '
        Me.ServiceInput.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ServiceInput.Location = New System.Drawing.Point(167, 188)
        Me.ServiceInput.Name = ResolveObjectByIndex(278556)
        Me.ServiceInput.Size = New System.Drawing.Size(60, 20)
        Me.ServiceInput.TabIndex = 11
        '
        'SetupInput
        '
        Me.SetupInput.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.SetupInput.Location = New System.Drawing.Point(167, 152)
        Me.SetupInput.Name = ResolveObjectByIndex(278568)
        Me.SetupInput.Size = New System.Drawing.Size(60, 20)
        Me.SetupInput.TabIndex = 10
        '
        'HoldingInput
        '
        Me.HoldingInput.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.HoldingInput.Location = New System.Drawing.Point(167, 116)
        Me.HoldingInput.Name = ResolveObjectByIndex(278582)
        Me.HoldingInput.Size = New System.Drawing.Size(60, 20)
        Me.HoldingInput.TabIndex = 9
        '
        'LowerBoundInput
        '
        Me.LowerBoundInput.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LowerBoundInput.Location = New System.Drawing.Point(167, 80)
        Me.LowerBoundInput.Name = ResolveObjectByIndex(279926)
        Me.LowerBoundInput.Size = New System.Drawing.Size(60, 20)
        Me.LowerBoundInput.TabIndex = 8
        '
        'UpperBoundInput
        '
        Me.UpperBoundInput.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.UpperBoundInput.Location = New System.Drawing.Point(167, 44)
        Me.UpperBoundInput.Name = ResolveObjectByIndex(279936)
        Me.UpperBoundInput.Size = New System.Drawing.Size(60, 20)
        Me.UpperBoundInput.TabIndex = 7
        '
        'lblEvonD
        '
        Me.lblEvonD.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblEvonD.AutoSize = True
        Me.lblEvonD.Location = New System.Drawing.Point(3, 11)
        Me.lblEvonD.Name = ResolveObjectByIndex(285244)
        Me.lblEvonD.Size = New System.Drawing.Size(158, 13)
        Me.lblEvonD.TabIndex = 0
        Me.lblEvonD.Text = ResolveObjectByIndex(279946)
        '
        'lblSigma
        '
        Me.lblSigma.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSigma.AutoSize = True
        Me.lblSigma.Location = New System.Drawing.Point(3, 47)
        Me.lblSigma.Name = ResolveObjectByIndex(280008)
        Me.lblSigma.Size = New System.Drawing.Size(52, 13)
        Me.lblSigma.TabIndex = 1
        Me.lblSigma.Text = ResolveObjectByIndex(280028)
        '
        'lblLeadtime
        '
        Me.lblLeadtime.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLeadtime.AutoSize = True
        Me.lblLeadtime.Location = New System.Drawing.Point(3, 83)
        Me.lblLeadtime.Name = ResolveObjectByIndex(280050)
        Me.lblLeadtime.Size = New System.Drawing.Size(148, 13)
        Me.lblLeadtime.TabIndex = 2
        Me.lblLeadtime.Text = ResolveObjectByIndex(280076)
        '
        'lblHoldingcost
        '
        Me.lblHoldingcost.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblHoldingcost.AutoSize = True
        Me.lblHoldingcost.Location = New System.Drawing.Point(3, 119)
        Me.lblHoldingcost.Name = ResolveObjectByIndex(278740)
        Me.lblHoldingcost.Size = New System.Drawing.Size(104, 13)
        Me.lblHoldingcost.TabIndex = 3
        Me.lblHoldingcost.Text = ResolveObjectByIndex(278772)
        '
        'lblSetupcost
        '
        Me.lblSetupcost.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSetupcost.AutoSize = True
        Me.lblSetupcost.Location = New System.Drawing.Point(3, 155)
        Me.lblSetupcost.Name = ResolveObjectByIndex(278816)
        Me.lblSetupcost.Size = New System.Drawing.Size(109, 13)
        Me.lblSetupcost.TabIndex = 4
        Me.lblSetupcost.Text = ResolveObjectByIndex(278844)
        '
        'lblServicelevel
        '
        Me.lblServicelevel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblServicelevel.AutoSize = True
        Me.lblServicelevel.Location = New System.Drawing.Point(3, 191)
        Me.lblServicelevel.Name = ResolveObjectByIndex(278894)
        Me.lblServicelevel.Size = New System.Drawing.Size(73, 13)
        Me.lblServicelevel.TabIndex = 5
        Me.lblServicelevel.Text = ResolveObjectByIndex(278928)
        '
        'ResultInput
        '
        Me.ResultInput.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ResultInput.Location = New System.Drawing.Point(167, 8)
        Me.ResultInput.Name = ResolveObjectByIndex(278960)
        Me.ResultInput.Size = New System.Drawing.Size(60, 20)
        Me.ResultInput.TabIndex = 6
        '
        'chkDiffSs
        '
        Me.chkDiffSs.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkDiffSs.AutoSize = True
        Me.chkDiffSs.Location = New System.Drawing.Point(3, 225)
        Me.chkDiffSs.Name = ResolveObjectByIndex(286356)
        Me.chkDiffSs.Size = New System.Drawing.Size(139, 17)
        Me.chkDiffSs.TabIndex = 12
        Me.chkDiffSs.Text = ResolveObjectByIndex(286378)
        Me.chkDiffSs.UseVisualStyleBackColor = True
        '
        'QeinInput
        '
        Me.QeinInput.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.QeinInput.Location = New System.Drawing.Point(167, 224)
        Me.QeinInput.Name = ResolveObjectByIndex(286430)
        Me.QeinInput.Size = New System.Drawing.Size(60, 20)
        Me.QeinInput.TabIndex = 15
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenMenuItem, Me.TeXFormatMenuItem, Me.ExcelSaveMenuItem, Me.DruckenMenuItem})
        Me.ContextMenuStrip1.Name = ResolveObjectByIndex(1728)
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'KopierenMenuItem
        '
        Me.KopierenMenuItem.Name = ResolveObjectByIndex(1766)
        Me.KopierenMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.KopierenMenuItem.Text = ResolveObjectByIndex(1820)
        '
        'TeXFormatMenuItem
        '
        Me.TeXFormatMenuItem.Name = ResolveObjectByIndex(1840)
        Me.TeXFormatMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXFormatMenuItem.Text = ResolveObjectByIndex(1920)
        '
        'ExcelSaveMenuItem
        '
        Me.ExcelSaveMenuItem.Name = ResolveObjectByIndex(1966)
        Me.ExcelSaveMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelSaveMenuItem.Text = ResolveObjectByIndex(2042)
        '
        'DruckenMenuItem
        '
        Me.DruckenMenuItem.Name = ResolveObjectByIndex(2088)
        Me.DruckenMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DruckenMenuItem.Text = ResolveObjectByIndex(2140)
        '
        'sspol
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(911, 562)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = ResolveObjectByIndex(128590)
        Me.Text = ResolveObjectByIndex(286442)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ServiceLevelGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
