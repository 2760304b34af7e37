Namespace PMT
Partial Class MainForm3

    Friend Shared Sub SetC1SizerControl(target As Object, value As Object)
        DirectCast(target, MainForm3).C1Sizer1 = DirectCast(value, C1.Win.C1Sizer.C1Sizer)
    End Sub

    Friend Shared Sub SetGlsysGrid(target As Object, value As Object)
        DirectCast(target, MainForm3).glsys = DirectCast(value, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub SetMainTabControl(target As Object, value As Object)
        DirectCast(target, MainForm3).TabControl1 = DirectCast(value, System.Windows.Forms.TabControl)
    End Sub

    Friend Shared Sub SetFirstTabPage(target As Object, value As Object)
        DirectCast(target, MainForm3).TabPage1 = DirectCast(value, System.Windows.Forms.TabPage)
    End Sub

    Friend Shared Sub SetListGrid(target As Object, value As Object)
        DirectCast(target, MainForm3).list1 = DirectCast(value, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub SetThirdTabPage(target As Object, value As Object)
        DirectCast(target, MainForm3).TabPage3 = DirectCast(value, System.Windows.Forms.TabPage)
    End Sub

    Friend Shared Sub SetFlexChart(target As Object, value As Object)
        DirectCast(target, MainForm3).FlexChart1 = DirectCast(value, C1.Win.Chart.FlexChart)
    End Sub

    Friend Shared Sub SetLayoutPanel(target As Object, value As Object)
        DirectCast(target, MainForm3).TableLayoutPanel3 = DirectCast(value, System.Windows.Forms.TableLayoutPanel)
    End Sub

    Friend Shared Sub SetStationTextBox(target As Object, value As Object)
        DirectCast(target, MainForm3).txtStation = DirectCast(value, System.Windows.Forms.TextBox)
    End Sub

    Friend Shared Sub SetPieceCountLabel(target As Object, value As Object)
        DirectCast(target, MainForm3).lblAnzahlWerkstuecke = DirectCast(value, System.Windows.Forms.Label)
    End Sub

    Friend Shared Sub SetLabel1(target As Object, value As Object)
        DirectCast(target, MainForm3).Label1 = DirectCast(value, System.Windows.Forms.Label)
    End Sub

    Friend Shared Sub SetNaufTextBox(target As Object, value As Object)
        DirectCast(target, MainForm3).NAUF = DirectCast(value, System.Windows.Forms.TextBox)
    End Sub

    Friend Shared Sub SetNmaschTextBox(target As Object, value As Object)
        DirectCast(target, MainForm3).NMASCH = DirectCast(value, System.Windows.Forms.TextBox)
    End Sub

    Friend Shared Sub SetButton1(target As Object, value As Object)
        DirectCast(target, MainForm3).Button1 = DirectCast(value, System.Windows.Forms.Button)
    End Sub

    Friend Shared Sub SetLabel2(target As Object, value As Object)
        DirectCast(target, MainForm3).Label2 = DirectCast(value, System.Windows.Forms.Label)
    End Sub

    Friend Shared Sub SetLabel3(target As Object, value As Object)
        DirectCast(target, MainForm3).Label3 = DirectCast(value, System.Windows.Forms.Label)
    End Sub

    Friend Shared Sub SetTaktzeitTextBox(target As Object, value As Object)
        DirectCast(target, MainForm3).txtTaktzeit = DirectCast(value, System.Windows.Forms.TextBox)
    End Sub

    Friend Shared Sub SetContextMenuStrip1(target As Object, value As Object)
        DirectCast(target, MainForm3).ContextMenuStrip1 = DirectCast(value, System.Windows.Forms.ContextMenuStrip)
    End Sub

    Friend Shared Sub SetKopierenMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).KopierenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetTeXFormatInsClipboardMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).TeXFormatInsClipboardToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetExcelSaveMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).ExcelDateiSpeichernToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetPrintMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).DruckenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetOpenFileDialog(target As Object, value As Object)
        DirectCast(target, MainForm3).OpenFileDialog1 = DirectCast(value, System.Windows.Forms.OpenFileDialog)
    End Sub

    Friend Shared Sub SetErrorProvider(target As Object, value As Object)
        DirectCast(target, MainForm3).ErrorProvider1 = DirectCast(value, System.Windows.Forms.ErrorProvider)
    End Sub

    Friend Shared Sub SetContextMenuStrip4(target As Object, value As Object)
        DirectCast(target, MainForm3).ContextMenuStrip4 = DirectCast(value, System.Windows.Forms.ContextMenuStrip)
    End Sub

    Friend Shared Sub SetGanttSaveMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).GanttChartSpeichernToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetGanttCopyMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).GanttChartkopierenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetGanttPrintMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).GanttChartdruckenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetToolStripSeparator1(target As Object, value As Object)
        DirectCast(target, MainForm3).ToolStripMenuItem1 = DirectCast(value, System.Windows.Forms.ToolStripSeparator)
    End Sub

    Friend Shared Sub SetZoomInMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).ZeichenVergrößernToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetZoomOutMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).ZeichenVerkleinernToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetSaveFileDialog(target As Object, value As Object)
        DirectCast(target, MainForm3).SaveFileDialog1 = DirectCast(value, System.Windows.Forms.SaveFileDialog)
    End Sub

    Friend Shared Sub SetMenuStrip1(target As Object, value As Object)
        DirectCast(target, MainForm3).MenuStrip1 = DirectCast(value, System.Windows.Forms.MenuStrip)
    End Sub

    Friend Shared Sub SetFileMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).DateiToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetOpenMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).ÖffnenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetSaveMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).SpeichernToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetExamplesMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).BeispieleToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetExample1MenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).Beispiel1ToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetExample2MenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).Beispiel2ToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetExample3MenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).Beispiel3ToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetExample4MenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).Beispiel4ToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetOptionsMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).OptionenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetClearIntermediateMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).ZwischenergebnisseLöschenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetDrawShiftTimesMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).SpringereinsatzzeitenZeichnenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetOptimizationMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).OptimierungToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetHeuristicMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).VAMHeuristikToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetMipSeparator(target As Object, value As Object)
        DirectCast(target, MainForm3).MIPSeparator = DirectCast(value, System.Windows.Forms.ToolStripSeparator)
    End Sub

    Friend Shared Sub SetAmplExportMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).AMPLDateilokalErzeugenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetGamsExportMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).GAMSDateiErzeugenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetGamsResultImportMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).GAMSResultEinlesenToolStripMenuItem2 = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetPythonSeparator(target As Object, value As Object)
        DirectCast(target, MainForm3).PythonToolStripSeparator = DirectCast(value, System.Windows.Forms.ToolStripSeparator)
    End Sub

    Friend Shared Sub SetPythonModelMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).PythonModellToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetEndMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).EndeToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetContextMenuStrip2(target As Object, value As Object)
        DirectCast(target, MainForm3).ContextMenuStrip2 = DirectCast(value, System.Windows.Forms.ContextMenuStrip)
    End Sub

    Friend Shared Sub SetImageSaveMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).BildSpeichernToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetImageCopyMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).BildKopierenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetImagePrintMenuItem(target As Object, value As Object)
        DirectCast(target, MainForm3).BildDruckenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Function GetList1(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, MainForm3).list1
    End Function

    Friend Shared Function GetFlexChart1(target As Object) As C1.Win.Chart.FlexChart
        Return DirectCast(target, MainForm3).FlexChart1
    End Function

    Friend Shared Function GetTableLayoutPanel3(target As Object) As System.Windows.Forms.TableLayoutPanel
        Return DirectCast(target, MainForm3).TableLayoutPanel3
    End Function

    Friend Shared Function GetGlsysGrid(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, MainForm3).glsys
    End Function

    Friend Shared Function GetC1SizerControl(target As Object) As C1.Win.C1Sizer.C1Sizer
        Return DirectCast(target, MainForm3).C1Sizer1
    End Function

    Friend Shared Function GetTabPage3(target As Object) As System.Windows.Forms.TabPage
        Return DirectCast(target, MainForm3).TabPage3
    End Function

    Friend Shared Function GetTabPage1(target As Object) As System.Windows.Forms.TabPage
        Return DirectCast(target, MainForm3).TabPage1
    End Function

    Friend Shared Function GetMenuStrip1(target As Object) As System.Windows.Forms.MenuStrip
        Return DirectCast(target, MainForm3).MenuStrip1
    End Function

    Friend Shared Function GetMainTabControl(target As Object) As System.Windows.Forms.TabControl
        Return DirectCast(target, MainForm3).TabControl1
    End Function

    Friend Shared Function GetButton1(target As Object) As System.Windows.Forms.Button
        Return DirectCast(target, MainForm3).Button1
    End Function

    Friend Shared Function GetNmasch(target As Object) As System.Windows.Forms.TextBox
        Return DirectCast(target, MainForm3).NMASCH
    End Function

    Friend Shared Function GetNauf(target As Object) As System.Windows.Forms.TextBox
        Return DirectCast(target, MainForm3).NAUF
    End Function

    Friend Shared Function GetLblAnzahlWerkstuecke(target As Object) As System.Windows.Forms.Label
        Return DirectCast(target, MainForm3).lblAnzahlWerkstuecke
    End Function

    Friend Shared Function GetLabel1(target As Object) As System.Windows.Forms.Label
        Return DirectCast(target, MainForm3).Label1
    End Function

    Friend Shared Function GetLabel2(target As Object) As System.Windows.Forms.Label
        Return DirectCast(target, MainForm3).Label2
    End Function

    Friend Shared Function GetLabel3(target As Object) As System.Windows.Forms.Label
        Return DirectCast(target, MainForm3).Label3
    End Function

    Friend Shared Function GetTxtTaktzeit(target As Object) As System.Windows.Forms.TextBox
        Return DirectCast(target, MainForm3).txtTaktzeit
    End Function

    Friend Shared Function GetTxtStation(target As Object) As System.Windows.Forms.TextBox
        Return DirectCast(target, MainForm3).txtStation
    End Function

    Friend Shared Function GetJumperDeploymentTimesDrawMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, MainForm3).SpringereinsatzzeitenZeichnenToolStripMenuItem
    End Function

    Friend Shared Function GetContextMenuStrip1(target As Object) As System.Windows.Forms.ContextMenuStrip
        Return DirectCast(target, MainForm3).ContextMenuStrip1
    End Function

    Friend Shared Function GetContextMenuStrip2(target As Object) As System.Windows.Forms.ContextMenuStrip
        Return DirectCast(target, MainForm3).ContextMenuStrip2
    End Function

    Friend Shared Function GetContextMenuStrip4(target As Object) As System.Windows.Forms.ContextMenuStrip
        Return DirectCast(target, MainForm3).ContextMenuStrip4
    End Function

    Friend Shared Function GetOptionsMenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, MainForm3).OptionenToolStripMenuItem
    End Function

    Friend Shared Function GetOptimizationMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, MainForm3).OptimierungToolStripMenuItem
    End Function

    Friend Shared Function GetImagePrintMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, MainForm3).BildDruckenToolStripMenuItem
    End Function

    Friend Shared Function GetFileMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, MainForm3).DateiToolStripMenuItem
    End Function

    Friend Shared Function GetExamplesMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, MainForm3).BeispieleToolStripMenuItem
    End Function

    Friend Shared Function GetExample1MenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, MainForm3).Beispiel1ToolStripMenuItem
    End Function

    Friend Shared Function GetExample2MenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, MainForm3).Beispiel2ToolStripMenuItem
    End Function

    Friend Shared Function GetExample3MenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, MainForm3).Beispiel3ToolStripMenuItem
    End Function

    Friend Shared Function GetExample4MenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, MainForm3).Beispiel4ToolStripMenuItem
    End Function

    Friend Shared Function GetZoomOutMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, MainForm3).ZeichenVerkleinernToolStripMenuItem
    End Function

    Friend Shared Function GetZoomInMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, MainForm3).ZeichenVergrößernToolStripMenuItem
    End Function

    Friend Shared Function GetVamHeuristicMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, MainForm3).VAMHeuristikToolStripMenuItem
    End Function

    Friend Shared Function GetTeXFormatInsClipboardMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, MainForm3).TeXFormatInsClipboardToolStripMenuItem
    End Function

    Friend Shared Function GetSaveMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, MainForm3).SpeichernToolStripMenuItem
    End Function

    Friend Shared Function GetPythonModelMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, MainForm3).PythonModellToolStripMenuItem
    End Function

    Friend Shared Function GetPrintMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, MainForm3).DruckenToolStripMenuItem
    End Function

    Friend Shared Function GetOpenMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, MainForm3).ÖffnenToolStripMenuItem
    End Function

    Friend Shared Function GetImageSaveMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, MainForm3).BildSpeichernToolStripMenuItem
    End Function

    Friend Shared Function GetImageCopyMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, MainForm3).BildKopierenToolStripMenuItem
    End Function

    Friend Shared Function GetGanttChartSaveMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, MainForm3).GanttChartSpeichernToolStripMenuItem
    End Function

    Friend Shared Function GetGanttChartPrintMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, MainForm3).GanttChartdruckenToolStripMenuItem
    End Function

    Friend Shared Function GetGanttChartCopyMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, MainForm3).GanttChartkopierenToolStripMenuItem
    End Function

    Friend Shared Function GetGamsResultImportMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, MainForm3).GAMSResultEinlesenToolStripMenuItem2
    End Function

    Friend Shared Function GetGamsFileCreateMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, MainForm3).GAMSDateiErzeugenToolStripMenuItem
    End Function

    Friend Shared Function GetExitMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, MainForm3).EndeToolStripMenuItem
    End Function

    Friend Shared Function GetExcelSaveMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, MainForm3).ExcelDateiSpeichernToolStripMenuItem
    End Function

    Friend Shared Function GetCopyMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, MainForm3).KopierenToolStripMenuItem
    End Function

    Friend Shared Function GetClearIntermediateResultsMenuItem(target As Object) As ToolStripMenuItem
        Return DirectCast(target, MainForm3).ZwischenergebnisseLöschenToolStripMenuItem
    End Function

    Friend Shared Function GetAmplLocalFileCreateMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, MainForm3).AMPLDateilokalErzeugenToolStripMenuItem
    End Function

    Friend Shared Function GetToolStripMenuItem1(target As Object) As System.Windows.Forms.ToolStripSeparator
        Return DirectCast(target, MainForm3).ToolStripMenuItem1
    End Function

    Friend Shared Function GetPythonSeparator(target As Object) As System.Windows.Forms.ToolStripSeparator
        Return DirectCast(target, MainForm3).PythonToolStripSeparator
    End Function

    Friend Shared Function GetMipSeparator(target As Object) As System.Windows.Forms.ToolStripSeparator
        Return DirectCast(target, MainForm3).MIPSeparator
    End Function

    Friend Shared Function GetErrorProvider1(target As Object) As System.Windows.Forms.ErrorProvider
        Return DirectCast(target, MainForm3).ErrorProvider1
    End Function
    Friend Shared Function GetSaveFileDialog1(target As Object) As SaveFileDialog
        Return DirectCast(target, MainForm3).SaveFileDialog1
    End Function
    ' The form sets it on a tab page too, not only on buttons (the shared helper takes buttons only).
    Friend Shared Sub SetUseVisualStyleBackColor(target As Object, useVisualStyle As Boolean)
        target.UseVisualStyleBackColor = useVisualStyle
    End Sub
    ' The designer gives the layout panel its column and row counts through these.
    Friend Shared Sub SetColumnCount(target As Object, value As Integer)
        DirectCast(target, TableLayoutPanel).ColumnCount = value
    End Sub

    Friend Shared Sub SetRowCount(target As Object, value As Integer)
        DirectCast(target, TableLayoutPanel).RowCount = value
    End Sub
End Class
End Namespace
