Namespace PMT
Partial Class NewsVenderVertragRuecknahme
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeispieleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BerechnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.tbRestwert = New System.Windows.Forms.TextBox()
        Me.lblHandelspreis = New System.Windows.Forms.Label()
        Me.tbSigD = New System.Windows.Forms.TextBox()
        Me.tbEvonD = New System.Windows.Forms.TextBox()
        Me.lblRestwert = New System.Windows.Forms.Label()
        Me.lblProduktionskosten = New System.Windows.Forms.Label()
        Me.lblEvonNachfrage = New System.Windows.Forms.Label()
        Me.lblSigNachfrage = New System.Windows.Forms.Label()
        Me.lblPreis = New System.Windows.Forms.Label()
        Me.tbPreis = New System.Windows.Forms.TextBox()
        Me.tbProduktionskosten = New System.Windows.Forms.TextBox()
        Me.lblTransportkosten = New System.Windows.Forms.Label()
        Me.tbTransportkosten = New System.Windows.Forms.NumericUpDown()
        Me.tbEinstandspreis = New System.Windows.Forms.NumericUpDown()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.List1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXFormatInsClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelDateiSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.tbTransportkosten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbEinstandspreis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.List1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.BeispieleToolStripMenuItem, Me.BerechnenToolStripMenuItem, Me.EndeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = ResolveResource(58)
        Me.MenuStrip1.Size = New System.Drawing.Size(1175, 24)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = ResolveResource(58)
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.SpeichernToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = ResolveResource(82)
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiToolStripMenuItem.Text = ResolveResource(130)
        Me.DateiToolStripMenuItem.Visible = False
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = ResolveResource(146)
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.OpenToolStripMenuItem.Text = ResolveResource(196)
        '
        'SpeichernToolStripMenuItem
        '
        Me.SpeichernToolStripMenuItem.Name = ResolveResource(212)
        Me.SpeichernToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.SpeichernToolStripMenuItem.Text = ResolveResource(268)
        '
        'BeispieleToolStripMenuItem
        '
        Me.BeispieleToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Beispiel1ToolStripMenuItem, Me.Beispiel2ToolStripMenuItem, Me.Beispiel3ToolStripMenuItem})
        Me.BeispieleToolStripMenuItem.Name = ResolveResource(290)
        Me.BeispieleToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.BeispieleToolStripMenuItem.Text = ResolveResource(346)
        Me.BeispieleToolStripMenuItem.Visible = False
        '
        'Beispiel1ToolStripMenuItem
        '
        Me.Beispiel1ToolStripMenuItem.Name = ResolveResource(370)
        Me.Beispiel1ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel1ToolStripMenuItem.Text = ResolveResource(426)
        '
        'Beispiel2ToolStripMenuItem
        '
        Me.Beispiel2ToolStripMenuItem.Name = ResolveResource(452)
        Me.Beispiel2ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel2ToolStripMenuItem.Text = ResolveResource(508)
        '
        'Beispiel3ToolStripMenuItem
        '
        Me.Beispiel3ToolStripMenuItem.Name = ResolveResource(534)
        Me.Beispiel3ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel3ToolStripMenuItem.Text = ResolveResource(590)
        '
        'BerechnenToolStripMenuItem
        '
        Me.BerechnenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2})
        Me.BerechnenToolStripMenuItem.Name = ResolveResource(616)
        Me.BerechnenToolStripMenuItem.Size = New System.Drawing.Size(75, 20)
        Me.BerechnenToolStripMenuItem.Text = ResolveResource(672)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = ResolveResource(82974)
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(57, 6)
        '
        'EndeToolStripMenuItem
        '
        Me.EndeToolStripMenuItem.Name = ResolveResource(696)
        Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndeToolStripMenuItem.Text = ResolveResource(742)
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer1.Controls.Add(Me.TabControl1)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = ResolveResource(204522)
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = ResolveResource(934)
        Me.C1Sizer1.Size = New System.Drawing.Size(1175, 717)
        Me.C1Sizer1.TabIndex = 5
        Me.C1Sizer1.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 280.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.tbRestwert, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblHandelspreis, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.tbSigD, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.tbEvonD, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblRestwert, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblProduktionskosten, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblEvonNachfrage, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSigNachfrage, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPreis, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.tbPreis, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.tbProduktionskosten, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTransportkosten, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.tbTransportkosten, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.tbEinstandspreis, 1, 3)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 8)
        Me.TableLayoutPanel1.Name = ResolveResource(954)
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(370, 212)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'tbRestwert
        '
        Me.tbRestwert.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tbRestwert.Location = New System.Drawing.Point(283, 125)
        Me.tbRestwert.Name = ResolveResource(204782)
        Me.tbRestwert.Size = New System.Drawing.Size(63, 20)
        Me.tbRestwert.TabIndex = 16
        Me.tbRestwert.Text = ResolveResource(21934)
        '
        'lblHandelspreis
        '
        Me.lblHandelspreis.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblHandelspreis.AutoSize = True
        Me.lblHandelspreis.Location = New System.Drawing.Point(3, 98)
        Me.lblHandelspreis.Name = ResolveResource(204806)
        Me.lblHandelspreis.Size = New System.Drawing.Size(75, 13)
        Me.lblHandelspreis.TabIndex = 12
        Me.lblHandelspreis.Text = ResolveResource(204840)
        '
        'tbSigD
        '
        Me.tbSigD.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tbSigD.Location = New System.Drawing.Point(283, 65)
        Me.tbSigD.Name = ResolveResource(204872)
        Me.tbSigD.Size = New System.Drawing.Size(63, 20)
        Me.tbSigD.TabIndex = 11
        Me.tbSigD.Text = ResolveResource(119408)
        '
        'tbEvonD
        '
        Me.tbEvonD.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tbEvonD.Location = New System.Drawing.Point(283, 35)
        Me.tbEvonD.Name = ResolveResource(204888)
        Me.tbEvonD.Size = New System.Drawing.Size(63, 20)
        Me.tbEvonD.TabIndex = 10
        Me.tbEvonD.Text = ResolveResource(50762)
        '
        'lblRestwert
        '
        Me.lblRestwert.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRestwert.AutoSize = True
        Me.lblRestwert.Location = New System.Drawing.Point(3, 128)
        Me.lblRestwert.Name = ResolveResource(204906)
        Me.lblRestwert.Size = New System.Drawing.Size(49, 13)
        Me.lblRestwert.TabIndex = 8
        Me.lblRestwert.Text = ResolveResource(204932)
        '
        'lblProduktionskosten
        '
        Me.lblProduktionskosten.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblProduktionskosten.AutoSize = True
        Me.lblProduktionskosten.Location = New System.Drawing.Point(3, 8)
        Me.lblProduktionskosten.Name = ResolveResource(204952)
        Me.lblProduktionskosten.Size = New System.Drawing.Size(98, 13)
        Me.lblProduktionskosten.TabIndex = 2
        Me.lblProduktionskosten.Text = ResolveResource(204996)
        '
        'lblEvonNachfrage
        '
        Me.lblEvonNachfrage.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblEvonNachfrage.AutoSize = True
        Me.lblEvonNachfrage.Location = New System.Drawing.Point(3, 38)
        Me.lblEvonNachfrage.Name = ResolveResource(205036)
        Me.lblEvonNachfrage.Size = New System.Drawing.Size(72, 13)
        Me.lblEvonNachfrage.TabIndex = 4
        Me.lblEvonNachfrage.Text = ResolveResource(205072)
        '
        'lblSigNachfrage
        '
        Me.lblSigNachfrage.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSigNachfrage.AutoSize = True
        Me.lblSigNachfrage.Location = New System.Drawing.Point(3, 68)
        Me.lblSigNachfrage.Name = ResolveResource(205100)
        Me.lblSigNachfrage.Size = New System.Drawing.Size(111, 13)
        Me.lblSigNachfrage.TabIndex = 6
        Me.lblSigNachfrage.Text = ResolveResource(205134)
        '
        'lblPreis
        '
        Me.lblPreis.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPreis.AutoSize = True
        Me.lblPreis.Location = New System.Drawing.Point(3, 158)
        Me.lblPreis.Name = ResolveResource(205178)
        Me.lblPreis.Size = New System.Drawing.Size(30, 13)
        Me.lblPreis.TabIndex = 0
        Me.lblPreis.Text = ResolveResource(205198)
        '
        'tbPreis
        '
        Me.tbPreis.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tbPreis.Location = New System.Drawing.Point(283, 155)
        Me.tbPreis.Name = ResolveResource(205212)
        Me.tbPreis.Size = New System.Drawing.Size(63, 20)
        Me.tbPreis.TabIndex = 1
        Me.tbPreis.Text = ResolveResource(80672)
        '
        'tbProduktionskosten
        '
        Me.tbProduktionskosten.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tbProduktionskosten.Location = New System.Drawing.Point(283, 5)
        Me.tbProduktionskosten.Name = ResolveResource(205230)
        Me.tbProduktionskosten.Size = New System.Drawing.Size(63, 20)
        Me.tbProduktionskosten.TabIndex = 9
        Me.tbProduktionskosten.Text = ResolveResource(2200)
        '
        'lblTransportkosten
        '
        Me.lblTransportkosten.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTransportkosten.AutoSize = True
        Me.lblTransportkosten.Location = New System.Drawing.Point(3, 189)
        Me.lblTransportkosten.Name = ResolveResource(205272)
        Me.lblTransportkosten.Size = New System.Drawing.Size(84, 13)
        Me.lblTransportkosten.TabIndex = 18
        Me.lblTransportkosten.Text = ResolveResource(130828)
        '
        'tbTransportkosten
        '
        Me.tbTransportkosten.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tbTransportkosten.Location = New System.Drawing.Point(283, 186)
        Me.tbTransportkosten.Name = ResolveResource(205312)
        Me.tbTransportkosten.Size = New System.Drawing.Size(63, 20)
        Me.tbTransportkosten.TabIndex = 20
        '
        'tbEinstandspreis
        '
        Me.tbEinstandspreis.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tbEinstandspreis.Location = New System.Drawing.Point(283, 95)
        Me.tbEinstandspreis.Name = ResolveResource(205350)
        Me.tbEinstandspreis.Size = New System.Drawing.Size(63, 20)
        Me.tbEinstandspreis.TabIndex = 22
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(378, 4)
        Me.TabControl1.Name = ResolveResource(1080)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(793, 709)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.List1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = ResolveResource(1332)
        Me.TabPage2.Size = New System.Drawing.Size(785, 683)
        Me.TabPage2.TabIndex = 5
        Me.TabPage2.Text = ResolveResource(4732)
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'List1
        '
        Me.List1.ColumnInfo = ResolveResource(1268)
        Me.List1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.List1.Location = New System.Drawing.Point(0, 0)
        Me.List1.Margin = New System.Windows.Forms.Padding(2)
        Me.List1.Name = ResolveResource(31264)
        Me.List1.Size = New System.Drawing.Size(785, 683)
        Me.List1.TabIndex = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenToolStripMenuItem, Me.TeXFormatInsClipboardToolStripMenuItem, Me.ExcelDateiSpeichernToolStripMenuItem, Me.DruckenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = ResolveResource(1728)
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'KopierenToolStripMenuItem
        '
        Me.KopierenToolStripMenuItem.Name = ResolveResource(1766)
        Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.KopierenToolStripMenuItem.Text = ResolveResource(1820)
        '
        'TeXFormatInsClipboardToolStripMenuItem
        '
        Me.TeXFormatInsClipboardToolStripMenuItem.Name = ResolveResource(1840)
        Me.TeXFormatInsClipboardToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXFormatInsClipboardToolStripMenuItem.Text = ResolveResource(1920)
        '
        'ExcelDateiSpeichernToolStripMenuItem
        '
        Me.ExcelDateiSpeichernToolStripMenuItem.Name = ResolveResource(1966)
        Me.ExcelDateiSpeichernToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelDateiSpeichernToolStripMenuItem.Text = ResolveResource(2042)
        '
        'DruckenToolStripMenuItem
        '
        Me.DruckenToolStripMenuItem.Name = ResolveResource(2088)
        Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DruckenToolStripMenuItem.Text = ResolveResource(2140)
        '
        'NewsVenderVertragRuecknahme
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1175, 741)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = ResolveResource(205386)
        Me.Text = ResolveResource(205444)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.tbTransportkosten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbEinstandspreis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.List1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
