Namespace PMT
Partial Class Optionen
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim blend1 As System.Drawing.Drawing2D.Blend = New System.Drawing.Drawing2D.Blend()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.OptionenGanttCheckBox = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbSkalierungNein = New System.Windows.Forms.RadioButton()
        Me.rbSkalierungJa = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.tbSvg = New System.Windows.Forms.TextBox()
        Me.lblSvgFaktor = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tbHeight = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbWidth = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbLeft = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbTop = New System.Windows.Forms.TextBox()
        Me.gbScale = New System.Windows.Forms.GroupBox()
        Me.rbFit = New System.Windows.Forms.RadioButton()
        Me.rbWidth = New System.Windows.Forms.RadioButton()
        Me.rbHeight = New System.Windows.Forms.RadioButton()
        Me.rbMax = New System.Windows.Forms.RadioButton()
        Me.rbNone = New System.Windows.Forms.RadioButton()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.lblFarbTest = New System.Windows.Forms.Label()
        Me.CB_Tilecolor = New System.Windows.Forms.ComboBox()
        Me.chkHilfeSeiten = New System.Windows.Forms.CheckBox()
        Me.GroupOptimierung = New System.Windows.Forms.GroupBox()
        Me.chkGams = New System.Windows.Forms.CheckBox()
        Me.lblPythonHinweis = New System.Windows.Forms.Label()
        Me.chkOpl = New System.Windows.Forms.CheckBox()
        Me.chkAmpl = New System.Windows.Forms.CheckBox()
        Me.lblPythonTime = New System.Windows.Forms.Label()
        Me.tbPythonCpu = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RadioTabulator = New System.Windows.Forms.RadioButton()
        Me.RadioSemikolon = New System.Windows.Forms.RadioButton()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.txtTooltipFontsize = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.txtRibbonFontsize = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.txtMenuFontsize = New System.Windows.Forms.TextBox()
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.gbScale.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupOptimierung.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(440, 455)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(228, 53)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(121, 11)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(100, 30)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = ""
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(7, 11)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(100, 30)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = ""
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(8, 40)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(72, 24)
        Me.RadioButton1.TabIndex = 7
        Me.RadioButton1.Text = ""
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(8, 112)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(72, 24)
        Me.RadioButton2.TabIndex = 6
        Me.RadioButton2.Text = ""
        '
        'RadioButton3
        '
        Me.RadioButton3.Location = New System.Drawing.Point(8, 88)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(72, 24)
        Me.RadioButton3.TabIndex = 5
        Me.RadioButton3.Text = ""
        '
        'RadioButton4
        '
        Me.RadioButton4.Location = New System.Drawing.Point(8, 64)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(72, 24)
        Me.RadioButton4.TabIndex = 4
        Me.RadioButton4.Text = ""
        '
        'RadioButton5
        '
        Me.RadioButton5.Checked = True
        Me.RadioButton5.Location = New System.Drawing.Point(8, 16)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(72, 24)
        Me.RadioButton5.TabIndex = 3
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = ""
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage1.Controls.Add(Me.GroupBox9)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(648, 401)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Abhisss"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.OptionenGanttCheckBox)
        Me.GroupBox9.Location = New System.Drawing.Point(288, 273)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(307, 91)
        Me.GroupBox9.TabIndex = 10
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = ""
        '
        'OptionenGanttCheckBox
        '
        Me.OptionenGanttCheckBox.AutoSize = True
        Me.OptionenGanttCheckBox.Location = New System.Drawing.Point(27, 30)
        Me.OptionenGanttCheckBox.Name = "OptionenGanttCheckBox"
        Me.OptionenGanttCheckBox.Size = New System.Drawing.Size(154, 17)
        Me.OptionenGanttCheckBox.TabIndex = 7
        Me.OptionenGanttCheckBox.Text = ""
        Me.OptionenGanttCheckBox.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbSkalierungNein)
        Me.GroupBox2.Controls.Add(Me.rbSkalierungJa)
        Me.GroupBox2.Location = New System.Drawing.Point(47, 273)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(235, 91)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Eingabe Ermittlung"
        '
        'rbSkalierungNein
        '
        Me.rbSkalierungNein.Checked = True
        Me.rbSkalierungNein.Location = New System.Drawing.Point(41, 55)
        Me.rbSkalierungNein.Name = "rbSkalierungNein"
        Me.rbSkalierungNein.Size = New System.Drawing.Size(160, 24)
        Me.rbSkalierungNein.TabIndex = 5
        Me.rbSkalierungNein.TabStop = True
        Me.rbSkalierungNein.Text = ""
        '
        'rbSkalierungJa
        '
        Me.rbSkalierungJa.Checked = True
        Me.rbSkalierungJa.Location = New System.Drawing.Point(41, 25)
        Me.rbSkalierungJa.Name = "rbSkalierungJa"
        Me.rbSkalierungJa.Size = New System.Drawing.Size(170, 24)
        Me.rbSkalierungJa.TabIndex = 4
        Me.rbSkalierungJa.TabStop = True
        Me.rbSkalierungJa.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.gbScale)
        Me.GroupBox1.Location = New System.Drawing.Point(47, 18)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(548, 239)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Progressiv Ermittlung"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.tbSvg)
        Me.GroupBox4.Controls.Add(Me.lblSvgFaktor)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.tbHeight)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.tbWidth)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.tbLeft)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.tbTop)
        Me.GroupBox4.Location = New System.Drawing.Point(23, 31)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(479, 183)
        Me.GroupBox4.TabIndex = 9
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Eingabe sichtbarer Spalten"
        '
        'tbSvg
        '
        Me.tbSvg.Location = New System.Drawing.Point(374, 130)
        Me.tbSvg.Name = "tbSvg"
        Me.tbSvg.Size = New System.Drawing.Size(49, 20)
        Me.tbSvg.TabIndex = 13
        Me.tbSvg.Text = ""
        '
        'lblSvgFaktor
        '
        Me.lblSvgFaktor.Location = New System.Drawing.Point(8, 133)
        Me.lblSvgFaktor.Name = "lblSvgFaktor"
        Me.lblSvgFaktor.Size = New System.Drawing.Size(360, 42)
        Me.lblSvgFaktor.TabIndex = 12
        Me.lblSvgFaktor.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(129, 20)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = ""
        '
        'tbHeight
        '
        Me.tbHeight.Location = New System.Drawing.Point(374, 104)
        Me.tbHeight.Name = "tbHeight"
        Me.tbHeight.Size = New System.Drawing.Size(49, 20)
        Me.tbHeight.TabIndex = 10
        Me.tbHeight.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 78)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(129, 20)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = ""
        '
        'tbWidth
        '
        Me.tbWidth.Location = New System.Drawing.Point(374, 78)
        Me.tbWidth.Name = "tbWidth"
        Me.tbWidth.Size = New System.Drawing.Size(49, 20)
        Me.tbWidth.TabIndex = 8
        Me.tbWidth.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(129, 20)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = ""
        '
        'tbLeft
        '
        Me.tbLeft.Location = New System.Drawing.Point(374, 52)
        Me.tbLeft.Name = "tbLeft"
        Me.tbLeft.Size = New System.Drawing.Size(49, 20)
        Me.tbLeft.TabIndex = 6
        Me.tbLeft.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(129, 20)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Startdatum im"
        '
        'tbTop
        '
        Me.tbTop.Location = New System.Drawing.Point(374, 27)
        Me.tbTop.Name = "tbTop"
        Me.tbTop.Size = New System.Drawing.Size(49, 20)
        Me.tbTop.TabIndex = 4
        Me.tbTop.Text = ""
        '
        'gbScale
        '
        Me.gbScale.Controls.Add(Me.rbFit)
        Me.gbScale.Controls.Add(Me.rbWidth)
        Me.gbScale.Controls.Add(Me.rbHeight)
        Me.gbScale.Controls.Add(Me.rbMax)
        Me.gbScale.Controls.Add(Me.rbNone)
        Me.gbScale.Location = New System.Drawing.Point(467, 31)
        Me.gbScale.Name = "gbScale"
        Me.gbScale.Size = New System.Drawing.Size(75, 183)
        Me.gbScale.TabIndex = 8
        Me.gbScale.TabStop = False
        Me.gbScale.Text = ""
        '
        'rbFit
        '
        Me.rbFit.Location = New System.Drawing.Point(8, 48)
        Me.rbFit.Name = "rbFit"
        Me.rbFit.Size = New System.Drawing.Size(123, 24)
        Me.rbFit.TabIndex = 7
        Me.rbFit.Text = ""
        '
        'rbWidth
        '
        Me.rbWidth.Location = New System.Drawing.Point(8, 96)
        Me.rbWidth.Name = "rbWidth"
        Me.rbWidth.Size = New System.Drawing.Size(123, 24)
        Me.rbWidth.TabIndex = 6
        Me.rbWidth.Text = ""
        '
        'rbHeight
        '
        Me.rbHeight.Location = New System.Drawing.Point(8, 122)
        Me.rbHeight.Name = "rbHeight"
        Me.rbHeight.Size = New System.Drawing.Size(123, 24)
        Me.rbHeight.TabIndex = 5
        Me.rbHeight.Text = ""
        Me.rbHeight.Visible = False
        '
        'rbMax
        '
        Me.rbMax.Location = New System.Drawing.Point(8, 73)
        Me.rbMax.Name = "rbMax"
        Me.rbMax.Size = New System.Drawing.Size(123, 24)
        Me.rbMax.TabIndex = 4
        Me.rbMax.Text = ""
        '
        'rbNone
        '
        Me.rbNone.Checked = True
        Me.rbNone.Location = New System.Drawing.Point(8, 25)
        Me.rbNone.Name = "rbNone"
        Me.rbNone.Size = New System.Drawing.Size(123, 24)
        Me.rbNone.TabIndex = 3
        Me.rbNone.TabStop = True
        Me.rbNone.Text = ""
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(656, 427)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage2.Controls.Add(Me.GroupBox8)
        Me.TabPage2.Controls.Add(Me.GroupOptimierung)
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(648, 401)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "PM"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.lblFarbTest)
        Me.GroupBox8.Controls.Add(Me.CB_Tilecolor)
        Me.GroupBox8.Controls.Add(Me.chkHilfeSeiten)
        Me.GroupBox8.Location = New System.Drawing.Point(67, 316)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(480, 61)
        Me.GroupBox8.TabIndex = 12
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = ""
        Me.GroupBox8.Visible = False
        '
        'lblFarbTest
        '
        Me.lblFarbTest.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFarbTest.Location = New System.Drawing.Point(328, 24)
        Me.lblFarbTest.Name = "lblFarbTest"
        Me.lblFarbTest.Size = New System.Drawing.Size(88, 20)
        Me.lblFarbTest.TabIndex = 8
        Me.lblFarbTest.Text = ""
        '
        'CB_Tilecolor
        '
        Me.CB_Tilecolor.FormattingEnabled = True
        Me.CB_Tilecolor.Location = New System.Drawing.Point(34, 24)
        Me.CB_Tilecolor.Name = "CB_Tilecolor"
        Me.CB_Tilecolor.Size = New System.Drawing.Size(283, 21)
        Me.CB_Tilecolor.TabIndex = 6
        Me.CB_Tilecolor.Visible = False
        '
        'chkHilfeSeiten
        '
        Me.chkHilfeSeiten.AutoSize = True
        Me.chkHilfeSeiten.Checked = True
        Me.chkHilfeSeiten.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHilfeSeiten.Location = New System.Drawing.Point(414, 12)
        Me.chkHilfeSeiten.Name = "chkHilfeSeiten"
        Me.chkHilfeSeiten.Size = New System.Drawing.Size(56, 17)
        Me.chkHilfeSeiten.TabIndex = 5
        Me.chkHilfeSeiten.Text = ""
        Me.chkHilfeSeiten.UseVisualStyleBackColor = True
        Me.chkHilfeSeiten.Visible = False
        '
        'GroupOptimierung
        '
        Me.GroupOptimierung.Controls.Add(Me.chkGams)
        Me.GroupOptimierung.Controls.Add(Me.lblPythonHinweis)
        Me.GroupOptimierung.Controls.Add(Me.chkOpl)
        Me.GroupOptimierung.Controls.Add(Me.chkAmpl)
        Me.GroupOptimierung.Controls.Add(Me.lblPythonTime)
        Me.GroupOptimierung.Controls.Add(Me.tbPythonCpu)
        Me.GroupOptimierung.Location = New System.Drawing.Point(67, 29)
        Me.GroupOptimierung.Name = "GroupOptimierung"
        Me.GroupOptimierung.Size = New System.Drawing.Size(480, 181)
        Me.GroupOptimierung.TabIndex = 11
        Me.GroupOptimierung.TabStop = False
        Me.GroupOptimierung.Text = ""
        '
        'chkGams
        '
        Me.chkGams.AutoSize = True
        Me.chkGams.Location = New System.Drawing.Point(29, 31)
        Me.chkGams.Name = "chkGams"
        Me.chkGams.Size = New System.Drawing.Size(144, 17)
        Me.chkGams.TabIndex = 5
        Me.chkGams.Text = ""
        Me.chkGams.UseVisualStyleBackColor = True
        '
        'lblPythonHinweis
        '
        Me.lblPythonHinweis.AutoSize = True
        Me.lblPythonHinweis.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblPythonHinweis.Location = New System.Drawing.Point(26, 117)
        Me.lblPythonHinweis.Name = "lblPythonHinweis"
        Me.lblPythonHinweis.Size = New System.Drawing.Size(310, 13)
        Me.lblPythonHinweis.TabIndex = 4
        Me.lblPythonHinweis.Text = ""
        '
        'chkOpl
        '
        Me.chkOpl.AutoSize = True
        Me.chkOpl.Location = New System.Drawing.Point(262, 55)
        Me.chkOpl.Name = "chkOpl"
        Me.chkOpl.Size = New System.Drawing.Size(134, 17)
        Me.chkOpl.TabIndex = 3
        Me.chkOpl.Text = ""
        Me.chkOpl.UseVisualStyleBackColor = True
        '
        'chkAmpl
        '
        Me.chkAmpl.AutoSize = True
        Me.chkAmpl.Location = New System.Drawing.Point(262, 31)
        Me.chkAmpl.Name = "chkAmpl"
        Me.chkAmpl.Size = New System.Drawing.Size(142, 17)
        Me.chkAmpl.TabIndex = 2
        Me.chkAmpl.Text = ""
        Me.chkAmpl.UseVisualStyleBackColor = True
        '
        'lblPythonTime
        '
        Me.lblPythonTime.AutoSize = True
        Me.lblPythonTime.Location = New System.Drawing.Point(26, 91)
        Me.lblPythonTime.Name = "lblPythonTime"
        Me.lblPythonTime.Size = New System.Drawing.Size(204, 13)
        Me.lblPythonTime.TabIndex = 1
        Me.lblPythonTime.Text = ""
        '
        'tbPythonCpu
        '
        Me.tbPythonCpu.Location = New System.Drawing.Point(369, 88)
        Me.tbPythonCpu.Name = "tbPythonCpu"
        Me.tbPythonCpu.Size = New System.Drawing.Size(47, 20)
        Me.tbPythonCpu.TabIndex = 0
        Me.tbPythonCpu.Text = ""
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RadioTabulator)
        Me.GroupBox3.Controls.Add(Me.RadioSemikolon)
        Me.GroupBox3.Location = New System.Drawing.Point(67, 226)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(480, 79)
        Me.GroupBox3.TabIndex = 10
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "BDE"
        '
        'RadioTabulator
        '
        Me.RadioTabulator.Location = New System.Drawing.Point(34, 47)
        Me.RadioTabulator.Name = "RadioTabulator"
        Me.RadioTabulator.Size = New System.Drawing.Size(180, 24)
        Me.RadioTabulator.TabIndex = 5
        Me.RadioTabulator.Text = ""
        '
        'RadioSemikolon
        '
        Me.RadioSemikolon.Checked = True
        Me.RadioSemikolon.Location = New System.Drawing.Point(34, 20)
        Me.RadioSemikolon.Name = "RadioSemikolon"
        Me.RadioSemikolon.Size = New System.Drawing.Size(196, 24)
        Me.RadioSemikolon.TabIndex = 4
        Me.RadioSemikolon.TabStop = True
        Me.RadioSemikolon.Text = ""
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage3.Controls.Add(Me.GroupBox7)
        Me.TabPage3.Controls.Add(Me.GroupBox6)
        Me.TabPage3.Controls.Add(Me.GroupBox5)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(648, 401)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Vorkalkulation Mengenumsetzung"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.txtTooltipFontsize)
        Me.GroupBox7.Location = New System.Drawing.Point(98, 270)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(433, 82)
        Me.GroupBox7.TabIndex = 10
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Bestand"
        '
        'txtTooltipFontsize
        '
        Me.txtTooltipFontsize.Location = New System.Drawing.Point(84, 32)
        Me.txtTooltipFontsize.Name = "txtTooltipFontsize"
        Me.txtTooltipFontsize.Size = New System.Drawing.Size(32, 20)
        Me.txtTooltipFontsize.TabIndex = 9
        Me.txtTooltipFontsize.Text = ""
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.txtRibbonFontsize)
        Me.GroupBox6.Location = New System.Drawing.Point(98, 163)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(433, 82)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Bestand"
        '
        'txtRibbonFontsize
        '
        Me.txtRibbonFontsize.Location = New System.Drawing.Point(84, 32)
        Me.txtRibbonFontsize.Name = "txtRibbonFontsize"
        Me.txtRibbonFontsize.Size = New System.Drawing.Size(32, 20)
        Me.txtRibbonFontsize.TabIndex = 9
        Me.txtRibbonFontsize.Text = ""
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtMenuFontsize)
        Me.GroupBox5.Location = New System.Drawing.Point(98, 60)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(433, 82)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = ""
        '
        'txtMenuFontsize
        '
        Me.txtMenuFontsize.Location = New System.Drawing.Point(84, 32)
        Me.txtMenuFontsize.Name = "txtMenuFontsize"
        Me.txtMenuFontsize.Size = New System.Drawing.Size(32, 20)
        Me.txtMenuFontsize.TabIndex = 9
        Me.txtMenuFontsize.Text = ""
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        blend1.Factors = New Single() {0.0!, 1.0!}
        blend1.Positions = New Single() {0.0!, 1.0!}
        Me.C1Sizer1.Gradient.Blend = blend1
        Me.C1Sizer1.GridDefinition = ""
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 0)
        Me.C1Sizer1.Name = "C1Sizer1"
        Me.C1Sizer1.Size = New System.Drawing.Size(680, 520)
        Me.C1Sizer1.TabIndex = 2
        Me.C1Sizer1.Text = "C1Sizer1"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Optionen
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(680, 520)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.C1Sizer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Optionen"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Optionen"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.gbScale.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupOptimierung.ResumeLayout(False)
        Me.GroupOptimierung.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
