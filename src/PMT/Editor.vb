Namespace PMT
    Partial Public Class Editor
        Inherits System.Windows.Forms.Form


        ''' <summary>
        ''' PufferGrid, TextBox1 and PictureBox1 start hidden. Only StationGrid and AddFlow1 show at
        ''' load.
        ''' </summary>
        Friend WithEvents PufferGrid As C1.Win.C1FlexGrid.C1FlexGrid
        ''' <summary>
        ''' StationGrid shares its column layout string and 197 by 54 size with PufferGrid, but sits
        ''' at 417,101 within C1Sizer1, where AddFlow1 fills the whole 921 by 572 area.
        ''' </summary>
        Friend WithEvents StationGrid As C1.Win.C1FlexGrid.C1FlexGrid
        ''' <summary>
        ''' The MenuStrip lists its six top-level items in the order New, Edit, View, Print, Help,
        ''' Back, flowing them across one 23-pixel row.
        ''' </summary>
        Friend WithEvents NewMenuItem As System.Windows.Forms.ToolStripMenuItem
        ''' <summary>
        ''' Edit's dropdown holds the four insert and delete items, but Delete Arrow starts hidden,
        ''' so only three show while it stays so.
        ''' </summary>
        Friend WithEvents EditMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents InsertNodeMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents InsertArrowMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents DeleteNodeMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents DeleteArrowMenuItem As System.Windows.Forms.ToolStripMenuItem
        ''' <summary>
        ''' View's dropdown holds Larger, Smaller, Normal and Fit, each 132 by 22.
        ''' </summary>
        Friend WithEvents ViewMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents LargerMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents SmallerMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents NormalMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents FitMenuItem As System.Windows.Forms.ToolStripMenuItem
        ''' <summary>
        ''' Print opens a dropdown whose single entry is Print Preview.
        ''' </summary>
        Friend WithEvents PrintMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents PrintPreviewMenuItem As System.Windows.Forms.ToolStripMenuItem
        ''' <summary>
        ''' Help and Back end the top-level row and have no dropdown items.
        ''' </summary>
        Friend WithEvents HelpMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents BackMenuItem As System.Windows.Forms.ToolStripMenuItem
        ''' <summary>
        ''' The form adds StatusStrip1 after ToolStripContainer1, so the strip docks at the bottom
        ''' first. The container then fills the remaining 662 - 22 = 640.
        ''' </summary>
        Friend WithEvents statusLabel As System.Windows.Forms.ToolStripStatusLabel

        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Me._components = New System.ComponentModel.Container
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Editor))
            Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer
            Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer
            Me.PufferGrid = New C1.Win.C1FlexGrid.C1FlexGrid
            Me.TextBox1 = New System.Windows.Forms.TextBox
            Me.PictureBox1 = New System.Windows.Forms.PictureBox
            Me.StationGrid = New C1.Win.C1FlexGrid.C1FlexGrid
            Me.AddFlow1 = New Lassalle.Flow.AddFlow
            Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
            Me.NewMenuItem = New System.Windows.Forms.ToolStripMenuItem
            Me.EditMenuItem = New System.Windows.Forms.ToolStripMenuItem
            Me.InsertNodeMenuItem = New System.Windows.Forms.ToolStripMenuItem
            Me.InsertArrowMenuItem = New System.Windows.Forms.ToolStripMenuItem
            Me.DeleteNodeMenuItem = New System.Windows.Forms.ToolStripMenuItem
            Me.DeleteArrowMenuItem = New System.Windows.Forms.ToolStripMenuItem
            Me.ViewMenuItem = New System.Windows.Forms.ToolStripMenuItem
            Me.LargerMenuItem = New System.Windows.Forms.ToolStripMenuItem
            Me.SmallerMenuItem = New System.Windows.Forms.ToolStripMenuItem
            Me.NormalMenuItem = New System.Windows.Forms.ToolStripMenuItem
            Me.FitMenuItem = New System.Windows.Forms.ToolStripMenuItem
            Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem
            Me.PrintPreviewMenuItem = New System.Windows.Forms.ToolStripMenuItem
            Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem
            Me.BackMenuItem = New System.Windows.Forms.ToolStripMenuItem
            Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
            Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
            Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
            Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
            Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton
            Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
            Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton
            Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
            Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton
            Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton
            Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton
            Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton
            Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
            Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton
            Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton
            Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox
            Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
            Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
            Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
            Me.statusLabel = New System.Windows.Forms.ToolStripStatusLabel
            Me.ToolStripContainer1.ContentPanel.SuspendLayout()
            Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
            Me.ToolStripContainer1.SuspendLayout()
            CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.C1Sizer1.SuspendLayout()
            CType(Me.PufferGrid, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.StationGrid, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.MenuStrip1.SuspendLayout()
            Me.ToolStrip1.SuspendLayout()
            CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.StatusStrip1.SuspendLayout()
            Me.SuspendLayout()
            '
            'ToolStripContainer1
            '
            '
            'ToolStripContainer1.ContentPanel
            '
            Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.C1Sizer1)
            Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(921, 572)
            Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
            Me.ToolStripContainer1.Name = "ToolStripContainer1"
            Me.ToolStripContainer1.Size = New System.Drawing.Size(921, 640)
            Me.ToolStripContainer1.TabIndex = 3
            Me.ToolStripContainer1.Text = "ToolStripContainer1"
            '
            'ToolStripContainer1.TopToolStripPanel
            '
            Me.ToolStripContainer1.TopToolStripPanel.BackColor = System.Drawing.SystemColors.ControlLightLight
            Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.MenuStrip1)
            Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
            '
            'C1Sizer1
            '
            Me.C1Sizer1.Controls.Add(Me.PufferGrid)
            Me.C1Sizer1.Controls.Add(Me.TextBox1)
            Me.C1Sizer1.Controls.Add(Me.PictureBox1)
            Me.C1Sizer1.Controls.Add(Me.StationGrid)
            Me.C1Sizer1.Controls.Add(Me.AddFlow1)
            Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.C1Sizer1.GridDefinition = "100:False:False;" & Global.Microsoft.VisualBasic.ChrW(9) & "100:False:False;"
            Me.C1Sizer1.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.C1Sizer1.Location = New System.Drawing.Point(0, 0)
            Me.C1Sizer1.Name = "C1Sizer1"
            Me.C1Sizer1.Size = New System.Drawing.Size(921, 572)
            Me.C1Sizer1.TabIndex = 1
            Me.C1Sizer1.TabStop = False
            '
            'PufferGrid
            '
            Me.PufferGrid.ColumnInfo = "10,1,0,0,0,95,Columns:"
            Me.PufferGrid.Location = New System.Drawing.Point(362, 262)
            Me.PufferGrid.Name = "PufferGrid"
            Me.PufferGrid.Rows.DefaultSize = 17
            Me.PufferGrid.Size = New System.Drawing.Size(197, 54)
            Me.PufferGrid.TabIndex = 4
            Me.PufferGrid.Visible = False
            '
            'TextBox1
            '
            Me.TextBox1.Location = New System.Drawing.Point(213, 111)
            Me.TextBox1.Name = "TextBox1"
            Me.TextBox1.Size = New System.Drawing.Size(71, 20)
            Me.TextBox1.TabIndex = 3
            Me.TextBox1.Visible = False
            '
            'PictureBox1
            '
            Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
            Me.PictureBox1.Location = New System.Drawing.Point(698, 25)
            Me.PictureBox1.Name = "PictureBox1"
            Me.PictureBox1.Size = New System.Drawing.Size(40, 46)
            Me.PictureBox1.TabIndex = 2
            Me.PictureBox1.TabStop = False
            Me.PictureBox1.Visible = False
            '
            'StationGrid
            '
            Me.StationGrid.ColumnInfo = "10,1,0,0,0,95,Columns:"
            Me.StationGrid.Location = New System.Drawing.Point(417, 101)
            Me.StationGrid.Name = "StationGrid"
            Me.StationGrid.Rows.DefaultSize = 17
            Me.StationGrid.Size = New System.Drawing.Size(197, 54)
            Me.StationGrid.TabIndex = 1
            '
            'AddFlow1
            '
            Me.AddFlow1.CaptionModel.Dock = System.Windows.Forms.DockStyle.None
            Me.AddFlow1.CaptionModel.FillColor = System.Drawing.Color.Transparent
            Me.AddFlow1.CaptionModel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.AddFlow1.CaptionModel.GradientColor = System.Drawing.Color.Transparent
            Me.AddFlow1.CaptionModel.Location = CType(resources.GetObject("AddFlow1.CaptionModel.Location"), System.Drawing.PointF)
            Me.AddFlow1.CaptionModel.ShadowSize = New System.Drawing.Size(8, 8)
            Me.AddFlow1.CaptionModel.Size = New System.Drawing.SizeF(0!, 0!)
            Me.AddFlow1.CaptionModel.Tag = Nothing
            Me.AddFlow1.CaptionModel.Thickness = 1.0!
            Me.AddFlow1.CaptionModel.ZOrder = -1
            Me.AddFlow1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.AddFlow1.LinkSelectionAreaWidth = 6.0!
            Me.AddFlow1.Location = New System.Drawing.Point(0, 0)
            Me.AddFlow1.Name = "AddFlow1"
            Me.AddFlow1.NodeModel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.AddFlow1.NodeModel.GradientColor = System.Drawing.SystemColors.Window
            Me.AddFlow1.NodeModel.Location = CType(resources.GetObject("AddFlow1.NodeModel.Location"), System.Drawing.PointF)
            Me.AddFlow1.NodeModel.ShadowSize = New System.Drawing.Size(8, 8)
            Me.AddFlow1.NodeModel.Size = New System.Drawing.SizeF(0!, 0!)
            Me.AddFlow1.NodeModel.Tag = Nothing
            Me.AddFlow1.NodeModel.Thickness = 1.0!
            Me.AddFlow1.NodeModel.ZOrder = -1
            Me.AddFlow1.RemovePointDistance = 6.0!
            Me.AddFlow1.Size = New System.Drawing.Size(921, 572)
            Me.AddFlow1.TabIndex = 0
            '
            'MenuStrip1
            '
            Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.None
            Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
            Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewMenuItem, Me.EditMenuItem, Me.ViewMenuItem, Me.PrintMenuItem, Me.HelpMenuItem, Me.BackMenuItem})
            Me.MenuStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
            Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
            Me.MenuStrip1.Name = "MenuStrip1"
            Me.MenuStrip1.Size = New System.Drawing.Size(921, 23)
            Me.MenuStrip1.TabIndex = 0
            Me.MenuStrip1.Text = "MenuStrip1"
            '
            'NewMenuItem
            '
            Me.NewMenuItem.Name = "NewMenuItem"
            Me.NewMenuItem.Size = New System.Drawing.Size(41, 19)
            Me.NewMenuItem.Text = "New"
            '
            'EditMenuItem
            '
            Me.EditMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertNodeMenuItem, Me.InsertArrowMenuItem, Me.DeleteNodeMenuItem, Me.DeleteArrowMenuItem})
            Me.EditMenuItem.Name = "EditMenuItem"
            Me.EditMenuItem.Size = New System.Drawing.Size(75, 19)
            Me.EditMenuItem.Text = "Edit"
            '
            'InsertNodeMenuItem
            '
            Me.InsertNodeMenuItem.Name = "InsertNodeMenuItem"
            Me.InsertNodeMenuItem.Size = New System.Drawing.Size(162, 22)
            Me.InsertNodeMenuItem.Text = "Insert Node"
            '
            'InsertArrowMenuItem
            '
            Me.InsertArrowMenuItem.Name = "InsertArrowMenuItem"
            Me.InsertArrowMenuItem.Size = New System.Drawing.Size(162, 22)
            Me.InsertArrowMenuItem.Text = "Insert Arrow"
            '
            'DeleteNodeMenuItem
            '
            Me.DeleteNodeMenuItem.Name = "DeleteNodeMenuItem"
            Me.DeleteNodeMenuItem.Size = New System.Drawing.Size(162, 22)
            Me.DeleteNodeMenuItem.Text = "Delete Node"
            '
            'DeleteArrowMenuItem
            '
            Me.DeleteArrowMenuItem.Name = "DeleteArrowMenuItem"
            Me.DeleteArrowMenuItem.Size = New System.Drawing.Size(162, 22)
            Me.DeleteArrowMenuItem.Text = "Delete Arrow"
            Me.DeleteArrowMenuItem.Visible = False
            '
            'ViewMenuItem
            '
            Me.ViewMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LargerMenuItem, Me.SmallerMenuItem, Me.NormalMenuItem, Me.FitMenuItem})
            Me.ViewMenuItem.Name = "ViewMenuItem"
            Me.ViewMenuItem.Size = New System.Drawing.Size(59, 19)
            Me.ViewMenuItem.Text = "View"
            '
            'LargerMenuItem
            '
            Me.LargerMenuItem.Name = "LargerMenuItem"
            Me.LargerMenuItem.Size = New System.Drawing.Size(132, 22)
            Me.LargerMenuItem.Text = "Larger"
            '
            'SmallerMenuItem
            '
            Me.SmallerMenuItem.Name = "SmallerMenuItem"
            Me.SmallerMenuItem.Size = New System.Drawing.Size(132, 22)
            Me.SmallerMenuItem.Text = "Smaller"
            '
            'NormalMenuItem
            '
            Me.NormalMenuItem.Name = "NormalMenuItem"
            Me.NormalMenuItem.Size = New System.Drawing.Size(132, 22)
            Me.NormalMenuItem.Text = "Normal"
            '
            'FitMenuItem
            '
            Me.FitMenuItem.Name = "FitMenuItem"
            Me.FitMenuItem.Size = New System.Drawing.Size(132, 22)
            Me.FitMenuItem.Text = "Fit"
            '
            'PrintMenuItem
            '
            Me.PrintMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrintPreviewMenuItem})
            Me.PrintMenuItem.Name = "PrintMenuItem"
            Me.PrintMenuItem.Size = New System.Drawing.Size(69, 19)
            Me.PrintMenuItem.Text = "Print"
            '
            'PrintPreviewMenuItem
            '
            Me.PrintPreviewMenuItem.Name = "PrintPreviewMenuItem"
            Me.PrintPreviewMenuItem.Size = New System.Drawing.Size(118, 22)
            Me.PrintPreviewMenuItem.Text = "Print Preview"
            '
            'HelpMenuItem
            '
            Me.HelpMenuItem.Name = "HelpMenuItem"
            Me.HelpMenuItem.Size = New System.Drawing.Size(44, 19)
            Me.HelpMenuItem.Text = "Help"
            '
            'BackMenuItem
            '
            Me.BackMenuItem.Name = "BackMenuItem"
            Me.BackMenuItem.Size = New System.Drawing.Size(56, 19)
            Me.BackMenuItem.Text = "Back"
            '
            'ToolStrip1
            '
            Me.ToolStrip1.AllowDrop = True
            Me.ToolStrip1.BackColor = System.Drawing.SystemColors.Window
            Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
            Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
            Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
            Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripSeparator2, Me.ToolStripButton2, Me.ToolStripButton4, Me.ToolStripButton3, Me.ToolStripButton5, Me.ToolStripSeparator1, Me.ToolStripButton6, Me.ToolStripButton7, Me.ToolStripButton8, Me.ToolStripButton11, Me.ToolStripSeparator3, Me.ToolStripButton10, Me.ToolStripButton9, Me.ToolStripTextBox1})
            Me.ToolStrip1.Location = New System.Drawing.Point(3, 23)
            Me.ToolStrip1.Name = "ToolStrip1"
            Me.ToolStrip1.Size = New System.Drawing.Size(375, 45)
            Me.ToolStrip1.TabIndex = 0
            Me.ToolStrip1.Text = "ToolStrip1"
            '
            'ToolStripButton1
            '
            Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
            Me.ToolStripButton1.Font = New System.Drawing.Font("Segoe UI", 18.0!)
            Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
            Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.ToolStripButton1.Name = "ToolStripButton1"
            Me.ToolStripButton1.Size = New System.Drawing.Size(38, 42)
            Me.ToolStripButton1.Tag = "ToolStripButton1"
            Me.ToolStripButton1.Text = "ToolStripButton1"
            Me.ToolStripButton1.ToolTipText = "ToolStripButton1"
            '
            'ToolStripSeparator2
            '
            Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
            Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 45)
            '
            'ToolStripButton2
            '
            Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
            Me.ToolStripButton2.Font = New System.Drawing.Font("Segoe UI", 16.0!)
            Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.ToolStripButton2.Name = "ToolStripButton2"
            Me.ToolStripButton2.Padding = New System.Windows.Forms.Padding(3)
            Me.ToolStripButton2.Size = New System.Drawing.Size(42, 42)
            Me.ToolStripButton2.Tag = "ToolStripButton2"
            Me.ToolStripButton2.Text = "ToolStripButton2"
            Me.ToolStripButton2.ToolTipText = "ToolStripButton2"
            '
            'ToolStripButton4
            '
            Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
            Me.ToolStripButton4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
            Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
            Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.RoyalBlue
            Me.ToolStripButton4.Name = "ToolStripButton4"
            Me.ToolStripButton4.Padding = New System.Windows.Forms.Padding(3)
            Me.ToolStripButton4.Size = New System.Drawing.Size(42, 42)
            Me.ToolStripButton4.Tag = "ToolStripButton4"
            Me.ToolStripButton4.Text = "ToolStripButton4"
            Me.ToolStripButton4.ToolTipText = "ToolStripButton4"
            '
            'ToolStripButton3
            '
            Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
            Me.ToolStripButton3.Font = New System.Drawing.Font("Segoe UI", 18.0!)
            Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
            Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.White
            Me.ToolStripButton3.Name = "ToolStripButton3"
            Me.ToolStripButton3.Padding = New System.Windows.Forms.Padding(3)
            Me.ToolStripButton3.Size = New System.Drawing.Size(44, 42)
            Me.ToolStripButton3.Tag = "ToolStripButton3"
            Me.ToolStripButton3.Text = "ToolStripButton3"
            Me.ToolStripButton3.ToolTipText = "ToolStripButton3"
            '
            'ToolStripButton5
            '
            Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
            Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
            Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.White
            Me.ToolStripButton5.Name = "ToolStripButton5"
            Me.ToolStripButton5.Padding = New System.Windows.Forms.Padding(3)
            Me.ToolStripButton5.Size = New System.Drawing.Size(42, 42)
            Me.ToolStripButton5.Tag = "ToolStripButton5"
            Me.ToolStripButton5.Text = "ToolStripButton5"
            Me.ToolStripButton5.ToolTipText = "ToolStripButton5"
            Me.ToolStripButton5.Visible = False
            '
            'ToolStripSeparator1
            '
            Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
            Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 45)
            '
            'ToolStripButton6
            '
            Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
            Me.ToolStripButton6.Font = New System.Drawing.Font("Segoe UI", 18.0!)
            Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
            Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.White
            Me.ToolStripButton6.Name = "ToolStripButton6"
            Me.ToolStripButton6.Size = New System.Drawing.Size(38, 42)
            Me.ToolStripButton6.Text = "ToolStripButton6"
            Me.ToolStripButton6.ToolTipText = "ToolStripButton6"
            '
            'ToolStripButton7
            '
            Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
            Me.ToolStripButton7.Font = New System.Drawing.Font("Segoe UI", 18.0!)
            Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.White
            Me.ToolStripButton7.Name = "ToolStripButton7"
            Me.ToolStripButton7.Size = New System.Drawing.Size(38, 42)
            Me.ToolStripButton7.Text = "ToolStripButton7"
            Me.ToolStripButton7.ToolTipText = "ToolStripButton7"
            '
            'ToolStripButton8
            '
            Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
            Me.ToolStripButton8.Font = New System.Drawing.Font("Segoe UI", 18.0!)
            Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.White
            Me.ToolStripButton8.Name = "ToolStripButton8"
            Me.ToolStripButton8.Size = New System.Drawing.Size(38, 42)
            Me.ToolStripButton8.Text = "ToolStripButton8"
            Me.ToolStripButton8.ToolTipText = "ToolStripButton8"
            Me.ToolStripButton8.Visible = False
            '
            'ToolStripButton11
            '
            Me.ToolStripButton11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
            Me.ToolStripButton11.Font = New System.Drawing.Font("Segoe UI", 16.0!)
            Me.ToolStripButton11.ImageTransparentColor = System.Drawing.Color.White
            Me.ToolStripButton11.Name = "ToolStripButton11"
            Me.ToolStripButton11.Size = New System.Drawing.Size(36, 42)
            Me.ToolStripButton11.Text = "ToolStripButton11"
            '
            'ToolStripSeparator3
            '
            Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
            Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 45)
            '
            'ToolStripButton10
            '
            Me.ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
            Me.ToolStripButton10.Font = New System.Drawing.Font("Segoe UI", 18.0!)
            Me.ToolStripButton10.ImageTransparentColor = System.Drawing.Color.White
            Me.ToolStripButton10.Name = "ToolStripButton10"
            Me.ToolStripButton10.Size = New System.Drawing.Size(38, 42)
            Me.ToolStripButton10.Text = "ToolStripButton10"
            '
            'ToolStripButton9
            '
            Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
            Me.ToolStripButton9.Font = New System.Drawing.Font("Segoe UI", 18.0!)
            Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.White
            Me.ToolStripButton9.Name = "ToolStripButton9"
            Me.ToolStripButton9.Size = New System.Drawing.Size(38, 42)
            Me.ToolStripButton9.Tag = "ToolStripButton9"
            Me.ToolStripButton9.Text = "ToolStripButton9"
            '
            'ToolStripTextBox1
            '
            Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
            Me.ToolStripTextBox1.Size = New System.Drawing.Size(100, 45)
            Me.ToolStripTextBox1.Visible = False
            '
            'ErrorProvider1
            '
            Me.ErrorProvider1.ContainerControl = Me
            '
            'StatusStrip1
            '
            Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statusLabel})
            Me.StatusStrip1.Location = New System.Drawing.Point(0, 640)
            Me.StatusStrip1.Name = "StatusStrip1"
            Me.StatusStrip1.Size = New System.Drawing.Size(921, 22)
            Me.StatusStrip1.TabIndex = 5
            Me.StatusStrip1.Text = "StatusStrip1"
            '
            'statusLabel
            '
            Me.statusLabel.Name = "statusLabel"
            Me.statusLabel.Size = New System.Drawing.Size(119, 17)
            Me.statusLabel.Text = "statusLabel"
            '
            'Editor
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(921, 662)
            Me.Controls.Add(Me.ToolStripContainer1)
            Me.Controls.Add(Me.StatusStrip1)
            Me.Name = "Editor"
            Me.Text = "Editor"
            Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
            Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
            Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
            Me.ToolStripContainer1.ResumeLayout(False)
            Me.ToolStripContainer1.PerformLayout()
            CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.C1Sizer1.ResumeLayout(False)
            Me.C1Sizer1.PerformLayout()
            CType(Me.PufferGrid, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.StationGrid, System.ComponentModel.ISupportInitialize).EndInit()
            Me.MenuStrip1.ResumeLayout(False)
            Me.MenuStrip1.PerformLayout()
            Me.ToolStrip1.ResumeLayout(False)
            Me.ToolStrip1.PerformLayout()
            CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.StatusStrip1.ResumeLayout(False)
            Me.StatusStrip1.PerformLayout()
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

    End Class
End Namespace
