Namespace PMT
Partial Public Class Gantt

    ' The pieces name the form's controls in several ways; each name points at its field in
    ' PMT/Gantt.Designer.vb.
    Friend Shared Function GetChartContextMenu(f As Gantt) As System.Windows.Forms.ContextMenuStrip
        Return f.ContextMenuStrip4
    End Function
    Friend Shared Function GetCopyGanttChartToolStripMenuItem(f As Gantt) As System.Windows.Forms.ToolStripMenuItem
        Return f.GanttChartkopierenToolStripMenuItem
    End Function
    Friend Shared Function GetCopyTeXFormatToolStripMenuItem(f As Gantt) As System.Windows.Forms.ToolStripMenuItem
        Return f.TeXFormatInsClipboardToolStripMenuItem
    End Function
    Friend Shared Function GetCopyToolStripMenuItem(f As Gantt) As System.Windows.Forms.ToolStripMenuItem
        Return f.KopierenToolStripMenuItem
    End Function
    Friend Shared Function GetDataTabPage(f As Gantt) As System.Windows.Forms.TabPage
        Return f.TabPageDaten
    End Function
    Friend Shared Function GetDetailsCheckBox(f As Gantt) As System.Windows.Forms.CheckBox
        Return f.chkDetails
    End Function
    Friend Shared Function GetExitToolStripMenuItem(f As Gantt) As System.Windows.Forms.ToolStripMenuItem
        Return f.EndeToolStripMenuItem
    End Function
    Friend Shared Function GetFileToolStripMenuItem(f As Gantt) As System.Windows.Forms.ToolStripMenuItem
        Return f.DateiToolStripMenuItem
    End Function
    Friend Shared Function GetFontTextBox(f As Gantt) As System.Windows.Forms.TextBox
        Return f.txtSchrift
    End Function
    Friend Shared Function GetGanttControl(f As Gantt) As POMGantt
        Return f.PomGantt1
    End Function
    Friend Shared Function GetGanttTabPage(f As Gantt) As System.Windows.Forms.TabPage
        Return f.TabPageGantt
    End Function
    Friend Shared Function GetGridControl(f As Gantt) As C1.Win.C1FlexGrid.C1FlexGrid
        Return f.fg
    End Function
    Friend Shared Function GetMainContextMenu(f As Gantt) As System.Windows.Forms.ContextMenuStrip
        Return f.ContextMenuStrip1
    End Function
    Friend Shared Function GetMainTableLayout(f As Gantt) As System.Windows.Forms.TableLayoutPanel
        Return f.TableLayoutPanel1
    End Function
    Friend Shared Function GetMenuStrip(f As Gantt) As System.Windows.Forms.MenuStrip
        Return f.MenuStrip1
    End Function
    Friend Shared Function GetOpenToolStripMenuItem(f As Gantt) As System.Windows.Forms.ToolStripMenuItem
        Return f.ÖffnenToolStripMenuItem
    End Function
    Friend Shared Function GetPeriodLengthLabel(f As Gantt) As System.Windows.Forms.Label
        Return f.lblPeriodenlänge
    End Function
    Friend Shared Function GetPeriodLengthTextBox(f As Gantt) As System.Windows.Forms.TextBox
        Return f.txtPeriodenlaenge
    End Function
    Friend Shared Function GetPrintGanttChartToolStripMenuItem(f As Gantt) As System.Windows.Forms.ToolStripMenuItem
        Return f.GanttChartdruckenToolStripMenuItem
    End Function
    Friend Shared Function GetPrintToolStripMenuItem(f As Gantt) As System.Windows.Forms.ToolStripMenuItem
        Return f.DruckenToolStripMenuItem
    End Function
    Friend Shared Function GetProductsCheckBox(f As Gantt) As System.Windows.Forms.CheckBox
        Return f.chkProdukte
    End Function
    Friend Shared Function GetQuantitiesCheckBox(f As Gantt) As System.Windows.Forms.CheckBox
        Return f.chkMengen
    End Function
    Friend Shared Function GetRedrawToolStripMenuItem(f As Gantt) As System.Windows.Forms.ToolStripMenuItem
        Return f.NeuZeichnenToolStripMenuItem
    End Function
    Friend Shared Function GetSaveExcelFileToolStripMenuItem(f As Gantt) As System.Windows.Forms.ToolStripMenuItem
        Return f.ExcelDateiSpeichernToolStripMenuItem
    End Function
    Friend Shared Function GetSaveGanttChartToolStripMenuItem(f As Gantt) As System.Windows.Forms.ToolStripMenuItem
        Return f.GanttChartSpeichernToolStripMenuItem
    End Function
    Friend Shared Function GetSizerControl(f As Gantt) As C1.Win.C1Sizer.C1Sizer
        Return f.C1Sizer1
    End Function
    Friend Shared Function GetTabControl1(f As Gantt) As System.Windows.Forms.TabControl
        Return f.TabControl1
    End Function
    Friend Shared Function GetTimeLabel(f As Gantt) As System.Windows.Forms.Label
        Return f.lblZeit
    End Function
    Friend Shared Function GetToolStripSeparator1(f As Gantt) As System.Windows.Forms.ToolStripSeparator
        Return f.ToolStripMenuItem1
    End Function
    Friend Shared Function GetWindowLabel(f As Gantt) As System.Windows.Forms.Label
        Return f.lblFenster
    End Function
    Friend Shared Function GetWindowTextBox(f As Gantt) As System.Windows.Forms.TextBox
        Return f.txtFenster
    End Function
    Friend Shared Function GetZoomInToolStripMenuItem(f As Gantt) As System.Windows.Forms.ToolStripMenuItem
        Return f.ZeichenVergrößernToolStripMenuItem
    End Function
    Friend Shared Function GetZoomOutToolStripMenuItem(f As Gantt) As System.Windows.Forms.ToolStripMenuItem
        Return f.ZeichenVerkleinernToolStripMenuItem
    End Function
    Friend Shared Sub SetC1Sizer1(f As Gantt, value As C1.Win.C1Sizer.C1Sizer)
        f.C1Sizer1 = value
    End Sub
    Friend Shared Sub SetChartContextMenu(f As Gantt, value As System.Windows.Forms.ContextMenuStrip)
        f.ContextMenuStrip4 = value
    End Sub
    Friend Shared Sub SetCopyGanttChartToolStripMenuItem(f As Gantt, value As System.Windows.Forms.ToolStripMenuItem)
        f.GanttChartkopierenToolStripMenuItem = value
    End Sub
    Friend Shared Sub SetCopyTeXFormatToolStripMenuItem(f As Gantt, value As System.Windows.Forms.ToolStripMenuItem)
        f.TeXFormatInsClipboardToolStripMenuItem = value
    End Sub
    Friend Shared Sub SetCopyToolStripMenuItem(f As Gantt, value As System.Windows.Forms.ToolStripMenuItem)
        f.KopierenToolStripMenuItem = value
    End Sub
    Friend Shared Sub SetDataTabPage(f As Gantt, value As System.Windows.Forms.TabPage)
        f.TabPageDaten = value
    End Sub
    Friend Shared Sub SetDateiToolStripMenuItem(f As Gantt, value As System.Windows.Forms.ToolStripMenuItem)
        f.DateiToolStripMenuItem = value
    End Sub
    Friend Shared Sub SetDetailsCheck(f As Gantt, value As System.Windows.Forms.CheckBox)
        f.chkDetails = value
    End Sub
    Friend Shared Sub SetExitToolStripMenuItem(f As Gantt, value As System.Windows.Forms.ToolStripMenuItem)
        f.EndeToolStripMenuItem = value
    End Sub
    Friend Shared Sub SetFontBox(f As Gantt, value As System.Windows.Forms.TextBox)
        f.txtSchrift = value
    End Sub
    Friend Shared Sub SetGanttTabPage(f As Gantt, value As System.Windows.Forms.TabPage)
        f.TabPageGantt = value
    End Sub
    Friend Shared Sub SetGrid(f As Gantt, value As C1.Win.C1FlexGrid.C1FlexGrid)
        f.fg = value
    End Sub
    Friend Shared Sub SetMainContextMenu(f As Gantt, value As System.Windows.Forms.ContextMenuStrip)
        f.ContextMenuStrip1 = value
    End Sub
    Friend Shared Sub SetMenuStrip1(f As Gantt, value As System.Windows.Forms.MenuStrip)
        f.MenuStrip1 = value
    End Sub
    Friend Shared Sub SetOpenFileDialog(f As Gantt, value As System.Windows.Forms.OpenFileDialog)
        f.OpenFileDialog1 = value
    End Sub
    Friend Shared Sub SetOpenToolStripMenuItem(f As Gantt, value As System.Windows.Forms.ToolStripMenuItem)
        f.ÖffnenToolStripMenuItem = value
    End Sub
    Friend Shared Sub SetPeriodLengthBox(f As Gantt, value As System.Windows.Forms.TextBox)
        f.txtPeriodenlaenge = value
    End Sub
    Friend Shared Sub SetPeriodLengthLabel(f As Gantt, value As System.Windows.Forms.Label)
        f.lblPeriodenlänge = value
    End Sub
    Friend Shared Sub SetPomGantt1(f As Gantt, value As POMGantt)
        f.PomGantt1 = value
    End Sub
    Friend Shared Sub SetPrintGanttChartToolStripMenuItem(f As Gantt, value As System.Windows.Forms.ToolStripMenuItem)
        f.GanttChartdruckenToolStripMenuItem = value
    End Sub
    Friend Shared Sub SetPrintToolStripMenuItem(f As Gantt, value As System.Windows.Forms.ToolStripMenuItem)
        f.DruckenToolStripMenuItem = value
    End Sub
    Friend Shared Sub SetProductsCheck(f As Gantt, value As System.Windows.Forms.CheckBox)
        f.chkProdukte = value
    End Sub
    Friend Shared Sub SetQuantitiesCheck(f As Gantt, value As System.Windows.Forms.CheckBox)
        f.chkMengen = value
    End Sub
    Friend Shared Sub SetRedrawToolStripMenuItem(f As Gantt, value As System.Windows.Forms.ToolStripMenuItem)
        f.NeuZeichnenToolStripMenuItem = value
    End Sub
    Friend Shared Sub SetSaveExcelFileToolStripMenuItem(f As Gantt, value As System.Windows.Forms.ToolStripMenuItem)
        f.ExcelDateiSpeichernToolStripMenuItem = value
    End Sub
    Friend Shared Sub SetSaveGanttChartToolStripMenuItem(f As Gantt, value As System.Windows.Forms.ToolStripMenuItem)
        f.GanttChartSpeichernToolStripMenuItem = value
    End Sub
    Friend Shared Sub SetTabControl1(f As Gantt, value As System.Windows.Forms.TabControl)
        f.TabControl1 = value
    End Sub
    Friend Shared Sub SetTableLayoutPanel1(f As Gantt, value As System.Windows.Forms.TableLayoutPanel)
        f.TableLayoutPanel1 = value
    End Sub
    Friend Shared Sub SetTimeLabel(f As Gantt, value As System.Windows.Forms.Label)
        f.lblZeit = value
    End Sub
    Friend Shared Sub SetToolStripSeparator1(f As Gantt, value As System.Windows.Forms.ToolStripSeparator)
        f.ToolStripMenuItem1 = value
    End Sub
    Friend Shared Sub SetWindowBox(f As Gantt, value As System.Windows.Forms.TextBox)
        f.txtFenster = value
    End Sub
    Friend Shared Sub SetWindowLabel(f As Gantt, value As System.Windows.Forms.Label)
        f.lblFenster = value
    End Sub
    Friend Shared Sub SetZoomInToolStripMenuItem(f As Gantt, value As System.Windows.Forms.ToolStripMenuItem)
        f.ZeichenVergrößernToolStripMenuItem = value
    End Sub
    Friend Shared Sub SetZoomOutToolStripMenuItem(f As Gantt, value As System.Windows.Forms.ToolStripMenuItem)
        f.ZeichenVerkleinernToolStripMenuItem = value
    End Sub
    Friend Property MainContextMenu As System.Windows.Forms.ContextMenuStrip
        Get
            Return ContextMenuStrip1
        End Get
        Set(value As System.Windows.Forms.ContextMenuStrip)
            ContextMenuStrip1 = value
        End Set
    End Property
    Friend Property tblGantt As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return fg
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            fg = value
        End Set
    End Property
    Friend Property tabGantt As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return fg
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            fg = value
        End Set
    End Property
    Friend Property chtGantt As POMGantt
        Get
            Return PomGantt1
        End Get
        Set(value As POMGantt)
            PomGantt1 = value
        End Set
    End Property
    Friend Property cmsTabelle As System.Windows.Forms.ContextMenuStrip
        Get
            Return ContextMenuStrip1
        End Get
        Set(value As System.Windows.Forms.ContextMenuStrip)
            ContextMenuStrip1 = value
        End Set
    End Property
    Friend Property cmsChart As System.Windows.Forms.ContextMenuStrip
        Get
            Return ContextMenuStrip4
        End Get
        Set(value As System.Windows.Forms.ContextMenuStrip)
            ContextMenuStrip4 = value
        End Set
    End Property
    Friend Property tbTermin As System.Windows.Forms.TextBox
        Get
            Return txtFenster
        End Get
        Set(value As System.Windows.Forms.TextBox)
            txtFenster = value
        End Set
    End Property
    Friend Property tbzeitraum As System.Windows.Forms.TextBox
        Get
            Return txtPeriodenlaenge
        End Get
        Set(value As System.Windows.Forms.TextBox)
            txtPeriodenlaenge = value
        End Set
    End Property

    ' A production order of the viewer (Geometry.UiDefaults.ProductionOrder).
    Friend Shared Function GetJobMachine(o As Geometry.UiDefaults.ProductionOrder) As Integer
        Return o.JobMachine
    End Function
    Friend Shared Sub SetJobMachine(o As Geometry.UiDefaults.ProductionOrder, value As Integer)
        o.JobMachine = value
    End Sub
    Friend Shared Function GetJobProduct(o As Geometry.UiDefaults.ProductionOrder) As Integer
        Return o.JobProduct
    End Function
    Friend Shared Sub SetJobProduct(o As Geometry.UiDefaults.ProductionOrder, value As Integer)
        o.JobProduct = value
    End Sub
    Friend Shared Function GetJobName(o As Geometry.UiDefaults.ProductionOrder) As String
        Return o.JobName
    End Function
    Friend Shared Sub SetJobName(o As Geometry.UiDefaults.ProductionOrder, value As Object)
        o.JobName = CStr(value)
    End Sub
    Friend Shared Function GetJobPeriod(o As Geometry.UiDefaults.ProductionOrder) As Integer
        Return o.JobPeriod
    End Function
    Friend Shared Sub SetJobPeriod(o As Geometry.UiDefaults.ProductionOrder, value As Integer)
        o.JobPeriod = value
    End Sub
    Friend Shared Function GetJobProcessingTime(o As Geometry.UiDefaults.ProductionOrder) As Single
        Return o.JobProcessingTime
    End Function
    Friend Shared Sub SetJobProcessingTime(o As Geometry.UiDefaults.ProductionOrder, value As Single)
        o.JobProcessingTime = value
    End Sub
    Friend Shared Function GetJobWeight(o As Geometry.UiDefaults.ProductionOrder) As Single
        Return o.JobWeight
    End Function
    Friend Shared Sub SetJobWeight(o As Geometry.UiDefaults.ProductionOrder, value As Single)
        o.JobWeight = value
    End Sub
    Friend Shared Function GetItemIndex(o As Geometry.UiDefaults.ProductionOrder) As Integer
        Return o.ItemIndex
    End Function
    Friend Shared Sub SetItemIndex(o As Geometry.UiDefaults.ProductionOrder, value As Integer)
        o.ItemIndex = value
    End Sub
    Friend Shared Function GetJobTotal(o As Geometry.UiDefaults.ProductionOrder) As Integer
        Return o.JobTotal
    End Function
    Friend Shared Sub SetJobTotal(o As Geometry.UiDefaults.ProductionOrder, value As Integer)
        o.JobTotal = value
    End Sub
    Friend Shared Function GetItemScore(o As Geometry.UiDefaults.ProductionOrder) As Single
        Return o.ItemScore
    End Function

    ' Saves the chart as a picture of the given size (Gantt.4 POMsaveImageAs).
    Friend Shared Sub SaveChartImage(gantt As Object, fileName As String, width As Integer, height As Integer, format As System.Drawing.Imaging.ImageFormat)
        DirectCast(gantt, POMGantt).SaveImage(fileName, width, height, format)
    End Sub
    ' Grid jobs of the table's context menu (pomall): copy, TeX copy, Excel, print.
    Friend Shared Sub CopyGrid(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub
    Friend Shared Sub CopyGridAsTex(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub
    Friend Shared Sub SaveGridAsExcel(grid As Object, title As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, title)
    End Sub
    Friend Shared Sub PrintGrid(grid As Object, title As Object)
        PMT.pomall.fgDrucken(grid, title)
    End Sub

    ' The designer sets the counts of the option panel (TableLayoutPanel1) this way.
    Friend Shared Sub SetColumnCount(panel As Object, value As Integer)
        DirectCast(panel, TableLayoutPanel).ColumnCount = value
    End Sub
    Friend Shared Sub SetRowCount2(panel As Object, value As Integer)
        DirectCast(panel, TableLayoutPanel).RowCount = value
    End Sub

    Private _operationFontSize As Single

End Class
End Namespace
