Namespace PMT
Partial Class flabgl

    Friend Shared Sub SetMenuStrip(target As Object, value As Object)
        DirectCast(target, flabgl).MenuStrip1 = DirectCast(value, System.Windows.Forms.MenuStrip)
    End Sub

    Friend Shared Sub SetDateiMenuItem(target As Object, value As Object)
        DirectCast(target, flabgl).DateiToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetOeffnenMenuItem(target As Object, value As Object)
        DirectCast(target, flabgl).ÖffnenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetSpeichernMenuItem(target As Object, value As Object)
        DirectCast(target, flabgl).SpeichernToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetVorranggraphMenuItem(target As Object, value As Object)
        DirectCast(target, flabgl).VorranggraphToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetSortierkriteriumMenuItem(target As Object, value As Object)
        DirectCast(target, flabgl).SortierkriteriumToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetRangwertMenuItem(target As Object, value As Object)
        DirectCast(target, flabgl).RangwertToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetAnzahlNachfolgerMenuItem(target As Object, value As Object)
        DirectCast(target, flabgl).AnzahlNachfolgerToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetPositionswertMenuItem(target As Object, value As Object)
        DirectCast(target, flabgl).PositionswertToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetElementzeitMenuItem(target As Object, value As Object)
        DirectCast(target, flabgl).ElementzeitToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetBerechnenMenuItem(target As Object, value As Object)
        DirectCast(target, flabgl).BerechnenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetOptimierungMenuItem(target As Object, value As Object)
        DirectCast(target, flabgl).OptimierungToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetAmplDateilokalMenuItem(target As Object, value As Object)
        DirectCast(target, flabgl).AMPLDateilokalErzeugenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetAmplDateiNeosMenuItem(target As Object, value As Object)
        DirectCast(target, flabgl).AMPLDateiNeosErzeugenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetOnlineOptimierenMenuItem(target As Object, value As Object)
        DirectCast(target, flabgl).OnlineOptimierenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetGamsDateiErzeugenMenuItem(target As Object, value As Object)
        DirectCast(target, flabgl).GAMSDateiErzeugenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetGamsResultEinlesenMenuItem(target As Object, value As Object)
        DirectCast(target, flabgl).GAMSResultEinlesenToolStripMenuItem2 = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetPythonSeparator(target As Object, value As Object)
        DirectCast(target, flabgl).PythonToolStripSeparator = DirectCast(value, System.Windows.Forms.ToolStripSeparator)
    End Sub

    Friend Shared Sub SetPythonModellMenuItem(target As Object, value As Object)
        DirectCast(target, flabgl).PythonModellToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetEndeMenuItem(target As Object, value As Object)
        DirectCast(target, flabgl).EndeToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetC1Sizer(target As Object, value As Object)
        DirectCast(target, flabgl).C1Sizer1 = DirectCast(value, C1.Win.C1Sizer.C1Sizer)
    End Sub

    Friend Shared Sub SetProtocolGridControl(target As Object, value As Object)
        DirectCast(target, flabgl).fgProt = DirectCast(value, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub SetOutputGridControl(target As Object, value As Object)
        DirectCast(target, flabgl).list2 = DirectCast(value, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub SetInputGridControl(target As Object, value As Object)
        DirectCast(target, flabgl).list1 = DirectCast(value, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub SetGlobalSystemGridControl(target As Object, value As Object)
        DirectCast(target, flabgl).glsys = DirectCast(value, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub SetTabControl(target As Object, value As Object)
        DirectCast(target, flabgl).TabControl1 = DirectCast(value, Windows.Forms.TabControl)
    End Sub

    Friend Shared Sub SetFirstTabPage(target As Object, value As Object)
        DirectCast(target, flabgl).TabPage1 = DirectCast(value, Windows.Forms.TabPage)
    End Sub

    Friend Shared Sub SetAddFlow(target As Object, value As Object)
        DirectCast(target, flabgl).AddFlow1 = DirectCast(value, Lassalle.Flow.AddFlow)
    End Sub

    Friend Shared Sub SetAddFlowSvgMenuItem(target As Object, value As Object)
        DirectCast(target, flabgl).AddFlowSVGToolstripmenuitem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetAddflowSaveWmfMenuItem(target As Object, value As Object)
        DirectCast(target, flabgl).AddflowSpeichernImWMFFormatToolStripMenuItem = DirectCast(value, Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetAddflowCopyMenuItem(target As Object, value As Object)
        DirectCast(target, flabgl).AddflowKopierenToolStripMenuItem = DirectCast(value, Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetAddflowPrintMenuItem(target As Object, value As Object)
        DirectCast(target, flabgl).AddflowDruckenToolStripMenuItem = DirectCast(value, Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetSecondTabPage(target As Object, value As Object)
        DirectCast(target, flabgl).TabPage2 = DirectCast(value, Windows.Forms.TabPage)
    End Sub

    Friend Shared Sub SetFlexChart(target As Object, value As Object)
        DirectCast(target, flabgl).FlexChart1 = DirectCast(value, C1.Win.Chart.FlexChart)
    End Sub

    Friend Shared Sub SetTableLayoutPanel(target As Object, value As Object)
        DirectCast(target, flabgl).TableLayoutPanel1 = DirectCast(value, System.Windows.Forms.TableLayoutPanel)
    End Sub

    Friend Shared Sub SetProductionLabel(target As Object, value As Object)
        DirectCast(target, flabgl).lblProduktionsmenge = DirectCast(value, System.Windows.Forms.Label)
    End Sub

    Friend Shared Sub SetWorkElementCountLabel(target As Object, value As Object)
        DirectCast(target, flabgl).lblAnzahlArbeitselemente = DirectCast(value, System.Windows.Forms.Label)
    End Sub

    Friend Shared Sub SetNpTextBox(target As Object, value As Object)
        DirectCast(target, flabgl).NPbox = DirectCast(value, System.Windows.Forms.TextBox)
    End Sub

    Friend Shared Sub SetPeriodLengthLabel(target As Object, value As Object)
        DirectCast(target, flabgl).lblPeriodenlänge = DirectCast(value, System.Windows.Forms.Label)
    End Sub

    Friend Shared Sub SetQuantityTextBox(target As Object, value As Object)
        DirectCast(target, flabgl).MengBox = DirectCast(value, System.Windows.Forms.TextBox)
    End Sub

    Friend Shared Sub SetTimeTextBox(target As Object, value As Object)
        DirectCast(target, flabgl).ZeitBox = DirectCast(value, System.Windows.Forms.TextBox)
    End Sub

    Friend Shared Sub SetCycleTimeLabel(target As Object, value As Object)
        DirectCast(target, flabgl).lblTaktzeit = DirectCast(value, System.Windows.Forms.Label)
    End Sub

    Friend Shared Sub SetCycleTextBox(target As Object, value As Object)
        DirectCast(target, flabgl).TaktBox = DirectCast(value, System.Windows.Forms.TextBox)
    End Sub

    Friend Shared Sub SetButton(target As Object, value As Object)
        DirectCast(target, flabgl).Button1 = DirectCast(value, System.Windows.Forms.Button)
    End Sub

    Friend Shared Sub SetContextMenuStrip2(target As Object, value As Object)
        DirectCast(target, flabgl).ContextMenuStrip2 = DirectCast(value, Windows.Forms.ContextMenuStrip)
    End Sub

    Friend Shared Sub SetSaveImageMenuItem(target As Object, value As Object)
        DirectCast(target, flabgl).BildSpeichernToolStripMenuItem = DirectCast(value, Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetCopyImageMenuItem(target As Object, value As Object)
        DirectCast(target, flabgl).BildKopierenToolStripMenuItem = DirectCast(value, Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetPrintImageMenuItem(target As Object, value As Object)
        DirectCast(target, flabgl).BildDruckenToolStripMenuItem = DirectCast(value, Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetContextMenuStrip1(target As Object, value As Object)
        DirectCast(target, flabgl).ContextMenuStrip1 = DirectCast(value, Windows.Forms.ContextMenuStrip)
    End Sub

    Friend Shared Sub SetCopyMenuItem(target As Object, value As Object)
        DirectCast(target, flabgl).KopierenToolStripMenuItem = DirectCast(value, Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetTeXClipboardMenuItem(target As Object, value As Object)
        DirectCast(target, flabgl).TeXFormatInsClipboardToolStripMenuItem = DirectCast(value, Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetExcelSaveMenuItem(target As Object, value As Object)
        DirectCast(target, flabgl).ExcelDateiSpeichernToolStripMenuItem = DirectCast(value, Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub SetPrintMenuItem(target As Object, value As Object)
        DirectCast(target, flabgl).DruckenToolStripMenuItem = DirectCast(value, Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Function GetOutputGrid(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, flabgl).list2
    End Function

    Friend Shared Function GetFlexChart(target As Object) As C1.Win.Chart.FlexChart
        Return DirectCast(target, flabgl).FlexChart1
    End Function

    Friend Shared Function GetGlobalSystemGrid(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, flabgl).glsys
    End Function

    Friend Shared Function GetTableLayoutPanel(target As Object) As System.Windows.Forms.TableLayoutPanel
        Return DirectCast(target, flabgl).TableLayoutPanel1
    End Function

    Friend Shared Function GetInputGrid(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, flabgl).list1
    End Function

    Friend Shared Function GetProtocolGrid(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, flabgl).fgProt
    End Function

    Friend Shared Function GetAddFlow(target As Object) As Lassalle.Flow.AddFlow
        Return DirectCast(target, flabgl).AddFlow1
    End Function

    Friend Shared Function GetPrimaryButton(target As Object) As System.Windows.Forms.Button
        Return DirectCast(target, flabgl).Button1
    End Function

    Friend Shared Function GetC1Sizer(target As Object) As C1.Win.C1Sizer.C1Sizer
        Return DirectCast(target, flabgl).C1Sizer1
    End Function

    Friend Shared Function GetCycleTimeBox(target As Object) As System.Windows.Forms.TextBox
        Return DirectCast(target, flabgl).TaktBox
    End Function

    Friend Shared Function GetTimeBox(target As Object) As System.Windows.Forms.TextBox
        Return DirectCast(target, flabgl).ZeitBox
    End Function

    Friend Shared Function GetQuantityBox(target As Object) As System.Windows.Forms.TextBox
        Return DirectCast(target, flabgl).MengBox
    End Function

    Friend Shared Function GetNpBox(target As Object) As System.Windows.Forms.TextBox
        Return DirectCast(target, flabgl).NPbox
    End Function

    Friend Shared Function GetMenuStrip(target As Object) As System.Windows.Forms.MenuStrip
        Return DirectCast(target, flabgl).MenuStrip1
    End Function

    Friend Shared Function GetTabControl(target As Object) As Windows.Forms.TabControl
        Return DirectCast(target, flabgl).TabControl1
    End Function

    Friend Shared Function GetSecondTabPage(target As Object) As Windows.Forms.TabPage
        Return DirectCast(target, flabgl).TabPage2
    End Function

    Friend Shared Function GetFirstTabPage(target As Object) As Windows.Forms.TabPage
        Return DirectCast(target, flabgl).TabPage1
    End Function

    Friend Shared Function GetRangwertMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, flabgl).RangwertToolStripMenuItem
    End Function

    Friend Shared Function GetPositionswertMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, flabgl).PositionswertToolStripMenuItem
    End Function

    Friend Shared Function GetAnzahlNachfolgerMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, flabgl).AnzahlNachfolgerToolStripMenuItem
    End Function

    Friend Shared Function GetWorkItemCountLabel(target As Object) As System.Windows.Forms.Label
        Return DirectCast(target, flabgl).lblAnzahlArbeitselemente
    End Function

    Friend Shared Function GetProductionAmountLabel(target As Object) As System.Windows.Forms.Label
        Return DirectCast(target, flabgl).lblProduktionsmenge
    End Function

    Friend Shared Function GetPeriodLengthLabel(target As Object) As System.Windows.Forms.Label
        Return DirectCast(target, flabgl).lblPeriodenlänge
    End Function

    Friend Shared Function GetElementzeitMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, flabgl).ElementzeitToolStripMenuItem
    End Function

    Friend Shared Function GetCycleTimeLabel(target As Object) As System.Windows.Forms.Label
        Return DirectCast(target, flabgl).lblTaktzeit
    End Function

    Friend Shared Function GetContextMenuStrip1(target As Object) As Windows.Forms.ContextMenuStrip
        Return DirectCast(target, flabgl).ContextMenuStrip1
    End Function

    Friend Shared Function GetContextMenuStrip2(target As Object) As Windows.Forms.ContextMenuStrip
        Return DirectCast(target, flabgl).ContextMenuStrip2
    End Function

    Friend Shared Function GetSortierkriteriumMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, flabgl).SortierkriteriumToolStripMenuItem
    End Function

    Friend Shared Function GetOptimierungMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, flabgl).OptimierungToolStripMenuItem
    End Function

    Friend Shared Function GetDateiMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, flabgl).DateiToolStripMenuItem
    End Function

    Friend Shared Function GetBildDruckenMenuItem(target As Object) As Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, flabgl).BildDruckenToolStripMenuItem
    End Function

    Friend Shared Function GetBerechnenMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, flabgl).BerechnenToolStripMenuItem
    End Function

    Friend Shared Function GetVorranggraphMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, flabgl).VorranggraphToolStripMenuItem
    End Function

    Friend Shared Function GetTeXFormatInsClipboardMenuItem(target As Object) As Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, flabgl).TeXFormatInsClipboardToolStripMenuItem
    End Function

    Friend Shared Function GetSpeichernMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, flabgl).SpeichernToolStripMenuItem
    End Function

    Friend Shared Function GetPythonModelMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, flabgl).PythonModellToolStripMenuItem
    End Function

    Friend Shared Function GetOnlineOptimierenMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, flabgl).OnlineOptimierenToolStripMenuItem
    End Function

    Friend Shared Function GetOeffnenMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, flabgl).ÖffnenToolStripMenuItem
    End Function

    Friend Shared Function GetKopierenMenuItem(target As Object) As Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, flabgl).KopierenToolStripMenuItem
    End Function

    Friend Shared Function GetGamsResultImportMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, flabgl).GAMSResultEinlesenToolStripMenuItem2
    End Function

    Friend Shared Function GetGamsDateiErzeugenMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, flabgl).GAMSDateiErzeugenToolStripMenuItem
    End Function

    Friend Shared Function GetExcelDateiSpeichernMenuItem(target As Object) As Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, flabgl).ExcelDateiSpeichernToolStripMenuItem
    End Function

    Friend Shared Function GetEndeMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, flabgl).EndeToolStripMenuItem
    End Function

    Friend Shared Function GetDruckenMenuItem(target As Object) As Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, flabgl).DruckenToolStripMenuItem
    End Function

    Friend Shared Function GetBildSpeichernMenuItem(target As Object) As Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, flabgl).BildSpeichernToolStripMenuItem
    End Function

    Friend Shared Function GetBildKopierenMenuItem(target As Object) As Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, flabgl).BildKopierenToolStripMenuItem
    End Function

    Friend Shared Function GetAmplDateilokalMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, flabgl).AMPLDateilokalErzeugenToolStripMenuItem
    End Function

    Friend Shared Function GetAmplDateiNeosMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, flabgl).AMPLDateiNeosErzeugenToolStripMenuItem
    End Function

    Friend Shared Function GetAddFlowSvgMenuItem(target As Object) As System.Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, flabgl).AddFlowSVGToolstripmenuitem
    End Function

    Friend Shared Function GetAddFlowStorageMenuItem(target As Object) As Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, flabgl).AddflowSpeichernImWMFFormatToolStripMenuItem
    End Function

    Friend Shared Function GetAddFlowPrintMenuItem(target As Object) As Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, flabgl).AddflowDruckenToolStripMenuItem
    End Function

    Friend Shared Function GetAddFlowCopyMenuItem(target As Object) As Windows.Forms.ToolStripMenuItem
        Return DirectCast(target, flabgl).AddflowKopierenToolStripMenuItem
    End Function

    Friend Shared Function GetPythonSeparator(target As Object) As System.Windows.Forms.ToolStripSeparator
        Return DirectCast(target, flabgl).PythonToolStripSeparator
    End Function

    Friend Shared Function GetGridContextMenu(target As Object) As Windows.Forms.ContextMenuStrip
        Return DirectCast(target, flabgl).ContextMenuStrip1
    End Function

    Friend Shared Function GetOpenFileDialog(target As Object) As System.Windows.Forms.OpenFileDialog
        Return DirectCast(target, flabgl).OpenFileDialog1
    End Function
    Friend Shared Function GetDiagramContextMenu(target As Object) As System.Windows.Forms.ContextMenuStrip
        Return DirectCast(target, flabgl).ContextMenuStrip3
    End Function

    Friend Shared Function GetErrorProvider(target As Object) As System.Windows.Forms.ErrorProvider
        Return DirectCast(target, flabgl).ErrorProvider1
    End Function

    Friend Shared Sub ApplySaveFileDialog(target As Object, value As Object)
        DirectCast(target, flabgl).SaveFileDialog1 = DirectCast(value, System.Windows.Forms.SaveFileDialog)
    End Sub

    Friend Shared Sub ApplyOpenFileDialog(target As Object, value As Object)
        DirectCast(target, flabgl).OpenFileDialog1 = DirectCast(value, System.Windows.Forms.OpenFileDialog)
    End Sub

    Friend Shared Sub ApplyErrorProvider(target As Object, value As Object)
        DirectCast(target, flabgl).ErrorProvider1 = DirectCast(value, System.Windows.Forms.ErrorProvider)
    End Sub

    Friend Shared Sub ApplyContextMenu(target As Object, value As Object)
        DirectCast(target, flabgl).ContextMenuStrip3 = DirectCast(value, Windows.Forms.ContextMenuStrip)
    End Sub
    Friend Shared Function GetSaveFileDialog(target As Object) As SaveFileDialog
        Return DirectCast(target, flabgl).SaveFileDialog1
    End Function
    ' The designer gives the layout panel its column and row counts through the same helpers the
    ' code uses for grid columns and rows.
    Friend Shared Sub SetColumnCount(target As Object, value As Integer)
        If TypeOf target Is TableLayoutPanel Then
            DirectCast(target, TableLayoutPanel).ColumnCount = value
        Else
            target.Count = value
        End If
    End Sub

    Friend Shared Sub SetRowCount(target As Object, value As Integer)
        If TypeOf target Is TableLayoutPanel Then
            DirectCast(target, TableLayoutPanel).RowCount = value
        Else
            target.Count = value
        End If
    End Sub
End Class
End Namespace
