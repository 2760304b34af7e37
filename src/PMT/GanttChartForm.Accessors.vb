Namespace PMT
Partial Public Class GanttChartForm

    ' The pieces name the form's controls in several ways; each name points at its WithEvents field (PMT/GanttChartForm.vb).
    Friend Shared Function GetArrivalTimesMenuItem(f As GanttChartForm) As System.Windows.Forms.ToolStripMenuItem
        Return f._arrivalTimesMenuItem
    End Function
    Friend Shared Function GetC1Sizer(f As GanttChartForm) As C1.Win.C1Sizer.C1Sizer
        Return f._sizer
    End Function
    Friend Shared Function GetErrorProvider(f As GanttChartForm) As System.Windows.Forms.ErrorProvider
        Return f._errorProvider
    End Function
    Friend Shared Function GetContextMenuStrip1(f As GanttChartForm) As System.Windows.Forms.ContextMenuStrip
        Return f._contextMenu
    End Function
    Friend Shared Function GetContextMenuStrip4(f As GanttChartForm) As System.Windows.Forms.ContextMenuStrip
        Return f._ganttContextMenu
    End Function
    Friend Shared Function GetCopyMenuItem(f As GanttChartForm) As System.Windows.Forms.ToolStripMenuItem
        Return f._copyMenuItem
    End Function
    Friend Shared Function GetExample1MenuItem(f As GanttChartForm) As System.Windows.Forms.ToolStripMenuItem
        Return f._example1MenuItem
    End Function
    Friend Shared Function GetExample2MenuItem(f As GanttChartForm) As System.Windows.Forms.ToolStripMenuItem
        Return f._example2MenuItem
    End Function
    Friend Shared Function GetExample3MenuItem(f As GanttChartForm) As System.Windows.Forms.ToolStripMenuItem
        Return f._example3MenuItem
    End Function
    Friend Shared Function GetExample4MenuItem(f As GanttChartForm) As System.Windows.Forms.ToolStripMenuItem
        Return f._example4MenuItem
    End Function
    Friend Shared Function GetExamplesMenuItem(f As GanttChartForm) As System.Windows.Forms.ToolStripMenuItem
        Return f._examplesMenuItem
    End Function
    Friend Shared Function GetExcelSaveMenuItem(f As GanttChartForm) As System.Windows.Forms.ToolStripMenuItem
        Return f._excelSaveMenuItem
    End Function
    Friend Shared Function GetExitMenuItem(f As GanttChartForm) As System.Windows.Forms.ToolStripMenuItem
        Return f._exitMenuItem
    End Function
    Friend Shared Function GetFileMenuItem(f As GanttChartForm) As System.Windows.Forms.ToolStripMenuItem
        Return f._fileMenuItem
    End Function
    Friend Shared Function GetFirstButton(f As GanttChartForm) As System.Windows.Forms.Button
        Return f._actionButton
    End Function
    Friend Shared Function GetFirstTabPage(f As GanttChartForm) As System.Windows.Forms.TabPage
        Return f._firstTabPage
    End Function
    Friend Shared Function GetGanttChartCopyMenuItem(f As GanttChartForm) As System.Windows.Forms.ToolStripMenuItem
        Return f._copyGanttMenuItem
    End Function
    Friend Shared Function GetGanttChartPrintMenuItem(f As GanttChartForm) As System.Windows.Forms.ToolStripMenuItem
        Return f._ganttPrintMenuItem
    End Function
    Friend Shared Function GetGanttChartSaveMenuItem(f As GanttChartForm) As System.Windows.Forms.ToolStripMenuItem
        Return f._ganttSaveMenuItem
    End Function
    Friend Shared Function GetGanttChartSaveSvgMenuItem(f As GanttChartForm) As System.Windows.Forms.ToolStripMenuItem
        Return f._ganttChartSaveMenuItem
    End Function
    Friend Shared Function GetGlsys(f As GanttChartForm) As C1.Win.C1FlexGrid.C1FlexGrid
        Return f._glsysGrid
    End Function
    Friend Shared Function GetListControl(f As GanttChartForm) As C1.Win.C1FlexGrid.C1FlexGrid
        Return f._list1Grid
    End Function
    Friend Shared Function GetMachineCountLabel(f As GanttChartForm) As System.Windows.Forms.Label
        Return f._machineCountLabel
    End Function
    Friend Shared Function GetMachinesControl(f As GanttChartForm) As System.Windows.Forms.TextBox
        Return f._machineCountBox
    End Function
    Friend Shared Function GetMainTabControl(f As GanttChartForm) As System.Windows.Forms.TabControl
        Return f._tabControl
    End Function
    Friend Shared Function GetMenuStrip1(f As GanttChartForm) As System.Windows.Forms.MenuStrip
        Return f._menuStrip
    End Function
    Friend Shared Function GetOpenFileDialog(f As GanttChartForm) As System.Windows.Forms.OpenFileDialog
        Return f._openFileDialog
    End Function
    Friend Shared Function GetOpenMenuItem(f As GanttChartForm) As System.Windows.Forms.ToolStripMenuItem
        Return f._openMenuItem
    End Function
    Friend Shared Function GetOptionsMenuItem(f As GanttChartForm) As System.Windows.Forms.ToolStripMenuItem
        Return f._optionsMenuItem
    End Function
    Friend Shared Function GetOrderCountLabel(f As GanttChartForm) As System.Windows.Forms.Label
        Return f._orderCountLabel
    End Function
    Friend Shared Function GetOrdersControl(f As GanttChartForm) As System.Windows.Forms.TextBox
        Return f._orderCountTextBox
    End Function
    Friend Shared Function GetPomGantt(f As GanttChartForm) As POMGantt
        Return f._ganttChart
    End Function
    Friend Shared Function GetPrintMenuItem(f As GanttChartForm) As System.Windows.Forms.ToolStripMenuItem
        Return f._printMenuItem
    End Function
    Friend Shared Function GetSaveMenuItem(f As GanttChartForm) As System.Windows.Forms.ToolStripMenuItem
        Return f._saveMenuItem
    End Function
    Friend Shared Function GetSecondTabPage(f As GanttChartForm) As System.Windows.Forms.TabPage
        Return f._secondTabPage
    End Function
    Friend Shared Function GetStatusStrip1(f As GanttChartForm) As System.Windows.Forms.StatusStrip
        Return f._statusBar
    End Function
    Friend Shared Function GetTableLayoutPanel3(f As GanttChartForm) As System.Windows.Forms.TableLayoutPanel
        Return f._tableLayoutPanel
    End Function
    Friend Shared Function GetTexFormatClipboardMenuItem(f As GanttChartForm) As System.Windows.Forms.ToolStripMenuItem
        Return f._texFormatInsClipboardMenuItem
    End Function
    Friend Shared Function GetToolStripMenuItem1(f As GanttChartForm) As System.Windows.Forms.ToolStripSeparator
        Return f._menuSeparator
    End Function
    Friend Shared Function GetToolStripStatusLabel1(f As GanttChartForm) As System.Windows.Forms.ToolStripStatusLabel
        Return f._statusLabel
    End Function
    Friend Shared Function GetZoomInMenuItem(f As GanttChartForm) As System.Windows.Forms.ToolStripMenuItem
        Return f._zoomInMenuItem
    End Function
    Friend Shared Function GetZoomOutMenuItem(f As GanttChartForm) As System.Windows.Forms.ToolStripMenuItem
        Return f._zoomOutMenuItem
    End Function
    Friend Shared Sub SetArrivalTimesMenuItem(f As GanttChartForm, value As System.Windows.Forms.ToolStripMenuItem)
        f._arrivalTimesMenuItem = value
    End Sub
    Friend Shared Sub SetButton1(f As GanttChartForm, value As System.Windows.Forms.Button)
        f._actionButton = value
    End Sub
    Friend Shared Sub SetC1Sizer(f As GanttChartForm, value As C1.Win.C1Sizer.C1Sizer)
        f._sizer = value
    End Sub
    Friend Shared Sub SetContextMenuStrip1(f As GanttChartForm, value As System.Windows.Forms.ContextMenuStrip)
        f._contextMenu = value
    End Sub
    Friend Shared Sub SetContextMenuStrip4(f As GanttChartForm, value As System.Windows.Forms.ContextMenuStrip)
        f._ganttContextMenu = value
    End Sub
    Friend Shared Sub SetCopyMenuItem(f As GanttChartForm, value As System.Windows.Forms.ToolStripMenuItem)
        f._copyMenuItem = value
    End Sub
    Friend Shared Sub SetEndMenuItem(f As GanttChartForm, value As System.Windows.Forms.ToolStripMenuItem)
        f._exitMenuItem = value
    End Sub
    Friend Shared Sub SetErrorProvider(f As GanttChartForm, value As System.Windows.Forms.ErrorProvider)
        f._errorProvider = value
    End Sub
    Friend Shared Sub SetExample1MenuItem(f As GanttChartForm, value As System.Windows.Forms.ToolStripMenuItem)
        f._example1MenuItem = value
    End Sub
    Friend Shared Sub SetExample2MenuItem(f As GanttChartForm, value As System.Windows.Forms.ToolStripMenuItem)
        f._example2MenuItem = value
    End Sub
    Friend Shared Sub SetExample3MenuItem(f As GanttChartForm, value As System.Windows.Forms.ToolStripMenuItem)
        f._example3MenuItem = value
    End Sub
    Friend Shared Sub SetExample4MenuItem(f As GanttChartForm, value As System.Windows.Forms.ToolStripMenuItem)
        f._example4MenuItem = value
    End Sub
    Friend Shared Sub SetExamplesMenuItem(f As GanttChartForm, value As System.Windows.Forms.ToolStripMenuItem)
        f._examplesMenuItem = value
    End Sub
    Friend Shared Sub SetExcelExportMenuItem(f As GanttChartForm, value As System.Windows.Forms.ToolStripMenuItem)
        f._excelSaveMenuItem = value
    End Sub
    Friend Shared Sub SetFileMenuItem(f As GanttChartForm, value As System.Windows.Forms.ToolStripMenuItem)
        f._fileMenuItem = value
    End Sub
    Friend Shared Sub SetGanttChart(f As GanttChartForm, value As POMGantt)
        f._ganttChart = value
    End Sub
    Friend Shared Sub SetGanttCopyMenuItem(f As GanttChartForm, value As System.Windows.Forms.ToolStripMenuItem)
        f._copyGanttMenuItem = value
    End Sub
    Friend Shared Sub SetGanttPrintMenuItem(f As GanttChartForm, value As System.Windows.Forms.ToolStripMenuItem)
        f._ganttPrintMenuItem = value
    End Sub
    Friend Shared Sub SetGanttSaveMenuItem(f As GanttChartForm, value As System.Windows.Forms.ToolStripMenuItem)
        f._ganttSaveMenuItem = value
    End Sub
    Friend Shared Sub SetGanttSaveSvgMenuItem(f As GanttChartForm, value As System.Windows.Forms.ToolStripMenuItem)
        f._ganttChartSaveMenuItem = value
    End Sub
    Friend Shared Sub SetGlsysGrid(f As GanttChartForm, value As C1.Win.C1FlexGrid.C1FlexGrid)
        f._glsysGrid = value
    End Sub
    Friend Shared Sub SetListGrid(f As GanttChartForm, value As C1.Win.C1FlexGrid.C1FlexGrid)
        f._list1Grid = value
    End Sub
    Friend Shared Sub SetMachineCountLabel(f As GanttChartForm, value As System.Windows.Forms.Label)
        f._machineCountLabel = value
    End Sub
    Friend Shared Sub SetMenuStrip(f As GanttChartForm, value As System.Windows.Forms.MenuStrip)
        f._menuStrip = value
    End Sub
    Friend Shared Sub SetNauTextBox(f As GanttChartForm, value As System.Windows.Forms.TextBox)
        f._orderCountTextBox = value
    End Sub
    Friend Shared Sub SetNmaschTextBox(f As GanttChartForm, value As System.Windows.Forms.TextBox)
        f._machineCountBox = value
    End Sub
    Friend Shared Sub SetOpenFileDialog(f As GanttChartForm, value As System.Windows.Forms.OpenFileDialog)
        f._openFileDialog = value
    End Sub
    Friend Shared Sub SetOpenMenuItem(f As GanttChartForm, value As System.Windows.Forms.ToolStripMenuItem)
        f._openMenuItem = value
    End Sub
    Friend Shared Sub SetOptionsMenuItem(f As GanttChartForm, value As System.Windows.Forms.ToolStripMenuItem)
        f._optionsMenuItem = value
    End Sub
    Friend Shared Sub SetOrderCountLabel(f As GanttChartForm, value As System.Windows.Forms.Label)
        f._orderCountLabel = value
    End Sub
    Friend Shared Sub SetPrintMenuItem(f As GanttChartForm, value As System.Windows.Forms.ToolStripMenuItem)
        f._printMenuItem = value
    End Sub
    Friend Shared Sub SetSaveFileDialog(f As GanttChartForm, value As System.Windows.Forms.SaveFileDialog)
        f._saveFileDialog = value
    End Sub
    Friend Shared Sub SetSaveMenuItem(f As GanttChartForm, value As System.Windows.Forms.ToolStripMenuItem)
        f._saveMenuItem = value
    End Sub
    Friend Shared Sub SetSeparatorMenuItem(f As GanttChartForm, value As System.Windows.Forms.ToolStripSeparator)
        f._menuSeparator = value
    End Sub
    Friend Shared Sub SetStatusLabel(f As GanttChartForm, value As System.Windows.Forms.ToolStripStatusLabel)
        f._statusLabel = value
    End Sub
    Friend Shared Sub SetStatusStrip(f As GanttChartForm, value As System.Windows.Forms.StatusStrip)
        f._statusBar = value
    End Sub
    Friend Shared Sub SetTabControl(f As GanttChartForm, value As System.Windows.Forms.TabControl)
        f._tabControl = value
    End Sub
    Friend Shared Sub SetTabPage1(f As GanttChartForm, value As System.Windows.Forms.TabPage)
        f._firstTabPage = value
    End Sub
    Friend Shared Sub SetTabPage2(f As GanttChartForm, value As System.Windows.Forms.TabPage)
        f._secondTabPage = value
    End Sub
    Friend Shared Sub SetTableLayoutPanel3(f As GanttChartForm, value As System.Windows.Forms.TableLayoutPanel)
        f._tableLayoutPanel = value
    End Sub
    Friend Shared Sub SetTeXFormatInsClipboardItem(f As GanttChartForm, value As System.Windows.Forms.ToolStripMenuItem)
        f._texFormatInsClipboardMenuItem = value
    End Sub
    Friend Shared Sub SetZoomInMenuItem(f As GanttChartForm, value As System.Windows.Forms.ToolStripMenuItem)
        f._zoomInMenuItem = value
    End Sub
    Friend Shared Sub SetZoomOutMenuItem(f As GanttChartForm, value As System.Windows.Forms.ToolStripMenuItem)
        f._zoomOutMenuItem = value
    End Sub
    Friend Property ListGrid As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return _list1Grid
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            _list1Grid = value
        End Set
    End Property
    Friend Property glList As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return _list1Grid
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            _list1Grid = value
        End Set
    End Property
    Friend Property txtOrders As System.Windows.Forms.TextBox
        Get
            Return _orderCountTextBox
        End Get
        Set(value As System.Windows.Forms.TextBox)
            _orderCountTextBox = value
        End Set
    End Property
    Friend Property txtMachines As System.Windows.Forms.TextBox
        Get
            Return _machineCountBox
        End Get
        Set(value As System.Windows.Forms.TextBox)
            _machineCountBox = value
        End Set
    End Property
    Friend Property MainTabControl As System.Windows.Forms.TabControl
        Get
            Return _tabControl
        End Get
        Set(value As System.Windows.Forms.TabControl)
            _tabControl = value
        End Set
    End Property
    Friend Property Orders As TextBox
        Get
            Return _orderCountTextBox
        End Get
        Set(value As TextBox)
            _orderCountTextBox = value
        End Set
    End Property
    Friend Shared Function GetSaveFileDialog(f As GanttChartForm) As SaveFileDialog
        Return f._saveFileDialog
    End Function
    ' Grid jobs of the context menu on the grid it was opened on (pomall): copy, TeX copy, Excel, print.
    Friend Shared Sub CopyGrid(grid As C1.Win.C1FlexGrid.C1FlexGrid, rows As Integer, cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub
    Friend Shared Sub CopyGridAsTex(grid As C1.Win.C1FlexGrid.C1FlexGrid, rows As Integer, cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub
    Friend Shared Sub SaveGridAsExcel(grid As C1.Win.C1FlexGrid.C1FlexGrid, title As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, title)
    End Sub
    Friend Shared Sub PrintGrid(grid As C1.Win.C1FlexGrid.C1FlexGrid, title As Object)
        PMT.pomall.fgDrucken(grid, title)
    End Sub
    ' The designer's own names of the same controls (ChartReports and PMT GanttChartForm.Designer.vb, left out).
    Friend Property Beispiel1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return _example1MenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            _example1MenuItem = value
        End Set
    End Property
    Friend Property Beispiel2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return _example2MenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            _example2MenuItem = value
        End Set
    End Property
    Friend Property Beispiel3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return _example3MenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            _example3MenuItem = value
        End Set
    End Property
    Friend Property Beispiel4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return _example4MenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            _example4MenuItem = value
        End Set
    End Property
    Friend Property BeispieleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return _examplesMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            _examplesMenuItem = value
        End Set
    End Property
    Friend Property Button1 As System.Windows.Forms.Button
        Get
            Return _actionButton
        End Get
        Set(value As System.Windows.Forms.Button)
            _actionButton = value
        End Set
    End Property
    Friend Property C1Sizer1 As C1.Win.C1Sizer.C1Sizer
        Get
            Return _sizer
        End Get
        Set(value As C1.Win.C1Sizer.C1Sizer)
            _sizer = value
        End Set
    End Property
    Friend Property ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
        Get
            Return _contextMenu
        End Get
        Set(value As System.Windows.Forms.ContextMenuStrip)
            _contextMenu = value
        End Set
    End Property
    Friend Property ContextMenuStrip4 As System.Windows.Forms.ContextMenuStrip
        Get
            Return _ganttContextMenu
        End Get
        Set(value As System.Windows.Forms.ContextMenuStrip)
            _ganttContextMenu = value
        End Set
    End Property
    Friend Property DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return _fileMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            _fileMenuItem = value
        End Set
    End Property
    Friend Property DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return _printMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            _printMenuItem = value
        End Set
    End Property
    Friend Property EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return _exitMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            _exitMenuItem = value
        End Set
    End Property
    Friend Property ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return _excelSaveMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            _excelSaveMenuItem = value
        End Set
    End Property
    Friend Property GanttChartSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return _ganttSaveMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            _ganttSaveMenuItem = value
        End Set
    End Property
    Friend Property GanttChartdruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return _ganttPrintMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            _ganttPrintMenuItem = value
        End Set
    End Property
    Friend Property GanttChartkopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return _copyGanttMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            _copyGanttMenuItem = value
        End Set
    End Property
    Friend Property Glsys As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return _glsysGrid
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            _glsysGrid = value
        End Set
    End Property
    Friend Property KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return _copyMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            _copyMenuItem = value
        End Set
    End Property
    Friend Property MenuStrip1 As System.Windows.Forms.MenuStrip
        Get
            Return _menuStrip
        End Get
        Set(value As System.Windows.Forms.MenuStrip)
            _menuStrip = value
        End Set
    End Property
    Friend Property OptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return _optionsMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            _optionsMenuItem = value
        End Set
    End Property
    Friend Property SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return _saveMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            _saveMenuItem = value
        End Set
    End Property
    Friend Property TabPage1 As System.Windows.Forms.TabPage
        Get
            Return _firstTabPage
        End Get
        Set(value As System.Windows.Forms.TabPage)
            _firstTabPage = value
        End Set
    End Property
    Friend Property TabPage2 As System.Windows.Forms.TabPage
        Get
            Return _secondTabPage
        End Get
        Set(value As System.Windows.Forms.TabPage)
            _secondTabPage = value
        End Set
    End Property
    Friend Property TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
        Get
            Return _tableLayoutPanel
        End Get
        Set(value As System.Windows.Forms.TableLayoutPanel)
            _tableLayoutPanel = value
        End Set
    End Property
    Friend Property TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return _texFormatInsClipboardMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            _texFormatInsClipboardMenuItem = value
        End Set
    End Property
    Friend Property ZeichenVergrößernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return _zoomInMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            _zoomInMenuItem = value
        End Set
    End Property
    Friend Property ZeichenVerkleinernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return _zoomOutMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            _zoomOutMenuItem = value
        End Set
    End Property
    Friend Property lblAnzahlAuftrage As System.Windows.Forms.Label
        Get
            Return _orderCountLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            _orderCountLabel = value
        End Set
    End Property
    Friend Property lblAnzahlMaschinen As System.Windows.Forms.Label
        Get
            Return _machineCountLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            _machineCountLabel = value
        End Set
    End Property
    Friend Property ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return _openMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            _openMenuItem = value
        End Set
    End Property
    Friend Property ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
        Get
            Return _statusLabel
        End Get
        Set(value As System.Windows.Forms.ToolStripStatusLabel)
            _statusLabel = value
        End Set
    End Property
    Friend Property SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
        Get
            Return _saveFileDialog
        End Get
        Set(value As System.Windows.Forms.SaveFileDialog)
            _saveFileDialog = value
        End Set
    End Property
    Friend Property OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
        Get
            Return _openFileDialog
        End Get
        Set(value As System.Windows.Forms.OpenFileDialog)
            _openFileDialog = value
        End Set
    End Property
    Friend Property ErrorProvider1 As System.Windows.Forms.ErrorProvider
        Get
            Return _errorProvider
        End Get
        Set(value As System.Windows.Forms.ErrorProvider)
            _errorProvider = value
        End Set
    End Property
    Friend Property NAUF As System.Windows.Forms.TextBox
        Get
            Return _orderCountTextBox
        End Get
        Set(value As System.Windows.Forms.TextBox)
            _orderCountTextBox = value
        End Set
    End Property
    Friend Property NMASCH As System.Windows.Forms.TextBox
        Get
            Return _machineCountBox
        End Get
        Set(value As System.Windows.Forms.TextBox)
            _machineCountBox = value
        End Set
    End Property
    Friend Property TabControl1 As System.Windows.Forms.TabControl
        Get
            Return _tabControl
        End Get
        Set(value As System.Windows.Forms.TabControl)
            _tabControl = value
        End Set
    End Property
    Friend Property List1 As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return _list1Grid
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            _list1Grid = value
        End Set
    End Property
    Friend Property PomGantt1 As POMGantt
        Get
            Return _ganttChart
        End Get
        Set(value As POMGantt)
            _ganttChart = value
        End Set
    End Property
    Friend Property GanttChartSpeichernToolStripMenuItemSVG As System.Windows.Forms.ToolStripMenuItem
        Get
            Return _ganttChartSaveMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            _ganttChartSaveMenuItem = value
        End Set
    End Property
    Friend Property ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
        Get
            Return _menuSeparator
        End Get
        Set(value As System.Windows.Forms.ToolStripSeparator)
            _menuSeparator = value
        End Set
    End Property
    Friend Property AnkunftszeitenToolstripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return _arrivalTimesMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            _arrivalTimesMenuItem = value
        End Set
    End Property
    Friend Property StatusStrip1 As System.Windows.Forms.StatusStrip
        Get
            Return _statusBar
        End Get
        Set(value As System.Windows.Forms.StatusStrip)
            _statusBar = value
        End Set
    End Property
    ' The sizer's grid definition is a pool text (MIRENO designer).
    Friend Shared Sub SetSizerGridDefinition(sizer As Object, value As Object)
        SetSizerGridDefinitionOrBands(sizer, value)
    End Sub

End Class
End Namespace
