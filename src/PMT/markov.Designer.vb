Namespace PMT
    Partial Class markov
        Inherits System.Windows.Forms.Form

        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Me._components = New System.ComponentModel.Container()
            Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
            Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
            Me.GroupBox3 = New System.Windows.Forms.GroupBox()
            Me.Ein2 = New System.Windows.Forms.TextBox()
            Me.LblProc2 = New System.Windows.Forms.Label()
            Me.GroupBox1 = New System.Windows.Forms.GroupBox()
            Me.Ein1 = New System.Windows.Forms.TextBox()
            Me.LblProc1 = New System.Windows.Forms.Label()
            Me.GroupBox4 = New System.Windows.Forms.GroupBox()
            Me.ChkUnendlich = New System.Windows.Forms.CheckBox()
            Me.Lamein = New System.Windows.Forms.TextBox()
            Me.GroupBox2 = New System.Windows.Forms.GroupBox()
            Me.NPbox = New System.Windows.Forms.TextBox()
            Me.LblPuffergroesse = New System.Windows.Forms.Label()
            Me.Button1 = New System.Windows.Forms.Button()
            Me.List2 = New C1.Win.C1FlexGrid.C1FlexGrid()
            Me.TabControl1 = New System.Windows.Forms.TabControl()
            Me.TabPage1 = New System.Windows.Forms.TabPage()
            Me.Glsys = New C1.Win.C1FlexGrid.C1FlexGrid()
            Me.TabPage2 = New System.Windows.Forms.TabPage()
            Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
            Me.BildSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.BildKopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.BildDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
            Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
            Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
            Me.PrnFlow1 = New Lassalle.PrnFlow.PrnFlow()
            Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
            Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.TeXFormatInsClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ExcelDateiSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.C1Sizer1.SuspendLayout()
            Me.TableLayoutPanel1.SuspendLayout()
            Me.GroupBox3.SuspendLayout()
            Me.GroupBox1.SuspendLayout()
            Me.GroupBox4.SuspendLayout()
            Me.GroupBox2.SuspendLayout()
            CType(Me.List2, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.TabControl1.SuspendLayout()
            Me.TabPage1.SuspendLayout()
            CType(Me.Glsys, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.ContextMenuStrip2.SuspendLayout()
            Me.MenuStrip1.SuspendLayout()
            CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.ContextMenuStrip1.SuspendLayout()
            Me.SuspendLayout()
            '
            'C1Sizer1
            '
            Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
            Me.C1Sizer1.Controls.Add(Me.List2)
            Me.C1Sizer1.Controls.Add(Me.TabControl1)
            Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.C1Sizer1.GridDefinition = "15.1724137931034:False:True;82.7586206896552:False:False;" & vbTab & "72.2532588454376:False:False;26.6294227188082:False:True;"
            Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
            Me.C1Sizer1.Name = "C1Sizer1"
            Me.C1Sizer1.Size = New System.Drawing.Size(1074, 580)
            Me.C1Sizer1.TabIndex = 0
            Me.C1Sizer1.TabStop = False
            '
            'TableLayoutPanel1
            '
            Me.TableLayoutPanel1.ColumnCount = 7
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel1.Controls.Add(Me.GroupBox3, 3, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 1, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.GroupBox4, 0, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.GroupBox2, 2, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.Button1, 4, 0)
            Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
            Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
            Me.TableLayoutPanel1.RowCount = 2
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
            Me.TableLayoutPanel1.Size = New System.Drawing.Size(1066, 88)
            Me.TableLayoutPanel1.TabIndex = 6
            '
            'GroupBox3
            '
            Me.GroupBox3.Controls.Add(Me.Ein2)
            Me.GroupBox3.Controls.Add(Me.LblProc2)
            Me.GroupBox3.Location = New System.Drawing.Point(363, 3)
            Me.GroupBox3.Name = "GroupBox3"
            Me.GroupBox3.Size = New System.Drawing.Size(114, 83)
            Me.GroupBox3.TabIndex = 2
            Me.GroupBox3.TabStop = False
            Me.GroupBox3.Text = "Prozess 2"
            '
            'Ein2
            '
            Me.Ein2.Location = New System.Drawing.Point(36, 52)
            Me.Ein2.Name = "Ein2"
            Me.Ein2.Size = New System.Drawing.Size(43, 20)
            Me.Ein2.TabIndex = 3
            '
            'LblProc2
            '
            Me.LblProc2.AutoSize = True
            Me.LblProc2.Location = New System.Drawing.Point(10, 25)
            Me.LblProc2.Name = "LblProc2"
            Me.LblProc2.Size = New System.Drawing.Size(90, 13)
            Me.LblProc2.TabIndex = 4
            Me.LblProc2.Text = "Bedienrate"
            '
            'GroupBox1
            '
            Me.GroupBox1.Controls.Add(Me.Ein1)
            Me.GroupBox1.Controls.Add(Me.LblProc1)
            Me.GroupBox1.Location = New System.Drawing.Point(123, 3)
            Me.GroupBox1.Name = "GroupBox1"
            Me.GroupBox1.Size = New System.Drawing.Size(114, 83)
            Me.GroupBox1.TabIndex = 0
            Me.GroupBox1.TabStop = False
            Me.GroupBox1.Text = "Prozess 1"
            '
            'Ein1
            '
            Me.Ein1.Location = New System.Drawing.Point(36, 52)
            Me.Ein1.Name = "Ein1"
            Me.Ein1.Size = New System.Drawing.Size(43, 20)
            Me.Ein1.TabIndex = 1
            '
            'LblProc1
            '
            Me.LblProc1.AutoSize = True
            Me.LblProc1.Location = New System.Drawing.Point(10, 25)
            Me.LblProc1.Name = "LblProc1"
            Me.LblProc1.Size = New System.Drawing.Size(90, 13)
            Me.LblProc1.TabIndex = 0
            Me.LblProc1.Text = "Bedienrate"
            '
            'GroupBox4
            '
            Me.GroupBox4.Controls.Add(Me.ChkUnendlich)
            Me.GroupBox4.Controls.Add(Me.Lamein)
            Me.GroupBox4.Location = New System.Drawing.Point(3, 3)
            Me.GroupBox4.Name = "GroupBox4"
            Me.GroupBox4.Size = New System.Drawing.Size(114, 83)
            Me.GroupBox4.TabIndex = 3
            Me.GroupBox4.TabStop = False
            Me.GroupBox4.Text = "Ankunftsrate"
            '
            'ChkUnendlich
            '
            Me.ChkUnendlich.AutoSize = True
            Me.ChkUnendlich.Checked = True
            Me.ChkUnendlich.CheckState = System.Windows.Forms.CheckState.Checked
            Me.ChkUnendlich.Location = New System.Drawing.Point(12, 26)
            Me.ChkUnendlich.Name = "ChkUnendlich"
            Me.ChkUnendlich.Size = New System.Drawing.Size(72, 17)
            Me.ChkUnendlich.TabIndex = 1
            Me.ChkUnendlich.Text = "unendlich"
            Me.ChkUnendlich.UseVisualStyleBackColor = True
            '
            'Lamein
            '
            Me.Lamein.Location = New System.Drawing.Point(12, 52)
            Me.Lamein.Name = "Lamein"
            Me.Lamein.Size = New System.Drawing.Size(58, 20)
            Me.Lamein.TabIndex = 0
            '
            'GroupBox2
            '
            Me.GroupBox2.Controls.Add(Me.NPbox)
            Me.GroupBox2.Controls.Add(Me.LblPuffergroesse)
            Me.GroupBox2.Location = New System.Drawing.Point(243, 3)
            Me.GroupBox2.Name = "GroupBox2"
            Me.GroupBox2.Size = New System.Drawing.Size(114, 83)
            Me.GroupBox2.TabIndex = 1
            Me.GroupBox2.TabStop = False
            Me.GroupBox2.Text = "Puffer"
            '
            'NPbox
            '
            Me.NPbox.Location = New System.Drawing.Point(36, 52)
            Me.NPbox.Name = "NPbox"
            Me.NPbox.Size = New System.Drawing.Size(43, 20)
            Me.NPbox.TabIndex = 2
            '
            'LblPuffergroesse
            '
            Me.LblPuffergroesse.AutoSize = True
            Me.LblPuffergroesse.Location = New System.Drawing.Point(23, 26)
            Me.LblPuffergroesse.Name = "LblPuffergroesse"
            Me.LblPuffergroesse.Size = New System.Drawing.Size(65, 13)
            Me.LblPuffergroesse.TabIndex = 2
            Me.LblPuffergroesse.Text = "Puffergröße"
            '
            'Button1
            '
            Me.Button1.Location = New System.Drawing.Point(483, 3)
            Me.Button1.Name = "Button1"
            Me.Button1.Size = New System.Drawing.Size(90, 25)
            Me.Button1.TabIndex = 0
            Me.Button1.Text = "Berechnen"
            Me.Button1.UseVisualStyleBackColor = True
            '
            'List2
            '
            Me.List2.ColumnInfo = "10,1,0,0,0,85,Columns:"
            Me.List2.Location = New System.Drawing.Point(784, 96)
            Me.List2.Margin = New System.Windows.Forms.Padding(2)
            Me.List2.Name = "List2"
            Me.List2.Size = New System.Drawing.Size(286, 480)
            Me.List2.TabIndex = 5
            '
            'TabControl1
            '
            Me.TabControl1.Controls.Add(Me.TabPage1)
            Me.TabControl1.Controls.Add(Me.TabPage2)
            Me.TabControl1.Location = New System.Drawing.Point(4, 96)
            Me.TabControl1.Name = "TabControl1"
            Me.TabControl1.SelectedIndex = 0
            Me.TabControl1.Size = New System.Drawing.Size(776, 480)
            Me.TabControl1.TabIndex = 4
            '
            'TabPage1
            '
            Me.TabPage1.Controls.Add(Me.Glsys)
            Me.TabPage1.Location = New System.Drawing.Point(4, 22)
            Me.TabPage1.Name = "TabPage1"
            Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
            Me.TabPage1.Size = New System.Drawing.Size(768, 454)
            Me.TabPage1.TabIndex = 0
            Me.TabPage1.Text = "Gleichungssystem"
            Me.TabPage1.UseVisualStyleBackColor = True
            '
            'Glsys
            '
            Me.Glsys.ColumnInfo = "10,1,0,0,0,85,Columns:"
            Me.Glsys.Dock = System.Windows.Forms.DockStyle.Fill
            Me.Glsys.Location = New System.Drawing.Point(3, 3)
            Me.Glsys.Margin = New System.Windows.Forms.Padding(2)
            Me.Glsys.Name = "Glsys"
            Me.Glsys.Size = New System.Drawing.Size(762, 448)
            Me.Glsys.TabIndex = 0
            '
            'TabPage2
            '
            Me.TabPage2.Location = New System.Drawing.Point(4, 22)
            Me.TabPage2.Name = "TabPage2"
            Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
            Me.TabPage2.Size = New System.Drawing.Size(768, 454)
            Me.TabPage2.TabIndex = 1
            Me.TabPage2.Text = "Grafik"
            Me.TabPage2.UseVisualStyleBackColor = True
            '
            'ContextMenuStrip2
            '
            Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BildSpeichernToolStripMenuItem, Me.BildKopierenToolStripMenuItem, Me.BildDruckenToolStripMenuItem})
            Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
            Me.ContextMenuStrip2.Size = New System.Drawing.Size(149, 70)
            '
            'BildSpeichernToolStripMenuItem
            '
            Me.BildSpeichernToolStripMenuItem.Name = "BildSpeichernToolStripMenuItem"
            Me.BildSpeichernToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.BildSpeichernToolStripMenuItem.Text = "Bild speichern"
            '
            'BildKopierenToolStripMenuItem
            '
            Me.BildKopierenToolStripMenuItem.Name = "BildKopierenToolStripMenuItem"
            Me.BildKopierenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.BildKopierenToolStripMenuItem.Text = "Bild kopieren"
            '
            'BildDruckenToolStripMenuItem
            '
            Me.BildDruckenToolStripMenuItem.Name = "BildDruckenToolStripMenuItem"
            Me.BildDruckenToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
            Me.BildDruckenToolStripMenuItem.Text = "Bild drucken"
            '
            'MenuStrip1
            '
            Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EndeToolStripMenuItem})
            Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
            Me.MenuStrip1.Name = "MenuStrip1"
            Me.MenuStrip1.Size = New System.Drawing.Size(1074, 24)
            Me.MenuStrip1.TabIndex = 1
            Me.MenuStrip1.Text = "MenuStrip1"
            '
            'EndeToolStripMenuItem
            '
            Me.EndeToolStripMenuItem.Name = "EndeToolStripMenuItem"
            Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
            Me.EndeToolStripMenuItem.Text = "Ende"
            '
            'ErrorProvider1
            '
            Me.ErrorProvider1.ContainerControl = Me
            '
            'ContextMenuStrip1
            '
            Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenToolStripMenuItem, Me.TeXFormatInsClipboardToolStripMenuItem, Me.ExcelDateiSpeichernToolStripMenuItem, Me.DruckenToolStripMenuItem})
            Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
            Me.ContextMenuStrip1.ShowImageMargin = False
            Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
            '
            'KopierenToolStripMenuItem
            '
            Me.KopierenToolStripMenuItem.Name = "KopierenToolStripMenuItem"
            Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.KopierenToolStripMenuItem.Text = "Kopieren"
            '
            'TeXFormatInsClipboardToolStripMenuItem
            '
            Me.TeXFormatInsClipboardToolStripMenuItem.Name = "TeXFormatInsClipboardToolStripMenuItem"
            Me.TeXFormatInsClipboardToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.TeXFormatInsClipboardToolStripMenuItem.Text = "TeX-Format ins Clipboard"
            '
            'ExcelDateiSpeichernToolStripMenuItem
            '
            Me.ExcelDateiSpeichernToolStripMenuItem.Name = "ExcelDateiSpeichernToolStripMenuItem"
            Me.ExcelDateiSpeichernToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.ExcelDateiSpeichernToolStripMenuItem.Text = "Excel-Datei speichern"
            '
            'DruckenToolStripMenuItem
            '
            Me.DruckenToolStripMenuItem.Name = "DruckenToolStripMenuItem"
            Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
            Me.DruckenToolStripMenuItem.Text = "Drucken"
            '
            'markov
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(1074, 604)
            Me.Controls.Add(Me.C1Sizer1)
            Me.Controls.Add(Me.MenuStrip1)
            Me.MainMenuStrip = Me.MenuStrip1
            Me.Name = "markov"
            Me.Text = "Markov"
            CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.C1Sizer1.ResumeLayout(False)
            Me.TableLayoutPanel1.ResumeLayout(False)
            Me.GroupBox3.ResumeLayout(False)
            Me.GroupBox3.PerformLayout()
            Me.GroupBox1.ResumeLayout(False)
            Me.GroupBox1.PerformLayout()
            Me.GroupBox4.ResumeLayout(False)
            Me.GroupBox4.PerformLayout()
            Me.GroupBox2.ResumeLayout(False)
            Me.GroupBox2.PerformLayout()
            CType(Me.List2, System.ComponentModel.ISupportInitialize).EndInit()
            Me.TabControl1.ResumeLayout(False)
            Me.TabPage1.ResumeLayout(False)
            CType(Me.Glsys, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ContextMenuStrip2.ResumeLayout(False)
            Me.MenuStrip1.ResumeLayout(False)
            Me.MenuStrip1.PerformLayout()
            CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ContextMenuStrip1.ResumeLayout(False)
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

    End Class
End Namespace
