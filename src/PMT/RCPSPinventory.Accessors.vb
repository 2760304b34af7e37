Imports System.IO
Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow

Namespace PMT
''' <summary>
''' Accessors, wrappers and the lost event wiring of RCPSPinventory (RCPSP with inventory constraints).
''' </summary>
Partial Public Class RCPSPinventory

#Region "Fields the code reads"
    ''' <summary>Stock each activity adds to the inventory when it finishes (the data file's built-in amount).</summary>
    Private ActivityTargets(20) As Integer
    ''' <summary>The scheduling loop's name for ActivityTargets.</summary>
    Private ReadOnly Property _inventoryGains As Integer()
        Get
            Return ActivityTargets
        End Get
    End Property
    ''' <summary>Prefix of the activity labels of a loaded project.</summary>
    Private Dump_ProjectName As String = ""
#End Region

#Region "Event wiring"
    ''' <summary>Joins the form's handlers to its controls, as the designer's Handles clauses did.</summary>
    Private Sub WireEvents()
        ' Other pieces name two of the designer's controls differently: they are the same controls.
        List2 = List2Grid
        GAMSResultEinlesenToolStripMenuItem2 = GAMSResultEinlesenToolStripMenuItem
        AddHandler Me.Load, AddressOf OnFormLoad
        AddHandler Me.Shown, AddressOf OnFormShown
        AddHandler Me.FormClosed, AddressOf HandleFormClosed
        AddHandler Me.KeyPress, AddressOf HandleKeyPress
        AddHandler Button1.Click, AddressOf RunSchedule
        AddHandler cmdWeiter.Click, AddressOf OnInteractiveRequested
        AddHandler NetzplanToolStripMenuItem.Click, AddressOf OnNetworkPlanClick
        AddHandler EndeToolStripMenuItem.Click, AddressOf OnExitClick
        AddHandler OeffnenToolStripMenuItem.Click, AddressOf OpenInventoryFile
        AddHandler SpeichernToolStripMenuItem.Click, AddressOf SaveInventoryData
        AddHandler VollstToolStripMenuItem.Click, AddressOf VollstToolStripMenuItem_Click
        AddHandler SchrittweiseToolStripMenuItem.Click, AddressOf RefreshInventoryView
        AddHandler KuerzesteOperationszeitToolStripMenuItem.Click, AddressOf UpdateToolbarStates
        AddHandler LaengsteOperationszeitToolStripMenuItem.Click, AddressOf LaengsteOperationszeitToolStripMenuItem_Click
        AddHandler AnzahlDirekterNachfolgerToolStripMenuItem.Click, AddressOf UpdateGridStates
        AddHandler GesamtPufferzeitToolStripMenuItem.Click, AddressOf UpdateStatusStates
        AddHandler KapazitaetsbedarfToolStripMenuItem.Click, AddressOf UpdateSaveStates
        AddHandler PositionswertToolStripMenuItem.Click, AddressOf UpdateExportStates
        AddHandler GesamtanzahlAllerNachfolgerToolStripMenuItem.Click, AddressOf UpdateEditStates
        AddHandler NRBox.TextChanged, AddressOf ReadResourceCount
        AddHandler NRBox.Validated, AddressOf UpdateResourceGrid
        ' Model files for the solvers.
        AddHandler OPLDateiErzeugenToolStripMenuItem.Click, AddressOf SaveOplFiles
        AddHandler GAMSDateiErzeugenToolStripMenuItem.Click, AddressOf ExportGamsModel
        AddHandler GAMSResultEinlesenToolStripMenuItem.Click, AddressOf ImportGamsResults
        AddHandler AMPLDateilokalErzeugenToolStripMenuItem.Click, AddressOf HandleWriteDataFileClick
        AddHandler AMPLDateiNeosErzeugenToolStripMenuItem.Click, AddressOf HandleWriteSecondFileClick
        AddHandler OnlineOptimierenToolStripMenuItem.Click, AddressOf HandleExecuteClick
        AddHandler SystemGrid.ValidateEdit, AddressOf OnValidateEdit
        AddHandler C1Sizer1.SplitterMoved, AddressOf OnSplitterMoved
        ' Grid context menu: copy, copy as TeX, save as Excel, print.
        AddHandler KopierenToolStripMenuItem.Click, AddressOf OnCopyClick
        AddHandler TeXFormatToolStripMenuItem.Click, AddressOf OnTexCopyClick
        AddHandler ExcelSpeichernToolStripMenuItem.Click, AddressOf OnExcelSaveClick
        AddHandler DruckenToolStripMenuItem.Click, AddressOf OnPrintClick
        ' Network diagram context menu.
        AddHandler AfSvgToolStripMenuItem.Click, AddressOf OnExportChartClick
        AddHandler AddflowSpeichernImWMFToolStripMenuItem.Click, AddressOf OnSaveChartClick
        AddHandler AddflowKopierenToolStripMenuItem.Click, AddressOf ChartClipboardClick
        AddHandler AddflowDruckenToolStripMenuItem.Click, AddressOf ChartPrintClick
        AddHandler AddFlow1.KeyDown, AddressOf HandleShortcutKeys
        ' Gantt context menu.
        AddHandler GanttSpeichernSvgToolStripMenuItem.Click, AddressOf OnExportImageClick
        AddHandler GanttSpeichernToolStripMenuItem.Click, AddressOf OnSaveGanttClick
        AddHandler GanttKopierenToolStripMenuItem.Click, AddressOf OnCopyGanttClick
        AddHandler GanttDruckenToolStripMenuItem.Click, AddressOf OnPrintGanttClick
        AddHandler ZeichenVergroessernToolStripMenuItem.Click, AddressOf OnIncreaseFontClick
        AddHandler ZeichenVerkleinernToolStripMenuItem.Click, AddressOf OnDecreaseFontClick
        AddHandler PomGantt1.Resize, AddressOf ScaleGanttFontsToHeight
    End Sub
#End Region

#Region "Controls"
    Friend Shared Function GetList2Grid(form As RCPSPinventory) As Object
        Return form.List2Grid
    End Function
    Friend Shared Function GetResultGrid(form As RCPSPinventory) As Object
        Return form.ResultGrid
    End Function
    Friend Shared Function GetSystemGrid(form As RCPSPinventory) As Object
        Return form.SystemGrid
    End Function
    Friend Shared Function GetOperationGrid(form As RCPSPinventory) As Object
        Return form.OperationGrid
    End Function
    Friend Shared Function GetFirstGantt(form As RCPSPinventory) As Object
        Return form.PomGantt1
    End Function
    Friend Shared Function GetSecondGantt(form As RCPSPinventory) As Object
        Return form.PomGantt2
    End Function
    Friend Shared Function GetAddFlowControl(form As RCPSPinventory) As Object
        Return form.AddFlow1
    End Function
    Friend Shared Function GetFirstButton(form As RCPSPinventory) As Object
        Return form.Button1
    End Function
    Friend Shared Function GetNextButton(form As RCPSPinventory) As Object
        Return form.cmdWeiter
    End Function
    Friend Shared Function GetNextLabel(form As RCPSPinventory) As Object
        Return form.lblNext
    End Function
    Friend Shared Function GetNpBox(form As RCPSPinventory) As Object
        Return form.NPbox
    End Function
    Friend Shared Function GetNrBox(form As RCPSPinventory) As Object
        Return form.NRBox
    End Function
    Friend Shared Function GetOperationCountLabel(form As RCPSPinventory) As Object
        Return form.lblAnzahlArbeitsgaenge
    End Function
    Friend Shared Function GetResourceCountLabel(form As RCPSPinventory) As Object
        Return form.lblAnzahlRessourcen
    End Function
    Friend Shared Function GetErrorProvider(form As RCPSPinventory) As Object
        Return form.ErrorProvider1
    End Function
    Friend Shared Function GetSaveFileDialog(form As RCPSPinventory) As Object
        Return form.SaveFileDialog1
    End Function
    Friend Shared Function GetTabPage1(form As RCPSPinventory) As Object
        Return form.TabPage1
    End Function
    Friend Shared Function GetTabPage2(form As RCPSPinventory) As Object
        Return form.TabPage2
    End Function
    Friend Shared Function GetTabPage3(form As RCPSPinventory) As Object
        Return form.TabPage3
    End Function
    Friend Shared Function GetTabPage4(form As RCPSPinventory) As Object
        Return form.TabPage4
    End Function
    Friend Shared Function GetTabPage5(form As RCPSPinventory) As Object
        Return form.TabPage5
    End Function
    Friend Shared Function GetTabControl1(form As RCPSPinventory) As Object
        Return form.TabControl1
    End Function
    Friend Shared Function GetTableLayoutPanel1(form As RCPSPinventory) As Object
        Return form.TableLayoutPanel1
    End Function
    Friend Shared Function GetC1Sizer1(form As RCPSPinventory) As Object
        Return form.C1Sizer1
    End Function
    Friend Shared Function GetMenuStrip1(form As RCPSPinventory) As Object
        Return form.MenuStrip1
    End Function
    Friend Shared Function GetContextMenuStrip1(form As RCPSPinventory) As Object
        Return form.ContextMenuStrip1
    End Function
    Friend Shared Function GetContextMenuStrip4(form As RCPSPinventory) As Object
        Return form.ContextMenuStrip4
    End Function
    Friend Shared Function GetAddFlowCopyMenuItem(form As RCPSPinventory) As Object
        Return form.AddflowKopierenToolStripMenuItem
    End Function
    Friend Shared Function GetAddFlowPrintMenuItem(form As RCPSPinventory) As Object
        Return form.AddflowDruckenToolStripMenuItem
    End Function
    Friend Shared Function GetAddFlowSaveWmfMenuItem(form As RCPSPinventory) As Object
        Return form.AddflowSpeichernImWMFToolStripMenuItem
    End Function
    Friend Shared Function GetSvgToolStripMenuItem(form As RCPSPinventory) As Object
        Return form.AfSvgToolStripMenuItem
    End Function
    Friend Shared Function GetAmplDateiNeosErzeugenToolStripMenuItem(form As RCPSPinventory) As Object
        Return form.AMPLDateiNeosErzeugenToolStripMenuItem
    End Function
    Friend Shared Function GetAmplDateilokalErzeugenToolStripMenuItem(form As RCPSPinventory) As Object
        Return form.AMPLDateilokalErzeugenToolStripMenuItem
    End Function
    Friend Shared Function GetAnzahlDirekterNachfolgerToolStripMenuItemAlt(form As RCPSPinventory) As Object
        Return form.AnzahlDirekterNachfolgerToolStripMenuItem1
    End Function
    Friend Shared Function GetBerechnungenToolStripMenuItem(form As RCPSPinventory) As Object
        Return form.BerechnungenToolStripMenuItem
    End Function
    Friend Shared Function GetCopyMenuItem(form As RCPSPinventory) As Object
        Return form.KopierenToolStripMenuItem
    End Function
    Friend Shared Function GetDateiToolStripMenuItem(form As RCPSPinventory) As Object
        Return form.DateiToolStripMenuItem
    End Function
    Friend Shared Function GetEndeToolStripMenuItem(form As RCPSPinventory) As Object
        Return form.EndeToolStripMenuItem
    End Function
    Friend Shared Function GetTexCopyMenuItem(form As RCPSPinventory) As Object
        Return form.TeXFormatToolStripMenuItem
    End Function
    Friend Shared Function GetExcelSaveMenuItem(form As RCPSPinventory) As Object
        Return form.ExcelSpeichernToolStripMenuItem
    End Function
    Friend Shared Function GetGamsDateiErzeugenToolStripMenuItem(form As RCPSPinventory) As Object
        Return form.GAMSDateiErzeugenToolStripMenuItem
    End Function
    Friend Shared Function GetGamsResultEinlesenToolStripMenuItem2(form As RCPSPinventory) As Object
        Return form.GAMSResultEinlesenToolStripMenuItem
    End Function
    Friend Shared Function GetGanttCopyMenuItem(form As RCPSPinventory) As Object
        Return form.GanttKopierenToolStripMenuItem
    End Function
    Friend Shared Function GetGanttPrintMenuItem(form As RCPSPinventory) As Object
        Return form.GanttDruckenToolStripMenuItem
    End Function
    Friend Shared Function GetGanttSaveMenuItem(form As RCPSPinventory) As Object
        Return form.GanttSpeichernToolStripMenuItem
    End Function
    Friend Shared Function GetGanttSaveSvgMenuItem(form As RCPSPinventory) As Object
        Return form.GanttSpeichernSvgToolStripMenuItem
    End Function
    Friend Shared Function GetGesamtPufferzeitToolStripMenuItem(form As RCPSPinventory) As Object
        Return form.GesamtPufferzeitToolStripMenuItem
    End Function
    Friend Shared Function GetGesamtanzahlAllerNachfolgerToolStripMenuItemAlt(form As RCPSPinventory) As Object
        Return form.GesamtanzahlAllerNachfolgerToolStripMenuItem1
    End Function
    Friend Shared Function GetKapazitaetsbedarfToolStripMenuItem(form As RCPSPinventory) As Object
        Return form.KapazitaetsbedarfToolStripMenuItem
    End Function
    Friend Shared Function GetKuerzesteOperationszeitToolStripMenuItem(form As RCPSPinventory) As Object
        Return form.KuerzesteOperationszeitToolStripMenuItem
    End Function
    Friend Shared Function GetKuerzesteOperationszeitToolStripMenuItemAlt(form As RCPSPinventory) As Object
        Return form.KuerzesteOperationszeitToolStripMenuItem1
    End Function
    Friend Shared Function GetLaengsteOperationszeitToolStripMenuItemAlt(form As RCPSPinventory) As Object
        Return form.LaengsteOperationszeitToolStripMenuItem1
    End Function
    Friend Shared Function GetNetzplanToolStripMenuItem(form As RCPSPinventory) As Object
        Return form.NetzplanToolStripMenuItem
    End Function
    Friend Shared Function GetOnlineOptimierenToolStripMenuItem(form As RCPSPinventory) As Object
        Return form.OnlineOptimierenToolStripMenuItem
    End Function
    Friend Shared Function GetOpenToolStripMenuItem(form As RCPSPinventory) As Object
        Return form.OeffnenToolStripMenuItem
    End Function
    Friend Shared Function GetOplDateiErzeugenToolStripMenuItem(form As RCPSPinventory) As Object
        Return form.OPLDateiErzeugenToolStripMenuItem
    End Function
    Friend Shared Function GetOptimierungToolStripMenuItem(form As RCPSPinventory) As Object
        Return form.OptimierungToolStripMenuItem
    End Function
    Friend Shared Function GetOptionenToolStripMenuItem(form As RCPSPinventory) As Object
        Return form.OptionenToolStripMenuItem
    End Function
    Friend Shared Function GetPositionswertToolStripMenuItem(form As RCPSPinventory) As Object
        Return form.PositionswertToolStripMenuItem
    End Function
    Friend Shared Function GetPrioritaetsregelnToolStripMenuItem(form As RCPSPinventory) As Object
        Return form.PrioritaetsregelnToolStripMenuItem
    End Function
    Friend Shared Function GetPrioritaetsregelnToolStripMenuItemAlt(form As RCPSPinventory) As Object
        Return form.PrioritaetsregelnToolStripMenuItem1
    End Function
    Friend Shared Function GetPythonModellToolStripMenuItem(form As RCPSPinventory) As Object
        Return form.PythonModellToolStripMenuItem
    End Function
    Friend Shared Function GetSchrittweiseToolStripMenuItem(form As RCPSPinventory) As Object
        Return form.SchrittweiseToolStripMenuItem
    End Function
    Friend Shared Function GetSpeichernToolStripMenuItem(form As RCPSPinventory) As Object
        Return form.SpeichernToolStripMenuItem
    End Function
    Friend Shared Function GetVollstToolStripMenuItem(form As RCPSPinventory) As Object
        Return form.VollstToolStripMenuItem
    End Function
    Friend Shared Function GetZoomInMenuItem(form As RCPSPinventory) As Object
        Return form.ZeichenVergroessernToolStripMenuItem
    End Function
    Friend Shared Function GetZoomOutMenuItem(form As RCPSPinventory) As Object
        Return form.ZeichenVerkleinernToolStripMenuItem
    End Function
    Friend Shared Function GetPrintMenuItem(form As RCPSPinventory) As Object
        Return form.DruckenToolStripMenuItem
    End Function

    ' Names other pieces of the class use for the same controls.
    Friend ReadOnly Property FirstButton As Button
        Get
            Return Button1
        End Get
    End Property
    Friend ReadOnly Property NextButton As Button
        Get
            Return cmdWeiter
        End Get
    End Property
    Friend ReadOnly Property NextLabel As Label
        Get
            Return lblNext
        End Get
    End Property
    Friend ReadOnly Property FirstGantt As POMGantt
        Get
            Return PomGantt1
        End Get
    End Property
    Friend ReadOnly Property Gantt1 As POMGantt
        Get
            Return PomGantt1
        End Get
    End Property
    Friend ReadOnly Property ScheduleChart As POMGantt
        Get
            Return PomGantt1
        End Get
    End Property
    Friend ReadOnly Property ResourceStatus As POMGantt
        Get
            Return PomGantt2
        End Get
    End Property
    Friend ReadOnly Property collG As POMGantt
        Get
            Return PomGantt2
        End Get
    End Property
    Friend ReadOnly Property InputGrid As C1FlexGrid
        Get
            Return OperationGrid
        End Get
    End Property
    Friend ReadOnly Property GridMatrix As C1FlexGrid
        Get
            Return OperationGrid
        End Get
    End Property
    Friend ReadOnly Property GridResult As C1FlexGrid
        Get
            Return ResultGrid
        End Get
    End Property
    Friend ReadOnly Property RCPSPinv As C1FlexGrid
        Get
            Return ResultGrid
        End Get
    End Property
    Friend ReadOnly Property GridSystem As C1FlexGrid
        Get
            Return SystemGrid
        End Get
    End Property
    Friend ReadOnly Property GranttableShow As C1FlexGrid
        Get
            Return SystemGrid
        End Get
    End Property
    Friend ReadOnly Property ListGrid As C1FlexGrid
        Get
            Return List2Grid
        End Get
    End Property
#End Region

#Region "Copied from the helper pieces of GanttForm, rcpsp and MainForm6 (same bodies)"
    ' from PMT/GanttForm.Accessors.vb
    Friend Shared Function AddStyle(styles As Object, name As Object) As CellStyle
        Return DirectCast(styles, CellStyleCollection).Add(CStr(name))
    End Function
    ' from PMT/FlowGG1BL.ChartWrappers.vb
    Friend Shared Sub AddToolStripItemClickHandler(ByVal target As Object, ByVal handler As Object)
        AddHandler DirectCast(target, System.Windows.Forms.ToolStripItem).Click, DirectCast(handler, System.EventHandler)
    End Sub
    ' from PMT/MainForm6.Accessors.vb
    Friend Shared Function GetFlowExtent(flow As Object) As SizeF
        Return DirectCast(flow, Lassalle.Flow.AddFlow).Extent
    End Function
    ' from PMT/Ablauf.UiHelpers.vb
    Friend Shared Function GetGanttChart(properties As Object) As Object
        Return DirectCast(properties, GanttProperties).Chart
    End Function
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Function GetGanttOperation(properties As Object) As GanttProperties.OperationProperties
        Return DirectCast(properties, GanttProperties).Operation
    End Function
    Friend Shared Function GetGanttOperation(gantt As Object, index As Integer) As Operation
        Return DirectCast(gantt, POMGantt).GetOperation(index)
    End Function
    ' from PMT/FlowGG1BL.ChartWrappers.vb
    Friend Shared Function GetGridCell(ByVal target As Object, ByVal row As Integer, ByVal col As Integer) As Object
        Return DirectCast(target, C1FlexGridBase).Item(row, col)
    End Function
    ' from PMT/GanttForm.Accessors.vb
    Friend Shared Function GetHorizontalScrollBarHeight() As Integer
        Return SystemInformation.HorizontalScrollBarHeight
    End Function
    ' from PMT/GanttForm.Accessors.vb
    Friend Shared Function GetLinkValue(values As Object, row As Integer, col As Integer) As Integer
        Return CInt(values(row, col))
    End Function
    ' from PMT/GanttForm.Accessors.vb
    Friend Shared Function GetMajorTickStep(chart As Object) As GanttProperties.TickStep
        Return DirectCast(chart, GanttProperties.ChartProperties).MajorTickStep
    End Function
    ' from PMT/GanttForm.Accessors.vb
    Friend Shared Function GetMediumSpringGreenColor() As Color
        Return Color.MediumSpringGreen
    End Function
    ' from PMT/GanttForm.Accessors.vb
    Friend Shared Function GetMinorTickStep(chart As Object) As GanttProperties.TickStep
        Return DirectCast(chart, GanttProperties.ChartProperties).MinorTickStep
    End Function
    ' from PMT/GanttForm.Accessors.vb
    Friend Shared Function GetOperationKey(a As Object) As Object
        Return DirectCast(a, Operation).Key
    End Function
    ' from PMT/GanttForm.Accessors.vb
    Friend Shared Function GetOperationStartDate(a As Object) As Double
        Return DirectCast(a, Operation).StartDate
    End Function
    ' from PMT/GanttForm.Accessors.vb
    Friend Shared Function GetPaleGreenColor() As Color
        Return Color.PaleGreen
    End Function
    ' from PMT/Ablauf.UiHelpers.vb
    Friend Shared Function GetPrintMenuItem(form As Object) As Object
        Return DirectCast(form, Ablauf).DruckenToolStripMenuItem
    End Function
    ' from PMT/GanttForm.Accessors.vb
    Friend Shared Function GetVerticalScrollBarWidth() As Integer
        Return SystemInformation.VerticalScrollBarWidth
    End Function
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Function GetWhiteBrush() As Object
        ' Stock brushes from System.Drawing.Brushes are shared objects. Disposing one throws
        ' ArgumentException, so whatever receives this must never dispose it.
        Return System.Drawing.Brushes.White
    End Function
    ' from PMT/GanttForm.Accessors.vb
    Friend Shared Sub RefreshGantt(gantt As Object)
        DirectCast(gantt, POMGantt).Refresh()
    End Sub
    ' from PMT/GanttForm.Accessors.vb
    Friend Shared Sub ResetGantt(gantt As Object)
        DirectCast(gantt, POMGantt).Reset()
    End Sub
    ' from PMT/MainForm6.Accessors.vb
    Friend Shared Sub SelectTabPage(tabs As Object, index As Integer)
        DirectCast(tabs, TabControl).SelectedIndex = index
    End Sub
    ' from PMT/GanttForm.Accessors.vb
    Friend Shared Sub SetCaptionShapeFamily(item As Object, value As ShapeFamily)
        item.Shape.Family = value
    End Sub
    ' from PMT/Mehrlos.Accessors.vb
    Friend Shared Sub SetChartCaptionX(chart As Object, value As Object)
        DirectCast(chart, GanttProperties.ChartProperties).CaptionX = CStr(value)
    End Sub
    ' from PMT/GanttForm.Accessors.vb
    Friend Shared Sub SetChartUnits(chart As Object, value As GanttProperties.DateUnits)
        DirectCast(chart, GanttProperties.ChartProperties).Units = value
    End Sub
    ' from PMT/GanttForm.Accessors.vb
    Friend Shared Sub SetOperationStartDate(a As Object, Value As Double)
        DirectCast(a, Operation).StartDate = Value
    End Sub
    ' from PMT/GanttForm.Accessors.vb
    Friend Shared Sub SetTextAlign(rowCol As Object, value As TextAlignEnum)
        DirectCast(rowCol, RowCol).TextAlign = value
    End Sub
    ' from PMT/GanttForm.Accessors.vb
    Friend Shared Sub SetTextAlignFixed(rowCol As Object, value As TextAlignEnum)
        DirectCast(rowCol, RowCol).TextAlignFixed = value
    End Sub
    ' from PMT/GanttForm.Accessors.vb
    Friend Shared Sub SetTickDateFormat(tickStep As Object, value As Object)
        DirectCast(tickStep, GanttProperties.TickStep).DateFormat = CStr(value)
    End Sub
    ' from PMT/Mehrlos.Accessors.vb
    Friend Shared Sub SetTickLabelShift(tickStep As Object, value As Single)
        DirectCast(tickStep, GanttProperties.TickStep).LabelShift = value
    End Sub
    ' from PMT/GanttForm.Accessors.vb
    Friend Shared Sub SetTickLabelSpacing(chart As Object, value As Single)
        DirectCast(chart, GanttProperties.ChartProperties).TickLabelSpacing = value
    End Sub

#End Region

#Region "Gantt chart and network diagram"
    Friend Shared Sub AddFlowCaption(flow As Object, caption As Object)
        DirectCast(flow, AddFlow).AddCaption(DirectCast(caption, Caption))
    End Sub
    Friend Shared Sub AddLinkToFlow(flow As Object, link As Object)
        DirectCast(flow, AddFlow).AddLink(DirectCast(link, Link))
    End Sub
    Friend Shared Function GetCaptionLocation(item As Object) As PointF
        Return item.Location
    End Function
    Friend Shared Sub SetCaptionLocation(item As Object, value As PointF)
        item.Location = value
    End Sub
    Friend Shared Sub SetItemFont(item As Object, value As Font)
        DirectCast(item, Item).Font = value
    End Sub
    Friend Shared Sub SetItemTextColor(item As Object, value As Color)
        DirectCast(item, Item).TextColor = value
    End Sub
    Friend Shared Sub SetItemThickness(item As Object, value As Single)
        DirectCast(item, Item).DrawWidth = value
    End Sub
    Friend Shared Function GetItemProperty(properties As Object, key As Object) As Object
        Return properties(key)
    End Function
    Friend Shared Sub SetContentXSizeable(item As Object, value As Boolean)
        item.XSizeable = value
    End Sub
    Friend Shared Sub SetContentYSizeable(item As Object, value As Boolean)
        item.YSizeable = value
    End Sub
    Friend Shared Sub ZoomFlowRectangle(flow As Object, area As RectangleF)
        DirectCast(flow, AddFlow).ZoomRectangle(area)
    End Sub
#End Region

#Region "Grids, menus, dialogs"
    ''' <summary>The grids' fixed columns, set on their column collections.</summary>
    Friend Shared Sub SetFixedColumns(cols As Object, value As Integer)
        DirectCast(cols, RowColCollection).Fixed = value
    End Sub
    Friend Shared Function GetGridCellRange(grid As Object, row As Integer, col As Integer) As CellRange
        Return DirectCast(grid, C1FlexGridBase).GetCellRange(row, col)
    End Function
    Friend Shared Function GetGridCellRange(grid As Object, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer) As CellRange
        Return DirectCast(grid, C1FlexGridBase).GetCellRange(row1, col1, row2, col2)
    End Function
    Friend Shared Function GetGridColumnAt(cols As Object, index As Integer) As Object
        Return DirectCast(cols, ColumnCollection).Item(index)
    End Function
    Friend Shared Function GetStyleEditor(styles As Object) As CellStyle
        Return DirectCast(styles, CellStyleCollection).Editor
    End Function
    Friend Shared Sub SetScrollBorderStyle(grid As Object, value As Object)
        grid.BorderStyle = value
    End Sub
    Friend Shared Function GetEditColumn(e As Object) As Integer
        Return e.Col
    End Function
    Friend Shared Function GetEditRow(e As Object) As Integer
        Return e.Row
    End Function
    Friend Shared Function GetEditKeyChar(e As Object) As Char
        Return e.KeyChar
    End Function
    Friend Shared Function GetKeyEventKeyData(e As Object) As Keys
        Return DirectCast(e, KeyEventArgs).KeyData
    End Function
    Friend Shared Function GetLabelText(label As Object) As String
        Return DirectCast(label, Control).Text
    End Function
    Friend Shared Function GetTablePanelControls(panel As Object) As Control.ControlCollection
        Return DirectCast(panel, Control).Controls
    End Function
    Friend Shared Sub SetMenuStripAutoSize(menu As Object, value As Boolean)
        DirectCast(menu, ToolStrip).AutoSize = value
    End Sub
    Friend Shared Sub SetC1SizerSplitterWidth(sizer As Object, value As Integer)
        DirectCast(sizer, C1.Win.C1Sizer.C1Sizer).SplitterWidth = value
    End Sub
    ''' <summary>Places and sizes the form as the program does (pomall.Zentrier).</summary>
    Friend Shared Sub CenterForm(form As Object)
        PMT.pomall.Zentrier(form)
    End Sub
    ''' <summary>Colours of the menus (pomall.UpdateClsMenuRendererColors).</summary>
    Friend Shared Sub UpdateMenuRendererColors()
        PMT.pomall.UpdateClsMenuRendererColors()
    End Sub
    ''' <summary>The program's forms (GetDefaultScreen).</summary>
    Friend Shared Function GetMyForms() As Object
        Return GetDefaultScreen()
    End Function
    Friend Shared Sub ShowModalDialog(form As Object, owner As Object)
        ShowFormDialog(form, owner)
    End Sub
    ''' <summary>Priority orders (pomall's index sorts of integer values).</summary>
    Friend Shared Sub SortWithIndexAscending(count As Integer, values As Object, order As Object)
        PMT.pomall.piksort2up(count, values, order)
    End Sub
    Friend Shared Sub SortWithIndexDescending(count As Integer, values As Object, order As Object)
        PMT.pomall.piksort2down(count, values, order)
    End Sub
#End Region

#Region "Arrays, numbers, text, files"
    Friend Shared Sub SetOperationShadowWidth(operation As Object, value As Single)
        DirectCast(operation, GanttProperties.OperationProperties).ShadowWidth = value
    End Sub
    Friend Shared Sub ShowHelpTopic(form As Object, url As Object)
        Help.ShowHelp(DirectCast(form, Control), CStr(url))
    End Sub
    ''' <summary>Finds the lines of the solver's output that the result reader takes.</summary>
    Private Class PredicateCache
        Friend Shared ReadOnly Instance As New PredicateCache
        Friend Function HasFirstPrefix(line As String) As Boolean
            Return line IsNot Nothing AndAlso line.StartsWith(CStr(GetResourceByIndex(19218)))
        End Function
        Friend Function HasSecondPrefix(line As String) As Boolean
            Return line IsNot Nothing AndAlso line.StartsWith(CStr(GetResourceByIndex(19254)))
        End Function
        Friend Function HasThirdPrefix(line As String) As Boolean
            Return line IsNot Nothing AndAlso line.StartsWith(CStr(GetResourceByIndex(19336)))
        End Function
    End Class
    Friend Shared Function GetFloatCell(values As Object, row As Integer, col As Integer) As Single
        Return CSng(values(row, col))
    End Function
    Friend Shared Sub SetFloatCell(values As Object, row As Integer, col As Integer, value As Object)
        values(row, col) = value
    End Sub
    Friend Shared Function GetObjectCell(values As Object, row As Integer, col As Integer) As Object
        Return values(row, col)
    End Function
    Friend Shared Sub SetObjectCell(values As Object, row As Integer, col As Integer, value As Object)
        values(row, col) = value
    End Sub
    Friend Shared Function GetFloatMatrixValue(values As Object, row As Integer, col As Integer) As Single
        Return CSng(values(row, col))
    End Function
    Friend Shared Function GetLinkEntry(values As Object, row As Integer, col As Integer) As Integer
        Return CInt(values(row, col))
    End Function
    Friend Shared Function GetIntListCount(list As Object) As Integer
        Return DirectCast(list, ICollection).Count
    End Function
    Friend Shared Sub RemoveIntAt(list As Object, index As Integer)
        DirectCast(list, IList).RemoveAt(index)
    End Sub
    Friend Shared Function CompareObjectEqual(a As Object, b As Object, textCompare As Boolean) As Boolean
        Return Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(a, b, textCompare)
    End Function
    Friend Shared Function CompareObjectLess(a As Object, b As Object, textCompare As Boolean) As Boolean
        Return Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectLess(a, b, textCompare)
    End Function
    Friend Shared Function CompareObjectLessEqual(a As Object, b As Object, textCompare As Boolean) As Boolean
        Return Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectLessEqual(a, b, textCompare)
    End Function
    Friend Shared Function ConcatenateObjects(a As Object, b As Object) As Object
        Return Microsoft.VisualBasic.CompilerServices.Operators.ConcatenateObject(a, b)
    End Function
    Friend Shared Function ConvertToInt(value As Object) As Integer
        Return CInt(value)
    End Function
    Friend Shared Function ConvertWithConverter(value As Object) As Object
        Return value
    End Function
    Friend Shared Function ConvertWithConverterAlt(value As Object) As String
        Return CStr(value)
    End Function
    Friend Shared Function FormatFloat(value As Object) As String
        Return CStr(value)
    End Function
    Friend Shared Function ReadFloat(text As Object) As Single
        Return CSng(text)
    End Function
    Friend Shared Function ValToDouble(value As Object) As Double
        Return Val(value)
    End Function
    Friend Shared Function MaxInt(a As Integer, b As Integer) As Integer
        Return Math.Max(a, b)
    End Function
    Friend Shared Function MinInt(a As Integer, b As Integer) As Integer
        Return Math.Min(a, b)
    End Function
    Friend Shared Function LeftPadString(text As Object, width As Integer) As String
        Return CStr(text).PadLeft(width)
    End Function
    Friend Shared Function LeftTrimString(text As Object) As String
        Return LTrim(CStr(text))
    End Function
    Friend Shared Sub OpenFile(fileNumber As Integer, path As String, mode As OpenMode, access As OpenAccess, share As OpenShare, recordLength As Integer)
        FileOpen(fileNumber, path, mode, access, share, recordLength)
    End Sub
    ' Inventory periods: the time a stock level starts and the level from then on.
    Friend Shared Sub SetPeriode(entry As Object, value As Single)
        DirectCast(entry, Geometry.UiDefaults.PeriodData).Periode = value
    End Sub
    Friend Shared Function GetPeriode(entry As Object) As Single
        Return DirectCast(entry, Geometry.UiDefaults.PeriodData).Periode
    End Function
    Friend Shared Sub SetMaterialbedarf(entry As Object, value As Single)
        DirectCast(entry, Geometry.UiDefaults.PeriodData).Materialbedarf = value
    End Sub
    Friend Shared Function GetMaterialbedarf(entry As Object) As Single
        Return DirectCast(entry, Geometry.UiDefaults.PeriodData).Materialbedarf
    End Function
#End Region

#Region "Colours"
    Friend Shared Function GetAliceBlue() As Color
        Return Color.AliceBlue
    End Function
    Friend Shared Function GetSpringGreen() As Color
        Return Color.SpringGreen
    End Function
#End Region

#Region "OPL model files"
    ''' <summary>
    ''' Writes the project as an OPL model (.mod) and its data (.dat): activities with durations
    ''' and predecessors, renewable resources with capacities and per-activity usage, and the
    ''' inventory that starts at the initial stock, loses each activity's consumption when it
    ''' starts and gains its built-in amount when it finishes, and must never fall below zero.
    ''' The makespan is minimised over a time-indexed start variable.
    ''' </summary>
    Public Sub OPLDateienSchreiben()
        Dim dialog As SaveFileDialog = SaveFileDialog1
        Dim baseName As String
        Dim i, r, k As Integer
        Dim horizon As Integer
        Dim line As String

        dialog.Filter = "OPL (*.mod)|*.mod"
        dialog.DefaultExt = "mod"
        dialog.FileName = "rcpspinventory.mod"
        If dialog.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        baseName = System.IO.Path.ChangeExtension(dialog.FileName, Nothing)

        Using writer As System.IO.StreamWriter = System.IO.File.CreateText(baseName & ".mod")
            writer.WriteLine("int n = ...; int R = ...; int T = ...; int stock0 = ...;")
            writer.WriteLine("range J = 1..n; range K = 1..R; range P = 0..T;")
            writer.WriteLine("int d[J] = ...; int use[J][K] = ...; int cap[K] = ...;")
            writer.WriteLine("int out[J] = ...; int in[J] = ...;")
            writer.WriteLine("{int} pred[J] = ...;")
            writer.WriteLine("dvar boolean x[J][P];")
            writer.WriteLine("dexpr int S[j in J] = sum(t in P) t * x[j][t];")
            writer.WriteLine("dvar int+ C;")
            writer.WriteLine("minimize C;")
            writer.WriteLine("subject to {")
            writer.WriteLine("  forall(j in J) sum(t in P) x[j][t] == 1;")
            writer.WriteLine("  forall(j in J) C >= S[j] + d[j];")
            writer.WriteLine("  forall(j in J, i in pred[j]) S[j] >= S[i] + d[i];")
            writer.WriteLine("  forall(k in K, t in P) sum(j in J, s in P: t - d[j] < s && s <= t) use[j][k] * x[j][s] <= cap[k];")
            writer.WriteLine("  forall(t in P) stock0 - sum(j in J, s in P: s <= t) out[j] * x[j][s] + sum(j in J, s in P: s + d[j] <= t) in[j] * x[j][s] >= 0;")
            writer.WriteLine("}")
        End Using

        horizon = 0
        For i = 1 To _activityCount
            horizon = horizon + CInt(Geometry.UiDefaults.Factors(i))
        Next
        Using writer As System.IO.StreamWriter = System.IO.File.CreateText(baseName & ".dat")
            writer.WriteLine("n = " & _activityCount & "; R = " & _resourceCount & "; T = " & horizon & "; stock0 = " & ScheduleHorizon & ";")
            line = "d = ["
            For i = 1 To _activityCount
                line = line & CInt(Geometry.UiDefaults.Factors(i)) & If(i < _activityCount, ", ", "")
            Next
            writer.WriteLine(line & "];")
            line = "use = ["
            For i = 1 To _activityCount
                line = line & "["
                For r = 1 To _resourceCount
                    line = line & _precedenceMatrix(i, r) & If(r < _resourceCount, ", ", "")
                Next
                line = line & "]" & If(i < _activityCount, ", ", "")
            Next
            writer.WriteLine(line & "];")
            line = "cap = ["
            For r = 1 To _resourceCount
                line = line & ActivityStarts(r) & If(r < _resourceCount, ", ", "")
            Next
            writer.WriteLine(line & "];")
            line = "out = ["
            For i = 1 To _activityCount
                line = line & ActivityDurations(i) & If(i < _activityCount, ", ", "")
            Next
            writer.WriteLine(line & "];")
            line = "in = ["
            For i = 1 To _activityCount
                line = line & ActivityTargets(i) & If(i < _activityCount, ", ", "")
            Next
            writer.WriteLine(line & "];")
            line = "pred = ["
            For i = 1 To _activityCount
                line = line & "{"
                For k = 1 To CInt(Geometry.UiDefaults.Durations(i))
                    line = line & CInt(Geometry.UiDefaults.PredecessorTable(i, k)) & If(k < CInt(Geometry.UiDefaults.Durations(i)), ", ", "")
                Next
                line = line & "}" & If(i < _activityCount, ", ", "")
            Next
            writer.WriteLine(line & "];")
        End Using
    End Sub
#End Region

End Class
End Namespace
