Namespace PMT
Partial Public Class MainForm2
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.BeispieleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.ProductGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ResultGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.SystemGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Combo1 = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblAnzahlProdukte = New System.Windows.Forms.Label()
        Me.NPbox = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXFormatInsClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelDateiSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        CType(Me.ProductGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SystemGrid, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BeispieleToolStripMenuItem, Me.EndeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(829, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'BeispieleToolStripMenuItem
        '
        Me.BeispieleToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Beispiel1ToolStripMenuItem, Me.Beispiel2ToolStripMenuItem, Me.Beispiel3ToolStripMenuItem})
        Me.BeispieleToolStripMenuItem.Name = ""
        Me.BeispieleToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.BeispieleToolStripMenuItem.Text = ""
        '
        'Beispiel1ToolStripMenuItem
        '
        Me.Beispiel1ToolStripMenuItem.Name = ""
        Me.Beispiel1ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel1ToolStripMenuItem.Text = ""
        '
        'Beispiel2ToolStripMenuItem
        '
        Me.Beispiel2ToolStripMenuItem.Name = ""
        Me.Beispiel2ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel2ToolStripMenuItem.Text = ""
        '
        'Beispiel3ToolStripMenuItem
        '
        Me.Beispiel3ToolStripMenuItem.Name = ""
        Me.Beispiel3ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel3ToolStripMenuItem.Text = ""
        '
        'EndeToolStripMenuItem
        '
        Me.EndeToolStripMenuItem.Name = ""
        Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndeToolStripMenuItem.Text = ""
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.ProductGrid)
        Me.C1Sizer1.Controls.Add(Me.ResultGrid)
        Me.C1Sizer1.Controls.Add(Me.SystemGrid)
        Me.C1Sizer1.Controls.Add(Me.Combo1)
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = ""
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = ""
        Me.C1Sizer1.Size = New System.Drawing.Size(829, 525)
        Me.C1Sizer1.TabIndex = 1
        Me.C1Sizer1.TabStop = False
        '
        'ProductGrid
        '
        Me.ProductGrid.ColumnInfo = ""
        Me.ProductGrid.Location = New System.Drawing.Point(586, 45)
        Me.ProductGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.ProductGrid.Name = ""
        Me.ProductGrid.Size = New System.Drawing.Size(239, 476)
        Me.ProductGrid.TabIndex = 12
        '
        'ResultGrid
        '
        Me.ResultGrid.ColumnInfo = ""
        Me.ResultGrid.Location = New System.Drawing.Point(4, 276)
        Me.ResultGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.ResultGrid.Name = ""
        Me.ResultGrid.Size = New System.Drawing.Size(578, 245)
        Me.ResultGrid.TabIndex = 11
        '
        'SystemGrid
        '
        Me.SystemGrid.ColumnInfo = ""
        Me.SystemGrid.Location = New System.Drawing.Point(4, 45)
        Me.SystemGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.SystemGrid.Name = ""
        Me.SystemGrid.Size = New System.Drawing.Size(578, 227)
        Me.SystemGrid.TabIndex = 10
        '
        'Combo1
        '
        Me.Combo1.FormattingEnabled = True
        Me.Combo1.Location = New System.Drawing.Point(586, 4)
        Me.Combo1.Name = ""
        Me.Combo1.Size = New System.Drawing.Size(239, 21)
        Me.Combo1.TabIndex = 9
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.LblAnzahlProdukte, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.NPbox, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 3, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel1.Name = ""
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(578, 37)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'LblAnzahlProdukte
        '
        Me.LblAnzahlProdukte.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblAnzahlProdukte.AutoSize = True
        Me.LblAnzahlProdukte.Location = New System.Drawing.Point(3, 11)
        Me.LblAnzahlProdukte.Name = ""
        Me.LblAnzahlProdukte.Size = New System.Drawing.Size(88, 13)
        Me.LblAnzahlProdukte.TabIndex = 0
        Me.LblAnzahlProdukte.Text = ""
        '
        'NPbox
        '
        Me.NPbox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NPbox.Location = New System.Drawing.Point(97, 8)
        Me.NPbox.Name = ""
        Me.NPbox.Size = New System.Drawing.Size(50, 20)
        Me.NPbox.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Button1.Location = New System.Drawing.Point(173, 3)
        Me.Button1.Name = ""
        Me.Button1.Size = New System.Drawing.Size(140, 30)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = ""
        Me.Button1.UseVisualStyleBackColor = True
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
        Me.KopierenToolStripMenuItem.Name = ""
        Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.KopierenToolStripMenuItem.Text = ""
        '
        'TeXFormatInsClipboardToolStripMenuItem
        '
        Me.TeXFormatInsClipboardToolStripMenuItem.Name = ""
        Me.TeXFormatInsClipboardToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXFormatInsClipboardToolStripMenuItem.Text = ""
        '
        'ExcelDateiSpeichernToolStripMenuItem
        '
        Me.ExcelDateiSpeichernToolStripMenuItem.Name = ""
        Me.ExcelDateiSpeichernToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelDateiSpeichernToolStripMenuItem.Text = ""
        '
        'DruckenToolStripMenuItem
        '
        Me.DruckenToolStripMenuItem.Name = ""
        Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DruckenToolStripMenuItem.Text = ""
        '
        'MainForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(829, 549)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MainForm2"
        Me.Text = ""
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        CType(Me.ProductGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SystemGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
