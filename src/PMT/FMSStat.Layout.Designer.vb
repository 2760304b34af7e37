Namespace PMT
Partial Class FMSStat
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.BeispieleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Beispiel3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.List1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.List2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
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
        Me.lblMittlereBearbeitungszeit = New System.Windows.Forms.Label()
        Me.lblAnkunftswahrscheinlichkeit = New System.Windows.Forms.Label()
        Me.lblAnzahlServer = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblAnzahlStationen = New System.Windows.Forms.Label()
        Me.NPbox = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeXFormatInsClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelDateiSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        CType(Me.List1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.List2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BeispieleToolStripMenuItem, Me.EndeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(828, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'BeispieleToolStripMenuItem
        '
        Me.BeispieleToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Beispiel1ToolStripMenuItem, Me.Beispiel2ToolStripMenuItem, Me.Beispiel3ToolStripMenuItem})
        Me.BeispieleToolStripMenuItem.Name = "BeispieleToolStripMenuItem"
        Me.BeispieleToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.BeispieleToolStripMenuItem.Text = ""
        '
        'Beispiel1ToolStripMenuItem
        '
        Me.Beispiel1ToolStripMenuItem.Name = "Beispiel1ToolStripMenuItem"
        Me.Beispiel1ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel1ToolStripMenuItem.Text = ""
        '
        'Beispiel2ToolStripMenuItem
        '
        Me.Beispiel2ToolStripMenuItem.Name = "Beispiel2ToolStripMenuItem"
        Me.Beispiel2ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel2ToolStripMenuItem.Text = ""
        '
        'Beispiel3ToolStripMenuItem
        '
        Me.Beispiel3ToolStripMenuItem.Name = "Beispiel3ToolStripMenuItem"
        Me.Beispiel3ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Beispiel3ToolStripMenuItem.Text = ""
        '
        'EndeToolStripMenuItem
        '
        Me.EndeToolStripMenuItem.Name = "EndeToolStripMenuItem"
        Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndeToolStripMenuItem.Text = ""
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.List1)
        Me.C1Sizer1.Controls.Add(Me.List2)
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel2)
        Me.C1Sizer1.Controls.Add(Me.TableLayoutPanel1)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = ""
        Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 24)
        Me.C1Sizer1.Name = "C1Sizer1"
        Me.C1Sizer1.Size = New System.Drawing.Size(828, 629)
        Me.C1Sizer1.TabIndex = 3
        Me.C1Sizer1.TabStop = False
        '
        'List1
        '
        Me.List1.ColumnInfo = ""
        Me.List1.Location = New System.Drawing.Point(4, 164)
        Me.List1.Margin = New System.Windows.Forms.Padding(2)
        Me.List1.Name = "List1"
        Me.List1.Size = New System.Drawing.Size(402, 461)
        Me.List1.TabIndex = 12
        '
        'List2
        '
        Me.List2.ColumnInfo = ""
        Me.List2.Location = New System.Drawing.Point(410, 164)
        Me.List2.Margin = New System.Windows.Forms.Padding(2)
        Me.List2.Name = "List2"
        Me.List2.Size = New System.Drawing.Size(414, 461)
        Me.List2.TabIndex = 11
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 11
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox30, 10, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox29, 9, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox28, 8, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox27, 7, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox26, 6, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox25, 5, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox24, 4, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox23, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox22, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox21, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox20, 10, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox19, 9, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox18, 8, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox17, 7, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox16, 6, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox15, 5, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox14, 4, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox13, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox12, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox11, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox10, 10, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox9, 9, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox8, 8, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox7, 7, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox6, 6, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox5, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox4, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox3, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox2, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblMittlereBearbeitungszeit, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblAnkunftswahrscheinlichkeit, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblAnzahlServer, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox1, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(4, 44)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(820, 116)
        Me.TableLayoutPanel2.TabIndex = 9
        '
        'TextBox30
        '
        Me.TextBox30.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox30.Location = New System.Drawing.Point(708, 80)
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Size = New System.Drawing.Size(54, 20)
        Me.TextBox30.TabIndex = 32
        '
        'TextBox29
        '
        Me.TextBox29.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox29.Location = New System.Drawing.Point(648, 80)
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Size = New System.Drawing.Size(54, 20)
        Me.TextBox29.TabIndex = 31
        '
        'TextBox28
        '
        Me.TextBox28.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox28.Location = New System.Drawing.Point(588, 80)
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Size = New System.Drawing.Size(54, 20)
        Me.TextBox28.TabIndex = 30
        '
        'TextBox27
        '
        Me.TextBox27.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox27.Location = New System.Drawing.Point(528, 80)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Size = New System.Drawing.Size(54, 20)
        Me.TextBox27.TabIndex = 29
        '
        'TextBox26
        '
        Me.TextBox26.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox26.Location = New System.Drawing.Point(468, 80)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Size = New System.Drawing.Size(54, 20)
        Me.TextBox26.TabIndex = 28
        '
        'TextBox25
        '
        Me.TextBox25.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox25.Location = New System.Drawing.Point(408, 80)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Size = New System.Drawing.Size(54, 20)
        Me.TextBox25.TabIndex = 27
        '
        'TextBox24
        '
        Me.TextBox24.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox24.Location = New System.Drawing.Point(348, 80)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(54, 20)
        Me.TextBox24.TabIndex = 26
        '
        'TextBox23
        '
        Me.TextBox23.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox23.Location = New System.Drawing.Point(288, 80)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(54, 20)
        Me.TextBox23.TabIndex = 25
        '
        'TextBox22
        '
        Me.TextBox22.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox22.Location = New System.Drawing.Point(228, 80)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(54, 20)
        Me.TextBox22.TabIndex = 24
        '
        'TextBox21
        '
        Me.TextBox21.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox21.Location = New System.Drawing.Point(168, 80)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(54, 20)
        Me.TextBox21.TabIndex = 23
        '
        'TextBox20
        '
        Me.TextBox20.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox20.Location = New System.Drawing.Point(708, 44)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(54, 20)
        Me.TextBox20.TabIndex = 22
        '
        'TextBox19
        '
        Me.TextBox19.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox19.Location = New System.Drawing.Point(648, 44)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(54, 20)
        Me.TextBox19.TabIndex = 21
        '
        'TextBox18
        '
        Me.TextBox18.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox18.Location = New System.Drawing.Point(588, 44)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(54, 20)
        Me.TextBox18.TabIndex = 20
        '
        'TextBox17
        '
        Me.TextBox17.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox17.Location = New System.Drawing.Point(528, 44)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(54, 20)
        Me.TextBox17.TabIndex = 19
        '
        'TextBox16
        '
        Me.TextBox16.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox16.Location = New System.Drawing.Point(468, 44)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(54, 20)
        Me.TextBox16.TabIndex = 18
        '
        'TextBox15
        '
        Me.TextBox15.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox15.Location = New System.Drawing.Point(408, 44)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(54, 20)
        Me.TextBox15.TabIndex = 17
        '
        'TextBox14
        '
        Me.TextBox14.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox14.Location = New System.Drawing.Point(348, 44)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(54, 20)
        Me.TextBox14.TabIndex = 16
        '
        'TextBox13
        '
        Me.TextBox13.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox13.Location = New System.Drawing.Point(288, 44)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(54, 20)
        Me.TextBox13.TabIndex = 15
        '
        'TextBox12
        '
        Me.TextBox12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox12.Location = New System.Drawing.Point(228, 44)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(54, 20)
        Me.TextBox12.TabIndex = 14
        '
        'TextBox11
        '
        Me.TextBox11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox11.Location = New System.Drawing.Point(168, 44)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(54, 20)
        Me.TextBox11.TabIndex = 13
        '
        'TextBox10
        '
        Me.TextBox10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox10.Location = New System.Drawing.Point(708, 8)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(54, 20)
        Me.TextBox10.TabIndex = 12
        '
        'TextBox9
        '
        Me.TextBox9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox9.Location = New System.Drawing.Point(648, 8)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(54, 20)
        Me.TextBox9.TabIndex = 11
        '
        'TextBox8
        '
        Me.TextBox8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox8.Location = New System.Drawing.Point(588, 8)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(54, 20)
        Me.TextBox8.TabIndex = 10
        '
        'TextBox7
        '
        Me.TextBox7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox7.Location = New System.Drawing.Point(528, 8)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(54, 20)
        Me.TextBox7.TabIndex = 9
        '
        'TextBox6
        '
        Me.TextBox6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox6.Location = New System.Drawing.Point(468, 8)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(54, 20)
        Me.TextBox6.TabIndex = 8
        '
        'TextBox5
        '
        Me.TextBox5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox5.Location = New System.Drawing.Point(408, 8)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(54, 20)
        Me.TextBox5.TabIndex = 7
        '
        'TextBox4
        '
        Me.TextBox4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox4.Location = New System.Drawing.Point(348, 8)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(54, 20)
        Me.TextBox4.TabIndex = 6
        '
        'TextBox3
        '
        Me.TextBox3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox3.Location = New System.Drawing.Point(288, 8)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(54, 20)
        Me.TextBox3.TabIndex = 5
        '
        'TextBox2
        '
        Me.TextBox2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox2.Location = New System.Drawing.Point(228, 8)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(54, 20)
        Me.TextBox2.TabIndex = 4
        '
        'lblMittlereBearbeitungszeit
        '
        Me.lblMittlereBearbeitungszeit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMittlereBearbeitungszeit.AutoSize = True
        Me.lblMittlereBearbeitungszeit.Location = New System.Drawing.Point(3, 11)
        Me.lblMittlereBearbeitungszeit.Name = "lblMittlereBearbeitungszeit"
        Me.lblMittlereBearbeitungszeit.Size = New System.Drawing.Size(145, 13)
        Me.lblMittlereBearbeitungszeit.TabIndex = 0
        Me.lblMittlereBearbeitungszeit.Text = ""
        '
        'lblAnkunftswahrscheinlichkeit
        '
        Me.lblAnkunftswahrscheinlichkeit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAnkunftswahrscheinlichkeit.AutoSize = True
        Me.lblAnkunftswahrscheinlichkeit.Location = New System.Drawing.Point(3, 47)
        Me.lblAnkunftswahrscheinlichkeit.Name = "lblAnkunftswahrscheinlichkeit"
        Me.lblAnkunftswahrscheinlichkeit.Size = New System.Drawing.Size(159, 13)
        Me.lblAnkunftswahrscheinlichkeit.TabIndex = 1
        Me.lblAnkunftswahrscheinlichkeit.Text = ""
        '
        'lblAnzahlServer
        '
        Me.lblAnzahlServer.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAnzahlServer.AutoSize = True
        Me.lblAnzahlServer.Location = New System.Drawing.Point(3, 83)
        Me.lblAnzahlServer.Name = "lblAnzahlServer"
        Me.lblAnzahlServer.Size = New System.Drawing.Size(100, 13)
        Me.lblAnzahlServer.TabIndex = 2
        Me.lblAnzahlServer.Text = ""
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox1.Location = New System.Drawing.Point(168, 8)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(54, 20)
        Me.TextBox1.TabIndex = 3
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.lblAnzahlStationen, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.NPbox, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 3, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(820, 36)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'lblAnzahlStationen
        '
        Me.lblAnzahlStationen.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAnzahlStationen.AutoSize = True
        Me.lblAnzahlStationen.Location = New System.Drawing.Point(3, 11)
        Me.lblAnzahlStationen.Name = "lblAnzahlStationen"
        Me.lblAnzahlStationen.Size = New System.Drawing.Size(87, 13)
        Me.lblAnzahlStationen.TabIndex = 0
        Me.lblAnzahlStationen.Text = ""
        '
        'NPbox
        '
        Me.NPbox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NPbox.Location = New System.Drawing.Point(96, 8)
        Me.NPbox.Name = "NPbox"
        Me.NPbox.Size = New System.Drawing.Size(31, 20)
        Me.NPbox.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Button1.Location = New System.Drawing.Point(183, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(120, 30)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = ""
        Me.Button1.UseVisualStyleBackColor = True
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
        Me.KopierenToolStripMenuItem.Text = ""
        '
        'TeXFormatInsClipboardToolStripMenuItem
        '
        Me.TeXFormatInsClipboardToolStripMenuItem.Name = "TeXFormatInsClipboardToolStripMenuItem"
        Me.TeXFormatInsClipboardToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TeXFormatInsClipboardToolStripMenuItem.Text = ""
        '
        'ExcelDateiSpeichernToolStripMenuItem
        '
        Me.ExcelDateiSpeichernToolStripMenuItem.Name = "ExcelDateiSpeichernToolStripMenuItem"
        Me.ExcelDateiSpeichernToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExcelDateiSpeichernToolStripMenuItem.Text = ""
        '
        'DruckenToolStripMenuItem
        '
        Me.DruckenToolStripMenuItem.Name = "DruckenToolStripMenuItem"
        Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DruckenToolStripMenuItem.Text = ""
        '
        'FMSStat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(828, 653)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = "FMSStat"
        Me.Text = ""
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        CType(Me.List1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.List2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
