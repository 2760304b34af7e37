Namespace PMT
Partial Class Uniloc
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Uniloc))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.BeispieleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.AddFlow1 = New Lassalle.Flow.AddFlow()
        Me.C1Sizer2 = New C1.Win.C1Sizer.C1Sizer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox30 = New System.Windows.Forms.TextBox()
        Me.TextBox29 = New System.Windows.Forms.TextBox()
        Me.TextBox28 = New System.Windows.Forms.TextBox()
        Me.TextBox27 = New System.Windows.Forms.TextBox()
        Me.TextBox26 = New System.Windows.Forms.TextBox()
        Me.TextBox25 = New System.Windows.Forms.TextBox()
        Me.TextBox24 = New System.Windows.Forms.TextBox()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.LblYKoordinaten = New System.Windows.Forms.Label()
        Me.LblNachfragemenge = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.LblXKoordinaten = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.LblAnzahlBedarfsorte = New System.Windows.Forms.Label()
        Me.LblKoordinatendesLieferanten = New System.Windows.Forms.Label()
        Me.LblBeschaffungstransportkostensatz = New System.Windows.Forms.Label()
        Me.LblAbsatztransportkostensatz = New System.Windows.Forms.Label()
        Me.LLK = New System.Windows.Forms.TextBox()
        Me.C2K = New System.Windows.Forms.TextBox()
        Me.C3K = New System.Windows.Forms.TextBox()
        Me.XPK = New System.Windows.Forms.TextBox()
        Me.YPK = New System.Windows.Forms.TextBox()
        Me.List1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXFormatInsClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelDateiSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddflowContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AfSVGToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildSpeichernImWMFFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildKopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        CType(Me.C1Sizer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.List1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.AddflowContextMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BeispieleToolStripMenuItem, Me.EndeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = CStr(GetResourceObject(58))
        Me.MenuStrip1.Size = New System.Drawing.Size(1032, 24)
        Me.MenuStrip1.TabIndex = 8
        Me.MenuStrip1.Text = CStr(GetResourceObject(58))
        '
        'BeispieleToolStripMenuItem
        '
        Me.BeispieleToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Beispiel1ToolStripMenuItem, Me.Beispiel2ToolStripMenuItem, Me.Beispiel3ToolStripMenuItem})
        Me.BeispieleToolStripMenuItem.Name = CStr(GetResourceObject(290))
        Me.BeispieleToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.BeispieleToolStripMenuItem.Text = CStr(GetResourceObject(346))
        '
        'Beispiel1ToolStripMenuItem
        '
        Me.Beispiel1ToolStripMenuItem.Name = CStr(GetResourceObject(370))
        Me.Beispiel1ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel1ToolStripMenuItem.Text = CStr(GetResourceObject(426))
        '
        'Beispiel2ToolStripMenuItem
        '
        Me.Beispiel2ToolStripMenuItem.Name = CStr(GetResourceObject(452))
        Me.Beispiel2ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel2ToolStripMenuItem.Text = CStr(GetResourceObject(508))
        '
        'Beispiel3ToolStripMenuItem
        '
        Me.Beispiel3ToolStripMenuItem.Name = CStr(GetResourceObject(534))
        Me.Beispiel3ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel3ToolStripMenuItem.Text = CStr(GetResourceObject(590))
        '
        'EndeToolStripMenuItem
        '
        Me.EndeToolStripMenuItem.Name = CStr(GetResourceObject(696))
        Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndeToolStripMenuItem.Text = CStr(GetResourceObject(742))
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.AddFlow1)
        Me.C1Sizer1.Controls.Add(Me.C1Sizer2)
        Me.C1Sizer1.Controls.Add(Me.List1)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = CStr(GetResourceObject(302978))
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = CStr(GetResourceObject(934))
        Me.C1Sizer1.Size = New System.Drawing.Size(1032, 601)
        Me.C1Sizer1.TabIndex = 9
        Me.C1Sizer1.TabStop = False
        '
        'AddFlow1
        '
        Me.AddFlow1.BackColor = System.Drawing.Color.Lavender
        Me.AddFlow1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AddFlow1.CaptionModel.Dock = System.Windows.Forms.DockStyle.None
        Me.AddFlow1.CaptionModel.FillColor = System.Drawing.Color.Transparent
        Me.AddFlow1.CaptionModel.Font = New System.Drawing.Font(CStr(GetResourceObject(2466)), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddFlow1.CaptionModel.GradientColor = System.Drawing.Color.Transparent
        Me.AddFlow1.CaptionModel.Location = CType(resources.GetObject(CStr(GetResourceObject(51436))), System.Drawing.PointF)
        Me.AddFlow1.CaptionModel.Shadow.Size = New System.Drawing.Size(8, 8)
        Me.AddFlow1.CaptionModel.Size = New System.Drawing.SizeF(0!, 0!)
        Me.AddFlow1.CaptionModel.Tag = Nothing
        Me.AddFlow1.CaptionModel.Thickness = 1.0!
        Me.AddFlow1.CaptionModel.ZOrder = -1
        Me.AddFlow1.LinkSelectionAreaWidth = 6.0!
        Me.AddFlow1.Location = New System.Drawing.Point(392, 274)
        Me.AddFlow1.Name = CStr(GetResourceObject(32550))
        Me.AddFlow1.NodeModel.Font = New System.Drawing.Font(CStr(GetResourceObject(2466)), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddFlow1.NodeModel.GradientColor = System.Drawing.SystemColors.Window
        Me.AddFlow1.NodeModel.Location = CType(resources.GetObject(CStr(GetResourceObject(51474))), System.Drawing.PointF)
        Me.AddFlow1.NodeModel.Shadow.Size = New System.Drawing.Size(8, 8)
        Me.AddFlow1.NodeModel.Size = New System.Drawing.SizeF(0!, 0!)
        Me.AddFlow1.NodeModel.Tag = Nothing
        Me.AddFlow1.NodeModel.Thickness = 1.0!
        Me.AddFlow1.NodeModel.ZOrder = -1
        Me.AddFlow1.RemovePointDistance = 6.0!
        Me.AddFlow1.Size = New System.Drawing.Size(636, 323)
        Me.AddFlow1.TabIndex = 3
        '
        'C1Sizer2
        '
        Me.C1Sizer2.Controls.Add(Me.Panel1)
        Me.C1Sizer2.Controls.Add(Me.PictureBox1)
        Me.C1Sizer2.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer2.Controls.Add(Me.TableLayoutPanel3)
        Me.C1Sizer2.GridDefinition = CStr(GetResourceObject(303210))
        Me.C1Sizer2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer2.Location = New System.Drawing.Point(4, 4)
        Me.C1Sizer2.Name = CStr(GetResourceObject(4914))
        Me.C1Sizer2.Size = New System.Drawing.Size(1024, 266)
        Me.C1Sizer2.TabIndex = 2
        Me.C1Sizer2.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.PictureBox4)
        Me.Panel1.Controls.Add(Me.PictureBox3)
        Me.Panel1.Location = New System.Drawing.Point(710, 4)
        Me.Panel1.Name = CStr(GetResourceObject(79916))
        Me.Panel1.Size = New System.Drawing.Size(310, 132)
        Me.Panel1.TabIndex = 5
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject(CStr(GetResourceObject(303422))), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(235, 3)
        Me.PictureBox2.Name = CStr(GetResourceObject(303460))
        Me.PictureBox2.Size = New System.Drawing.Size(22, 21)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 3
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject(CStr(GetResourceObject(303486))), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(127, 3)
        Me.PictureBox4.Name = CStr(GetResourceObject(303524))
        Me.PictureBox4.Size = New System.Drawing.Size(58, 34)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 2
        Me.PictureBox4.TabStop = False
        Me.PictureBox4.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject(CStr(GetResourceObject(303550))), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(244, 57)
        Me.PictureBox3.Name = CStr(GetResourceObject(303588))
        Me.PictureBox3.Size = New System.Drawing.Size(35, 25)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 1
        Me.PictureBox3.TabStop = False
        Me.PictureBox3.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(710, 4)
        Me.PictureBox1.Name = CStr(GetResourceObject(51388))
        Me.PictureBox1.Size = New System.Drawing.Size(310, 132)
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel1.ColumnCount = 12
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox30, 10, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox29, 9, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox28, 8, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox27, 7, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox26, 6, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox25, 5, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox24, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox23, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox22, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox21, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox20, 10, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox19, 9, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox18, 8, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox17, 7, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox16, 6, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox15, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox14, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox13, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox12, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox11, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox10, 10, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox9, 9, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox8, 8, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox7, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox6, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox5, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox4, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox3, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox2, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblXKoordinaten, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblNachfragemenge, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblYKoordinaten, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 140)
        Me.TableLayoutPanel1.Name = CStr(GetResourceObject(954))
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(702, 122)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'TextBox30
        '
        Me.TextBox30.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox30.Location = New System.Drawing.Point(650, 91)
        Me.TextBox30.Name = CStr(GetResourceObject(73840))
        Me.TextBox30.Size = New System.Drawing.Size(46, 20)
        Me.TextBox30.TabIndex = 32
        '
        'TextBox29
        '
        Me.TextBox29.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox29.Location = New System.Drawing.Point(598, 91)
        Me.TextBox29.Name = CStr(GetResourceObject(73862))
        Me.TextBox29.Size = New System.Drawing.Size(46, 20)
        Me.TextBox29.TabIndex = 31
        '
        'TextBox28
        '
        Me.TextBox28.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox28.Location = New System.Drawing.Point(546, 91)
        Me.TextBox28.Name = CStr(GetResourceObject(73884))
        Me.TextBox28.Size = New System.Drawing.Size(46, 20)
        Me.TextBox28.TabIndex = 30
        '
        'TextBox27
        '
        Me.TextBox27.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox27.Location = New System.Drawing.Point(494, 91)
        Me.TextBox27.Name = CStr(GetResourceObject(73906))
        Me.TextBox27.Size = New System.Drawing.Size(46, 20)
        Me.TextBox27.TabIndex = 29
        '
        'TextBox26
        '
        Me.TextBox26.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox26.Location = New System.Drawing.Point(442, 91)
        Me.TextBox26.Name = CStr(GetResourceObject(73928))
        Me.TextBox26.Size = New System.Drawing.Size(46, 20)
        Me.TextBox26.TabIndex = 28
        '
        'TextBox25
        '
        Me.TextBox25.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox25.Location = New System.Drawing.Point(390, 91)
        Me.TextBox25.Name = CStr(GetResourceObject(73950))
        Me.TextBox25.Size = New System.Drawing.Size(46, 20)
        Me.TextBox25.TabIndex = 27
        '
        'TextBox24
        '
        Me.TextBox24.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox24.Location = New System.Drawing.Point(338, 91)
        Me.TextBox24.Name = CStr(GetResourceObject(73972))
        Me.TextBox24.Size = New System.Drawing.Size(46, 20)
        Me.TextBox24.TabIndex = 26
        '
        'TextBox23
        '
        Me.TextBox23.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox23.Location = New System.Drawing.Point(286, 91)
        Me.TextBox23.Name = CStr(GetResourceObject(73994))
        Me.TextBox23.Size = New System.Drawing.Size(46, 20)
        Me.TextBox23.TabIndex = 25
        '
        'TextBox22
        '
        Me.TextBox22.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox22.Location = New System.Drawing.Point(234, 91)
        Me.TextBox22.Name = CStr(GetResourceObject(74016))
        Me.TextBox22.Size = New System.Drawing.Size(46, 20)
        Me.TextBox22.TabIndex = 24
        '
        'TextBox21
        '
        Me.TextBox21.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox21.Location = New System.Drawing.Point(182, 91)
        Me.TextBox21.Name = CStr(GetResourceObject(74038))
        Me.TextBox21.Size = New System.Drawing.Size(46, 20)
        Me.TextBox21.TabIndex = 23
        '
        'TextBox20
        '
        Me.TextBox20.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox20.Location = New System.Drawing.Point(650, 50)
        Me.TextBox20.Name = CStr(GetResourceObject(74060))
        Me.TextBox20.Size = New System.Drawing.Size(46, 20)
        Me.TextBox20.TabIndex = 22
        '
        'TextBox19
        '
        Me.TextBox19.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox19.Location = New System.Drawing.Point(598, 50)
        Me.TextBox19.Name = CStr(GetResourceObject(74082))
        Me.TextBox19.Size = New System.Drawing.Size(46, 20)
        Me.TextBox19.TabIndex = 21
        '
        'TextBox18
        '
        Me.TextBox18.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox18.Location = New System.Drawing.Point(546, 50)
        Me.TextBox18.Name = CStr(GetResourceObject(74104))
        Me.TextBox18.Size = New System.Drawing.Size(46, 20)
        Me.TextBox18.TabIndex = 20
        '
        'TextBox17
        '
        Me.TextBox17.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox17.Location = New System.Drawing.Point(494, 50)
        Me.TextBox17.Name = CStr(GetResourceObject(74126))
        Me.TextBox17.Size = New System.Drawing.Size(46, 20)
        Me.TextBox17.TabIndex = 19
        '
        'TextBox16
        '
        Me.TextBox16.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox16.Location = New System.Drawing.Point(442, 50)
        Me.TextBox16.Name = CStr(GetResourceObject(74148))
        Me.TextBox16.Size = New System.Drawing.Size(46, 20)
        Me.TextBox16.TabIndex = 18
        '
        'TextBox15
        '
        Me.TextBox15.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox15.Location = New System.Drawing.Point(390, 50)
        Me.TextBox15.Name = CStr(GetResourceObject(74170))
        Me.TextBox15.Size = New System.Drawing.Size(46, 20)
        Me.TextBox15.TabIndex = 17
        '
        'TextBox14
        '
        Me.TextBox14.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox14.Location = New System.Drawing.Point(338, 50)
        Me.TextBox14.Name = CStr(GetResourceObject(74192))
        Me.TextBox14.Size = New System.Drawing.Size(46, 20)
        Me.TextBox14.TabIndex = 16
        '
        'TextBox13
        '
        Me.TextBox13.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox13.Location = New System.Drawing.Point(286, 50)
        Me.TextBox13.Name = CStr(GetResourceObject(74214))
        Me.TextBox13.Size = New System.Drawing.Size(46, 20)
        Me.TextBox13.TabIndex = 15
        '
        'TextBox12
        '
        Me.TextBox12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox12.Location = New System.Drawing.Point(234, 50)
        Me.TextBox12.Name = CStr(GetResourceObject(74236))
        Me.TextBox12.Size = New System.Drawing.Size(46, 20)
        Me.TextBox12.TabIndex = 14
        '
        'TextBox11
        '
        Me.TextBox11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox11.Location = New System.Drawing.Point(182, 50)
        Me.TextBox11.Name = CStr(GetResourceObject(74258))
        Me.TextBox11.Size = New System.Drawing.Size(46, 20)
        Me.TextBox11.TabIndex = 13
        '
        'TextBox10
        '
        Me.TextBox10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox10.Location = New System.Drawing.Point(650, 10)
        Me.TextBox10.Name = CStr(GetResourceObject(74280))
        Me.TextBox10.Size = New System.Drawing.Size(46, 20)
        Me.TextBox10.TabIndex = 12
        '
        'TextBox9
        '
        Me.TextBox9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox9.Location = New System.Drawing.Point(598, 10)
        Me.TextBox9.Name = CStr(GetResourceObject(74302))
        Me.TextBox9.Size = New System.Drawing.Size(46, 20)
        Me.TextBox9.TabIndex = 11
        '
        'TextBox8
        '
        Me.TextBox8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox8.Location = New System.Drawing.Point(546, 10)
        Me.TextBox8.Name = CStr(GetResourceObject(74322))
        Me.TextBox8.Size = New System.Drawing.Size(46, 20)
        Me.TextBox8.TabIndex = 10
        '
        'TextBox7
        '
        Me.TextBox7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox7.Location = New System.Drawing.Point(494, 10)
        Me.TextBox7.Name = CStr(GetResourceObject(74342))
        Me.TextBox7.Size = New System.Drawing.Size(46, 20)
        Me.TextBox7.TabIndex = 9
        '
        'TextBox6
        '
        Me.TextBox6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox6.Location = New System.Drawing.Point(442, 10)
        Me.TextBox6.Name = CStr(GetResourceObject(74362))
        Me.TextBox6.Size = New System.Drawing.Size(46, 20)
        Me.TextBox6.TabIndex = 8
        '
        'TextBox5
        '
        Me.TextBox5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox5.Location = New System.Drawing.Point(390, 10)
        Me.TextBox5.Name = CStr(GetResourceObject(74382))
        Me.TextBox5.Size = New System.Drawing.Size(46, 20)
        Me.TextBox5.TabIndex = 7
        '
        'TextBox4
        '
        Me.TextBox4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox4.Location = New System.Drawing.Point(338, 10)
        Me.TextBox4.Name = CStr(GetResourceObject(74402))
        Me.TextBox4.Size = New System.Drawing.Size(46, 20)
        Me.TextBox4.TabIndex = 6
        '
        'TextBox3
        '
        Me.TextBox3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox3.Location = New System.Drawing.Point(286, 10)
        Me.TextBox3.Name = CStr(GetResourceObject(74422))
        Me.TextBox3.Size = New System.Drawing.Size(46, 20)
        Me.TextBox3.TabIndex = 5
        '
        'TextBox2
        '
        Me.TextBox2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox2.Location = New System.Drawing.Point(234, 10)
        Me.TextBox2.Name = CStr(GetResourceObject(74442))
        Me.TextBox2.Size = New System.Drawing.Size(46, 20)
        Me.TextBox2.TabIndex = 4
        '
        'LblXKoordinaten
        '
        Me.LblXKoordinaten.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblXKoordinaten.AutoSize = True
        Me.LblXKoordinaten.Location = New System.Drawing.Point(3, 53)
        Me.LblXKoordinaten.Name = CStr(GetResourceObject(303614))
        Me.LblXKoordinaten.Size = New System.Drawing.Size(152, 13)
        Me.LblXKoordinaten.TabIndex = 1
        Me.LblXKoordinaten.Text = CStr(GetResourceObject(303648))
        '
        'LblNachfragemenge
        '
        Me.LblNachfragemenge.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblNachfragemenge.AutoSize = True
        Me.LblNachfragemenge.Location = New System.Drawing.Point(3, 94)
        Me.LblNachfragemenge.Name = CStr(GetResourceObject(303714))
        Me.LblNachfragemenge.Size = New System.Drawing.Size(173, 13)
        Me.LblNachfragemenge.TabIndex = 2
        Me.LblNachfragemenge.Text = CStr(GetResourceObject(303752))
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox1.Location = New System.Drawing.Point(182, 10)
        Me.TextBox1.Name = CStr(GetResourceObject(51330))
        Me.TextBox1.Size = New System.Drawing.Size(46, 20)
        Me.TextBox1.TabIndex = 3
        '
        'LblYKoordinaten
        '
        Me.LblYKoordinaten.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblYKoordinaten.AutoSize = True
        Me.LblYKoordinaten.Location = New System.Drawing.Point(3, 13)
        Me.LblYKoordinaten.Name = CStr(GetResourceObject(303822))
        Me.LblYKoordinaten.Size = New System.Drawing.Size(152, 13)
        Me.LblYKoordinaten.TabIndex = 0
        Me.LblYKoordinaten.Text = CStr(GetResourceObject(303856))
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 5
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.Button1, 4, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.LblAnzahlBedarfsorte, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.LblKoordinatendesLieferanten, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.LblBeschaffungstransportkostensatz, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.LblAbsatztransportkostensatz, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.LLK, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.C2K, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.C3K, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.XPK, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.YPK, 2, 1)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel3.Name = CStr(GetResourceObject(97528))
        Me.TableLayoutPanel3.RowCount = 5
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(702, 132)
        Me.TableLayoutPanel3.TabIndex = 2
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(320, 3)
        Me.Button1.Name = CStr(GetResourceObject(5022))
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 40
        Me.Button1.Text = CStr(GetResourceObject(32438))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'LblAnzahlBedarfsorte
        '
        Me.LblAnzahlBedarfsorte.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblAnzahlBedarfsorte.AutoSize = True
        Me.LblAnzahlBedarfsorte.Location = New System.Drawing.Point(3, 11)
        Me.LblAnzahlBedarfsorte.Name = CStr(GetResourceObject(303922))
        Me.LblAnzahlBedarfsorte.Size = New System.Drawing.Size(99, 13)
        Me.LblAnzahlBedarfsorte.TabIndex = 0
        Me.LblAnzahlBedarfsorte.Text = CStr(GetResourceObject(303966))
        '
        'LblKoordinatendesLieferanten
        '
        Me.LblKoordinatendesLieferanten.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblKoordinatendesLieferanten.AutoSize = True
        Me.LblKoordinatendesLieferanten.Location = New System.Drawing.Point(3, 44)
        Me.LblKoordinatendesLieferanten.Name = CStr(GetResourceObject(304010))
        Me.LblKoordinatendesLieferanten.Size = New System.Drawing.Size(143, 13)
        Me.LblKoordinatendesLieferanten.TabIndex = 1
        Me.LblKoordinatendesLieferanten.Text = CStr(GetResourceObject(304070))
        '
        'LblBeschaffungstransportkostensatz
        '
        Me.LblBeschaffungstransportkostensatz.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblBeschaffungstransportkostensatz.AutoSize = True
        Me.LblBeschaffungstransportkostensatz.Location = New System.Drawing.Point(3, 74)
        Me.LblBeschaffungstransportkostensatz.Name = CStr(GetResourceObject(304132))
        Me.LblBeschaffungstransportkostensatz.Size = New System.Drawing.Size(167, 13)
        Me.LblBeschaffungstransportkostensatz.TabIndex = 2
        Me.LblBeschaffungstransportkostensatz.Text = CStr(GetResourceObject(304204))
        '
        'LblAbsatztransportkostensatz
        '
        Me.LblAbsatztransportkostensatz.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblAbsatztransportkostensatz.AutoSize = True
        Me.LblAbsatztransportkostensatz.Location = New System.Drawing.Point(3, 104)
        Me.LblAbsatztransportkostensatz.Name = CStr(GetResourceObject(304274))
        Me.LblAbsatztransportkostensatz.Size = New System.Drawing.Size(134, 13)
        Me.LblAbsatztransportkostensatz.TabIndex = 3
        Me.LblAbsatztransportkostensatz.Text = CStr(GetResourceObject(304334))
        '
        'LowerLimitBox
        '
        Me.LLK.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LLK.Location = New System.Drawing.Point(176, 8)
        Me.LLK.Name = CStr(GetResourceObject(304392))
        Me.LLK.Size = New System.Drawing.Size(46, 20)
        Me.LLK.TabIndex = 33
        '
        'Column2Box
        '
        Me.C2K.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.C2K.Location = New System.Drawing.Point(176, 71)
        Me.C2K.Name = CStr(GetResourceObject(304402))
        Me.C2K.Size = New System.Drawing.Size(46, 20)
        Me.C2K.TabIndex = 34
        '
        'Column3Box
        '
        Me.C3K.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.C3K.Location = New System.Drawing.Point(176, 101)
        Me.C3K.Name = CStr(GetResourceObject(304412))
        Me.C3K.Size = New System.Drawing.Size(46, 20)
        Me.C3K.TabIndex = 35
        '
        'XPositionBox
        '
        Me.XPK.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.XPK.Location = New System.Drawing.Point(176, 41)
        Me.XPK.Name = CStr(GetResourceObject(304422))
        Me.XPK.Size = New System.Drawing.Size(46, 20)
        Me.XPK.TabIndex = 36
        '
        'YPositionBox
        '
        Me.YPK.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.YPK.Location = New System.Drawing.Point(228, 41)
        Me.YPK.Name = CStr(GetResourceObject(304432))
        Me.YPK.Size = New System.Drawing.Size(46, 20)
        Me.YPK.TabIndex = 37
        '
        'List1
        '
        Me.List1.ColumnInfo = CStr(GetResourceObject(20588))
        Me.List1.Location = New System.Drawing.Point(4, 274)
        Me.List1.Name = CStr(GetResourceObject(31264))
        Me.List1.Size = New System.Drawing.Size(384, 323)
        Me.List1.TabIndex = 0
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KopierenToolStripMenuItem, Me.TeXFormatInsClipboardToolStripMenuItem, Me.ExcelDateiSpeichernToolStripMenuItem, Me.DruckenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = CStr(GetResourceObject(1728))
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 92)
        '
        'KopierenToolStripMenuItem
        '
        Me.KopierenToolStripMenuItem.Name = CStr(GetResourceObject(1766))
        Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.KopierenToolStripMenuItem.Text = CStr(GetResourceObject(1820))
        '
        'TeXFormatInsClipboardToolStripMenuItem
        '
        Me.TeXFormatInsClipboardToolStripMenuItem.Name = CStr(GetResourceObject(1840))
        Me.TeXFormatInsClipboardToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXFormatInsClipboardToolStripMenuItem.Text = CStr(GetResourceObject(1920))
        '
        'ExcelDateiSpeichernToolStripMenuItem
        '
        Me.ExcelDateiSpeichernToolStripMenuItem.Name = CStr(GetResourceObject(1966))
        Me.ExcelDateiSpeichernToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelDateiSpeichernToolStripMenuItem.Text = CStr(GetResourceObject(2042))
        '
        'DruckenToolStripMenuItem
        '
        Me.DruckenToolStripMenuItem.Name = CStr(GetResourceObject(2088))
        Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DruckenToolStripMenuItem.Text = CStr(GetResourceObject(2140))
        '
        'ContextMenuStrip2
        '
        Me.AddflowContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AfSVGToolStripMenuItem1, Me.BildSpeichernImWMFFormatToolStripMenuItem, Me.BildKopierenToolStripMenuItem, Me.BildDruckenToolStripMenuItem})
        Me.AddflowContextMenuStrip.Name = CStr(GetResourceObject(1414))
        Me.AddflowContextMenuStrip.Size = New System.Drawing.Size(198, 92)
        '
        'AfSVGToolStripMenuItem1
        '
        Me.AfSVGToolStripMenuItem1.Name = CStr(GetResourceObject(175276))
        Me.AfSVGToolStripMenuItem1.Size = New System.Drawing.Size(197, 22)
        Me.AfSVGToolStripMenuItem1.Text = CStr(GetResourceObject(31918))
        '
        'BildSpeichernImWMFFormatToolStripMenuItem
        '
        Me.BildSpeichernImWMFFormatToolStripMenuItem.Name = CStr(GetResourceObject(31962))
        Me.BildSpeichernImWMFFormatToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.BildSpeichernImWMFFormatToolStripMenuItem.Text = CStr(GetResourceObject(268356))
        '
        'BildKopierenToolStripMenuItem
        '
        Me.BildKopierenToolStripMenuItem.Name = CStr(GetResourceObject(1548))
        Me.BildKopierenToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.BildKopierenToolStripMenuItem.Text = CStr(GetResourceObject(1610))
        '
        'BildDruckenToolStripMenuItem
        '
        Me.BildDruckenToolStripMenuItem.Name = CStr(GetResourceObject(1640))
        Me.BildDruckenToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.BildDruckenToolStripMenuItem.Text = CStr(GetResourceObject(1700))
        '
        'Uniloc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1032, 625)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = CStr(GetResourceObject(251630))
        Me.Text = CStr(GetResourceObject(304442))
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        CType(Me.C1Sizer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.List1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.AddflowContextMenuStrip.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
