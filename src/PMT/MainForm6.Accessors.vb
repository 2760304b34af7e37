Imports System.Xml
Imports C1.Win.C1FlexGrid

Namespace PMT
''' <summary>
''' Accessors, wrappers and the lost event wiring of MainForm6 (CPM/MPM network planning).
''' </summary>
Partial Public Class MainForm6

#Region "Fields the code reads"
    ''' <summary>Early starts copied for gantt() after the critical-path step (SavedStarts in the caller).</summary>
    Private EarlyStart(20) As Single
#End Region

#Region "Event wiring"
    ''' <summary>Joins the form's handlers to its controls, as the designer's Handles clauses did.</summary>
    Private Sub WireEvents()
        AddHandler Me.Load, AddressOf HandleFormLoad
        AddHandler Me.Shown, AddressOf OnStartup
        AddHandler Me.KeyPress, AddressOf HandleKeyPressZoom
        AddHandler Button1.Click, AddressOf RunCriticalPathStep
        AddHandler NetzplanToolStripMenuItem.Click, AddressOf OnNetworkPlanClick
        AddHandler EndeToolStripMenuItem.Click, AddressOf OnExitClick
        AddHandler ÖffnenToolStripMenuItem.Click, AddressOf OnOpenClick
        AddHandler SpeichernToolStripMenuItem.Click, AddressOf OnSaveClick
        AddHandler FrühestmöglichToolStripMenuItem.Click, AddressOf SetEarliestMode
        AddHandler SpätestzulässigToolStripMenuItem.Click, AddressOf SetLatestMode
        AddHandler BeidesToolStripMenuItem.Click, AddressOf SetBothMode
        AddHandler glsys.ValidateEdit, AddressOf OnValidateEdit
        AddHandler glsys.KeyPressEdit, AddressOf NumeinFGKont
        AddHandler C1Sizer1.SplitterMoved, AddressOf ResizeGridColumns
        ' Grid context menu: copy, copy as TeX, save as Excel, print.
        AddHandler KopierenToolStripMenuItem.Click, AddressOf OnCopyClick
        AddHandler TeXFormatInsClipboardToolStripMenuItem.Click, AddressOf OnTexCopyClick
        AddHandler ExcelDateiSpeichernToolStripMenuItem.Click, AddressOf OnExcelSaveClick
        AddHandler DruckenToolStripMenuItem.Click, AddressOf OnPrintClick
        ' Network diagram context menu.
        AddHandler afSVGToolStripMenuItem1.Click, AddressOf OnSaveNetworkSvgClick
        AddHandler AddflowSpeichernImWMFFormatToolStripMenuItem.Click, AddressOf OnSaveChartImageClick
        AddHandler AddflowKopierenToolStripMenuItem.Click, AddressOf OnCopyChartClick
        AddHandler AddflowDruckenToolStripMenuItem.Click, AddressOf OnPrintChartClick
        AddHandler AddflowKnotenVergrößern.Click, AddressOf EnlargeNodes
        AddHandler AddflowKnotenVerkleinern.Click, AddressOf ShrinkNodes
        AddHandler AddflowKnotenGroesse.SelectedIndexChanged, AddressOf OnNodeSizeChanged
        AddHandler AddFlow1.KeyDown, AddressOf HandleKeyShortcuts
        ' Gantt context menu.
        AddHandler GanttChartSpeichernToolStripMenuItemSVG.Click, AddressOf OnSaveGanttSvgClick
        AddHandler GanttChartSpeichernToolStripMenuItem.Click, AddressOf OnSaveGanttClick
        AddHandler GanttChartkopierenToolStripMenuItem.Click, AddressOf OnCopyGanttClick
        AddHandler GanttChartdruckenToolStripMenuItem.Click, AddressOf OnPrintGanttClick
        AddHandler ZeichenVergrößernToolStripMenuItem.Click, AddressOf GrowFontStyles
        AddHandler ZeichenVerkleinernToolStripMenuItem.Click, AddressOf ShrinkFontStyles
        AddHandler PomGantt1.OperationClick, AddressOf OnOperationClick
        AddHandler PomGantt1.Resize, AddressOf gantVu_Resize
        AddHandler TabControl1.SelectedIndexChanged, AddressOf OnTabSelectedIndexChanged
    End Sub
#End Region

#Region "Controls"
    Friend Shared Function ReadResultPanel(f As MainForm6) As C1FlexGrid
        Return f.ergeb
    End Function
    Friend Shared Function ReadSystemPanel(f As MainForm6) As C1FlexGrid
        Return f.glsys
    End Function
    Friend Shared Function ReadSecondList(f As MainForm6) As C1FlexGrid
        Return f.list2
    End Function
    Friend Shared Function ReadGanttView(f As MainForm6) As POMGantt
        Return f.PomGantt1
    End Function
    Friend Shared Function ReadAddFlow(f As MainForm6) As Lassalle.Flow.AddFlow
        Return f.AddFlow1
    End Function
    Friend Shared Function GetButton1(f As MainForm6) As Button
        Return f.Button1
    End Function
    Friend Shared Function GetNpBox(f As MainForm6) As TextBox
        Return f.NPbox
    End Function
    Friend Shared Function ReadEarliestMenuItem(f As MainForm6) As ToolStripMenuItem
        Return f.FrühestmöglichToolStripMenuItem
    End Function
    Friend Shared Function ReadLatestMenuItem(f As MainForm6) As ToolStripMenuItem
        Return f.SpätestzulässigToolStripMenuItem
    End Function
    Friend Shared Function ReadBothMenuItem(f As MainForm6) As ToolStripMenuItem
        Return f.BeidesToolStripMenuItem
    End Function
    Friend Shared Function ReadContextMenu1(f As MainForm6) As ContextMenuStrip
        Return f.ContextMenuStrip1
    End Function
    Friend Shared Function ReadContextMenu4(f As MainForm6) As ContextMenuStrip
        Return f.ContextMenuStrip4
    End Function
    Friend Shared Function ReadTabControl(f As MainForm6) As TabControl
        Return f.TabControl1
    End Function
    Friend Shared Function ReadTableLayout(f As MainForm6) As TableLayoutPanel
        Return f.TableLayoutPanel1
    End Function
    Friend Shared Function ReadSizer(f As MainForm6) As C1.Win.C1Sizer.C1Sizer
        Return f.C1Sizer1
    End Function
    Friend Shared Function ReadMenuStrip(f As MainForm6) As MenuStrip
        Return f.MenuStrip1
    End Function
    Friend Shared Function ReadAddflowSizeItem(f As MainForm6) As ToolStripComboBox
        Return f.AddflowKnotenGroesse
    End Function
    Friend Shared Function ReadTableControls(panel As Object) As Control.ControlCollection
        Return DirectCast(panel, Control).Controls
    End Function

    ' Names other pieces of the class use for the same controls.
    Friend ReadOnly Property ResultPanel As C1FlexGrid
        Get
            Return ergeb
        End Get
    End Property
    Friend ReadOnly Property SystemPanel As C1FlexGrid
        Get
            Return glsys
        End Get
    End Property
    Friend ReadOnly Property SecondList As C1FlexGrid
        Get
            Return list2
        End Get
    End Property
    Friend ReadOnly Property fgResults As C1FlexGrid
        Get
            Return ergeb
        End Get
    End Property
    Friend ReadOnly Property ContextMenu1 As ContextMenuStrip
        Get
            Return ContextMenuStrip1
        End Get
    End Property
    Friend ReadOnly Property AddFlow As Lassalle.Flow.AddFlow
        Get
            Return AddFlow1
        End Get
    End Property
    Friend ReadOnly Property gantVu As POMGantt
        Get
            Return PomGantt1
        End Get
    End Property
    Friend ReadOnly Property cbAddflowSize As ToolStripComboBox
        Get
            Return AddflowKnotenGroesse
        End Get
    End Property
    Friend ReadOnly Property DocumentView As ToolStripComboBox
        Get
            Return AddflowKnotenGroesse
        End Get
    End Property
    ' Names ArrangeGridLayout uses for the result grid and the explanation list.
    Friend ReadOnly Property LoadGridSubDetails As C1FlexGrid
        Get
            Return ergeb
        End Get
    End Property
    Friend ReadOnly Property MainGrid As C1FlexGrid
        Get
            Return list2
        End Get
    End Property
#End Region

#Region "String pool and text"
    Friend Shared Function LookupString(index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function
    ''' <summary>A number as SVG writes it: with a decimal point.</summary>
    Friend Shared Function CommaToPoint(text As Object) As String
        Return CStr(text).Replace(",", ".")
    End Function
    ''' <summary>A prompt, title or number as the input box takes it.</summary>
    Friend Shared Function ToStringValue(value As Object) As String
        Return CStr(value)
    End Function
    ''' <summary>The number as typed or read from a file.</summary>
    Friend Shared Function DispatchSupportQuery(text As Object) As Object
        Return CStr(text)
    End Function
    ''' <summary>An activity label as the data file stores it.</summary>
    Friend Shared Function InvokeSupportLookup(text As Object) As Object
        Return CStr(text)
    End Function
    Friend Shared Function GetPreambleValue(value As Double) As String
        Return value.ToString("")
    End Function
    Friend Shared Function ParseIntegerText(ByVal text As Object) As Integer
        Return CInt(DirectCast(text, String))
    End Function
    Friend Shared Function ShowInputBox(prompt As String, title As String, defaultResponse As String, x As Integer, y As Integer) As Object
        Return InputBox(prompt, title, defaultResponse, x, y)
    End Function
#End Region

#Region "Arrays"
    Friend Shared Function GetArrayItem(values As Object, row As Integer, col As Integer) As Integer
        Return CInt(values(row, col))
    End Function
    Friend Shared Sub SetSingleArrayItem(values As Object, row As Integer, col As Integer, value As Single)
        values(row, col) = value
    End Sub
    ''' <summary>In this screen the pieces pass their tables, not grids.</summary>
    Friend Shared Sub SetCellValue(ByVal table As Object, ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
        table(row, col) = value
    End Sub
    Friend Shared Function GetCellValue(ByVal table As Object, ByVal row As Integer, ByVal col As Integer) As Object
        Return table(row, col)
    End Function
    Friend Shared Function GetEnumeratorCurrent(ByVal enumerator As Object) As Object
        Return DirectCast(enumerator, IEnumerator).Current
    End Function
    Friend Shared Function MoveEnumeratorNext(ByVal enumerator As Object) As Boolean
        Return DirectCast(enumerator, IEnumerator).MoveNext()
    End Function
#End Region

#Region "XML"
    Friend Shared Sub LoadXmlFile(doc As Object, path As Object)
        DirectCast(doc, XmlDocument).Load(CStr(path))
    End Sub
    Friend Shared Function GetDocumentElement(doc As Object) As XmlElement
        Return DirectCast(doc, XmlDocument).DocumentElement
    End Function
    Friend Shared Function SelectXmlNode(node As Object, xpath As Object) As XmlNodeList
        Return DirectCast(node, XmlNode).SelectNodes(CStr(xpath))
    End Function
    Friend Shared Function GetChildNodes(node As Object) As XmlNodeList
        Return DirectCast(node, XmlNode).ChildNodes
    End Function
    Friend Shared Function GetXmlNodeAt(nodes As Object, index As Integer) As XmlNode
        Return DirectCast(nodes, XmlNodeList).Item(index)
    End Function
    Friend Shared Function GetXmlInnerText(node As Object) As String
        Return DirectCast(node, XmlNode).InnerText
    End Function
    Friend Shared Function GetXmlNodeName(node As Object) As String
        Return DirectCast(node, XmlNode).Name
    End Function
#End Region

#Region "Grids, menus and controls"
    Friend Shared Sub ClearGrid(ByVal target As Object)
        DirectCast(target, C1FlexGridBase).Clear()
    End Sub
    Friend Shared Sub ClearGrid(ByVal target As Object, ByVal flags As ClearFlags)
        DirectCast(target, C1FlexGridBase).Clear(flags)
    End Sub
    Friend Shared Sub SaveChartImage(gantt As Object, fileName As Object, imageWidth As Integer, imageHeight As Integer, format As Object)
        DirectCast(gantt, POMGantt).SaveImage(DirectCast(fileName, String), imageWidth, imageHeight, DirectCast(format, System.Drawing.Imaging.ImageFormat))
    End Sub
    Friend Shared Function GetCellRange13(grid As Object, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer) As CellRange
        Return DirectCast(grid, C1FlexGridBase).GetCellRange(row1, col1, row2, col2)
    End Function
    Friend Shared Sub SetRowColFixedTextAlign(rowCol As Object, value As TextAlignEnum)
        DirectCast(rowCol, RowCol).TextAlignFixed = value
    End Sub
    Friend Shared Function GetGridRow(grid As Object) As Integer
        Return DirectCast(grid, C1FlexGridBase).Row
    End Function
    ''' <summary>The node-size box is a ToolStripComboBox.</summary>
    Friend Shared Sub SetComboSelectedIndex(combo As Object, index As Integer)
        combo.SelectedIndex = index
    End Sub
    Friend Shared Sub SetMenuChecked(item As Object, value As Boolean)
        DirectCast(item, ToolStripMenuItem).Checked = value
    End Sub
    Friend Shared Sub SelectTabPage(tabs As Object, index As Integer)
        DirectCast(tabs, TabControl).SelectedIndex = index
    End Sub
    Friend Shared Function GetKeyPressChar2(e As Object) As Char
        Return DirectCast(e, KeyPressEventArgs).KeyChar
    End Function
    Friend Shared Function GetFlowExtent(flow As Object) As SizeF
        Return DirectCast(flow, Lassalle.Flow.AddFlow).Extent
    End Function
    Friend Shared Function GetItemFillColor(target As Object) As Color
        Return DirectCast(target, Lassalle.Flow.Item).FillColor
    End Function
    Friend Shared Function GetItemDrawColor(target As Object) As Color
        Return DirectCast(target, Lassalle.Flow.Item).DrawColor
    End Function
    ''' <summary>Places and sizes the form as the program does (pomall.Zentrier).</summary>
    Friend Shared Sub CenterForm(form As Object)
        PMT.pomall.Zentrier(form)
    End Sub
    ''' <summary>Colours of the menus (pomall.UpdateClsMenuRendererColors).</summary>
    Friend Shared Sub UpdateMenuRendererColors()
        PMT.pomall.UpdateClsMenuRendererColors()
    End Sub
    ''' <summary>The program's forms (GetDefaultScreen).</summary>
    Friend Shared Function GetSharedEditorValue() As Object
        Return GetDefaultScreen()
    End Function
    ''' <summary>The network editor (GetEditor).</summary>
    Friend Shared Function GetEditorFromHost(forms As Object) As Object
        Return GetEditor(forms)
    End Function
    ' Grid jobs of the context menu, joined to pomall's.
    Friend Shared Sub CopyGrid(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub
    Friend Shared Sub CopyGridAsTex(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub
    Friend Shared Sub SaveGridAsExcel(grid As Object, workbook As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, workbook)
    End Sub
    Friend Shared Sub PrintGrid(grid As Object, title As Object)
        PMT.pomall.fgDrucken(grid, title)
    End Sub
#End Region

#Region "Colours"
    Friend Shared Function GetBlue() As Color
        Return Color.Blue
    End Function
    Friend Shared Function GetRed() As Color
        Return Color.Red
    End Function
    Friend Shared Function GetYellow() As Color
        Return Color.Yellow
    End Function
    Friend Shared Function GetMediumSpringGreen() As Color
        Return Color.MediumSpringGreen
    End Function
    Friend Shared Function GetDeepSkyBlue() As Color
        Return Color.DeepSkyBlue
    End Function
#End Region

#Region "Gantt chart"
    Friend Shared Sub ResetGantt(gantt As Object)
        DirectCast(gantt, POMGantt).Reset()
    End Sub
    Friend Shared Sub RefreshGantt(gantt As Object)
        DirectCast(gantt, POMGantt).Refresh()
    End Sub
    Friend Shared Sub CopyChartToClipboard(gantt As Object)
        DirectCast(gantt, POMGantt).CopyToClipboard()
    End Sub
    Friend Shared Function CreateGanttResource(a As Object, b As Object, c As Object) As Object
        Return DirectCast(a, POMGantt).CreateResource(DirectCast(b, String), DirectCast(c, String))
    End Function
    Friend Shared Function GetChartProperties(properties As Object) As GanttProperties.ChartProperties
        Return DirectCast(properties, GanttProperties).Chart
    End Function
    Friend Shared Function GetOperationProperties(properties As Object) As GanttProperties.OperationProperties
        Return DirectCast(properties, GanttProperties).Operation
    End Function
    Friend Shared Function GetResourceProperties(properties As Object) As GanttProperties.ResourceProperties
        Return DirectCast(properties, GanttProperties).Resource
    End Function
    Friend Shared Function GetMajorTickStep(chart As Object) As GanttProperties.TickStep
        Return DirectCast(chart, GanttProperties.ChartProperties).MajorTickStep
    End Function
    Friend Shared Function GetMinorTickStep(chart As Object) As GanttProperties.TickStep
        Return DirectCast(chart, GanttProperties.ChartProperties).MinorTickStep
    End Function
    Friend Shared Sub SetTickTime(target As Object, value As Single)
        DirectCast(target, GanttProperties.TickStep).Time = value
    End Sub
    Friend Shared Sub SetTickLabelShift(tickStep As Object, value As Single)
        DirectCast(tickStep, GanttProperties.TickStep).LabelShift = value
    End Sub
    Friend Shared Sub SetTickDateFormat(tickStep As Object, value As Object)
        DirectCast(tickStep, GanttProperties.TickStep).DateFormat = CStr(value)
    End Sub
    Friend Shared Sub SetTickLabelFont(a As Object, b As Object)
        DirectCast(a, GanttProperties.TickStep).LabelFont = DirectCast(b, System.Drawing.Font)
    End Sub
    Friend Shared Function GetTickStepLabelFont(target As Object) As Font
        Return DirectCast(target, GanttProperties.TickStep).LabelFont
    End Function
    Friend Shared Function GetTickGridPen(a As Object) As Object
        Return DirectCast(a, GanttProperties.TickStep).GridPen
    End Function
    Friend Shared Sub SetChartUnits(chart As Object, value As GanttProperties.DateUnits)
        DirectCast(chart, GanttProperties.ChartProperties).Units = value
    End Sub
    Friend Shared Sub SetTickLabelSpacing(chart As Object, value As Single)
        DirectCast(chart, GanttProperties.ChartProperties).TickLabelSpacing = value
    End Sub
    Friend Shared Sub SetChartSpacing(chart As Object, value As Single)
        DirectCast(chart, GanttProperties.ChartProperties).Spacing = value
    End Sub
    Friend Shared Sub SetChartPadding(chart As Object, value As Single)
        DirectCast(chart, GanttProperties.ChartProperties).Padding = value
    End Sub
    Friend Shared Sub SetChartCaptionX(chart As Object, value As Object)
        DirectCast(chart, GanttProperties.ChartProperties).CaptionX = CStr(value)
    End Sub
    Friend Shared Sub SetChartCaptionY(chart As Object, value As Object)
        DirectCast(chart, GanttProperties.ChartProperties).CaptionY = CStr(value)
    End Sub
    Friend Shared Function GetChartCaptionFontX(chart As Object) As Font
        Return DirectCast(chart, GanttProperties.ChartProperties).CaptionFontX
    End Function
    Friend Shared Function GetChartCaptionFontY(chart As Object) As Font
        Return DirectCast(chart, GanttProperties.ChartProperties).CaptionFontY
    End Function
    Friend Shared Function GetChartLabelFontY(chart As Object) As Font
        Return DirectCast(chart, GanttProperties.ChartProperties).LabelFontY
    End Function
    Friend Shared Sub SetChartArrowWidth(chart As Object, value As Single)
        DirectCast(chart, GanttProperties.ChartProperties).ArrowWidth = value
    End Sub
    Friend Shared Sub SetChartTickLengthX(chart As Object, value As Single)
        DirectCast(chart, GanttProperties.ChartProperties).TickLengthX = value
    End Sub
    Friend Shared Sub SetChartHScrollBarMode(chart As Object, value As GanttProperties.ScrollBarMode)
        DirectCast(chart, GanttProperties.ChartProperties).HScrollBarMode = value
    End Sub
    Friend Shared Sub SetChartAreaBrush(chart As Object, value As Object)
        DirectCast(chart, GanttProperties.ChartProperties).ChartAreaBrush = DirectCast(value, Brush)
    End Sub
    Friend Shared Sub SetChartOddPeriodBrush(chart As Object, value As Object)
        DirectCast(chart, GanttProperties.ChartProperties).OddPeriodBrush = DirectCast(value, SolidBrush)
    End Sub
    Friend Shared Sub SetChartEvenPeriodBrush(chart As Object, value As Object)
        DirectCast(chart, GanttProperties.ChartProperties).EvenPeriodBrush = DirectCast(value, SolidBrush)
    End Sub
    Friend Shared Sub SetOperationShadowWidth(operation As Object, value As Single)
        DirectCast(operation, GanttProperties.OperationProperties).ShadowWidth = value
    End Sub
    Friend Shared Sub SetOperationAllowDragging(operation As Object, value As POMGantt.DragTypes)
        DirectCast(operation, GanttProperties.OperationProperties).AllowDragging = value
    End Sub
    Friend Shared Function GetOperationCaptionFont(a As Object) As Object
        Return DirectCast(a, GanttProperties.OperationProperties).CaptionFont
    End Function
    Friend Shared Sub SetResourceCapacityPen(resource As Object, value As Object)
        DirectCast(resource, GanttProperties.ResourceProperties).CapacityPen = DirectCast(value, Pen)
    End Sub
    Friend Shared Sub SetResourceLoadPen(resource As Object, value As Object)
        DirectCast(resource, GanttProperties.ResourceProperties).LoadPen = DirectCast(value, Pen)
    End Sub
    Friend Shared Function GetResourceLabelFont(a As Object) As Object
        Return DirectCast(a, GanttProperties.ResourceProperties).LabelFont
    End Function
    Friend Shared Sub SetResourceLabelFont(a As Object, b As Object)
        DirectCast(a, GanttProperties.ResourceProperties).LabelFont = DirectCast(b, System.Drawing.Font)
    End Sub
    Friend Shared Function GetResourceLoadLabelFont(target As Object) As Object
        Return DirectCast(target, GanttProperties.ResourceProperties).LoadLabelFont
    End Function
    Friend Shared Sub SetResourceLoadLabelFont(target As Object, value As Object)
        DirectCast(target, GanttProperties.ResourceProperties).LoadLabelFont = DirectCast(value, Font)
    End Sub
    Friend Shared Function GetOperationKey(a As Object) As Object
        Return DirectCast(a, Operation).Key
    End Function
    Friend Shared Function GetOperationStartDate(a As Object) As Double
        Return DirectCast(a, Operation).StartDate
    End Function
    Friend Shared Sub SetOperationStartDate(a As Object, Value As Double)
        DirectCast(a, Operation).StartDate = Value
    End Sub
    Friend Shared Function GetOperationEndDate(a As Object) As Double
        Return DirectCast(a, Operation).EndDate
    End Function
#End Region

End Class
End Namespace
