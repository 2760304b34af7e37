Imports System.IO
Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow

Namespace PMT
''' <summary>
''' Accessors, wrappers and the lost event wiring of GanttForm (RCPSP with priority rules).
''' </summary>
Partial Public Class GanttForm

#Region "Fields the code reads"
    ''' <summary>Colours of the resource levels (index 1 to 7).</summary>
    Private LevelColors(20) As Color
    ''' <summary>Steps of the resource-load line: time and load.</summary>
    Private _loadSteps As List(Of Tuple(Of Single, Single))
    ''' <summary>Markers of the load chart: time and value.</summary>
    Private _markers As List(Of Tuple(Of Single, Single)) = New List(Of Tuple(Of Single, Single))
#End Region

#Region "Event wiring"
    ''' <summary>Joins the form's handlers to its controls, as the designer's Handles clauses did.</summary>
    Private Sub WireEvents()
        AddHandler Me.Load, AddressOf OnFormLoad
        AddHandler Me.Shown, AddressOf OnFormShown
        AddHandler Me.FormClosed, AddressOf OnFormClosed
        AddHandler Me.KeyPress, AddressOf AdjustFontSizeOnKeyPress
        AddHandler Button1.Click, AddressOf OnButton1Click
        AddHandler cmdWeiter.Click, AddressOf OnNextClick
        AddHandler NetzplanToolStripMenuItem.Click, AddressOf OnNetworkPlanClick
        AddHandler EndeToolStripMenuItem.Click, AddressOf OnExitClick
        AddHandler ÖffnenToolStripMenuItem.Click, AddressOf OnOpenFileClick
        AddHandler SpeichernToolStripMenuItem.Click, AddressOf OnSaveFileClick
        AddHandler VollstToolStripMenuItem.Click, AddressOf OnCompleteClick
        AddHandler SchrittweiseToolStripMenuItem.Click, AddressOf OnStepwiseClick
        AddHandler KürzesteOperationszeitToolStripMenuItem.Click, AddressOf OnShortestOperationTimeClick
        AddHandler LängsteOperationszeitToolStripMenuItem.Click, AddressOf OnLongestOperationTimeClick
        AddHandler AnzahlDirekterNachfolgerToolStripMenuItem.Click, AddressOf OnDirectSuccessorCountClick
        AddHandler GesamtPufferzeitToolStripMenuItem.Click, AddressOf OnTotalBufferTimeClick
        AddHandler KapazitätsbedarfToolStripMenuItem.Click, AddressOf OnCapacityDemandClick
        AddHandler PositionswertToolStripMenuItem.Click, AddressOf OnPositionValueClick
        AddHandler GesamtanzahlAllerNachfolgerToolStripMenuItem.Click, AddressOf OnTotalSuccessorCountClick
        ' Model files for the solvers.
        AddHandler AMPLDateilokalErzeugenToolStripMenuItem.Click, AddressOf OnExportAmplClick
        AddHandler AMPLDateiNeosErzeugenToolStripMenuItem.Click, AddressOf OnExportAmplAltClick
        AddHandler OPLDateiErzeugenToolStripMenuItem.Click, AddressOf OnExportOplClick
        AddHandler OnlineOptimierenToolStripMenuItem.Click, AddressOf OnOptimizeOnlineClick
        AddHandler GAMSDateiErzeugenToolStripMenuItem.Click, AddressOf OnWriteModelClick
        AddHandler GAMSResultEinlesenToolStripMenuItem2.Click, AddressOf OnReadResultsClick
        AddHandler PythonModellToolStripMenuItem.Click, AddressOf OnPythonModelClick
        AddHandler Glsys.ValidateEdit, AddressOf OnValidateEdit
        AddHandler C1Sizer1.SplitterMoved, AddressOf OnSplitterMoved
        ' Grid context menu: copy, copy as TeX, save as Excel, print.
        AddHandler KopierenToolStripMenuItem.Click, AddressOf OnCopyClick
        AddHandler TeXFormatInsClipboardToolStripMenuItem.Click, AddressOf OnTexCopyClick
        AddHandler ExcelDateiSpeichernToolStripMenuItem.Click, AddressOf OnExcelSaveClick
        AddHandler DruckenToolStripMenuItem.Click, AddressOf OnPrintClick
        ' Network diagram context menu.
        AddHandler afSVGToolStripMenuItem1.Click, AddressOf OnNetworkSvgSaveClick
        AddHandler AddflowSpeichernImWMFFormatToolStripMenuItem.Click, AddressOf OnNetworkSaveClick
        AddHandler AddflowKopierenToolStripMenuItem.Click, AddressOf OnNetworkCopyClick
        AddHandler AddflowDruckenToolStripMenuItem.Click, AddressOf OnNetworkPrintClick
        AddHandler AddFlow1.KeyDown, AddressOf HandleShortcutKeyDown
        ' Gantt context menu.
        AddHandler GanttChartSpeichernToolStripMenuItemSVG.Click, AddressOf OnGanttSvgSaveClick
        AddHandler GanttChartSpeichernToolStripMenuItem.Click, AddressOf OnGanttSaveClick
        AddHandler GanttChartkopierenToolStripMenuItem.Click, AddressOf OnGanttCopyClick
        AddHandler GanttChartdruckenToolStripMenuItem.Click, AddressOf OnGanttPrintClick
        AddHandler GanttChartLatexToolStripMenuItem.Click, AddressOf OnSaveAsLatexClicked
        AddHandler ZeichenVergrößernToolStripMenuItem.Click, AddressOf IncreaseFontSizes
        AddHandler ZeichenVerkleinernToolStripMenuItem.Click, AddressOf DecreaseFontSizes
        AddHandler PomGantt1.OperationClick, AddressOf HandleOperationClick
        AddHandler PomGantt1.AfterOperationMove, AddressOf CalculateSchedule
        AddHandler PomGantt1.Resize, AddressOf UpdateScaleFactor
    End Sub

    ''' <summary>
    ''' The start button: the full run schedules all activities at once (PopulateGrid); in step
    ''' mode it starts the step-by-step run that the next button continues (PSSInteraktiv).
    ''' </summary>
    Private Sub OnButton1Click(sender As Object, e As EventArgs)
        If SchrittweiseToolStripMenuItem.Checked Then
            PSSInteraktiv()
        Else
            PopulateGrid()
        End If
    End Sub
#End Region

#Region "Controls"
    Friend Shared Function GetList2(form As GanttForm) As Object
        Return form.List2
    End Function
    Friend Shared Function GetErgeb(form As GanttForm) As Object
        Return form.Ergeb
    End Function
    Friend Shared Function GetGlsys(form As GanttForm) As Object
        Return form.Glsys
    End Function
    Friend Shared Function GetPomGanttChart(form As GanttForm) As Object
        Return form.PomGantt1
    End Function
    Friend Shared Function GetAddFlowControl(form As GanttForm) As Object
        Return form.AddFlow1
    End Function
    Friend Shared Function GetButton1(form As GanttForm) As Object
        Return form.Button1
    End Function
    Friend Shared Function GetNextLabel(form As GanttForm) As Object
        Return form.lblNext
    End Function
    Friend Shared Function GetContextMenuStrip1(form As GanttForm) As Object
        Return form.ContextMenuStrip1
    End Function
    Friend Shared Function GetContextMenuStrip4(form As GanttForm) As Object
        Return form.ContextMenuStrip4
    End Function
    Friend Shared Function GetNpBox(form As GanttForm) As Object
        Return form.NPbox
    End Function
    Friend Shared Function GetNextButton(form As GanttForm) As Object
        Return form.cmdWeiter
    End Function
    Friend Shared Function GetTotalSuccessorCountMenuItem(form As GanttForm) As Object
        Return form.GesamtanzahlAllerNachfolgerToolStripMenuItem
    End Function
    Friend Shared Function GetTotalBufferTimeMenuItem(form As GanttForm) As Object
        Return form.GesamtPufferzeitToolStripMenuItem
    End Function
    Friend Shared Function GetPositionValueMenuItem(form As GanttForm) As Object
        Return form.PositionswertToolStripMenuItem
    End Function
    Friend Shared Function GetLaengsteOperationszeitMenuItem(form As GanttForm) As Object
        Return form.LängsteOperationszeitToolStripMenuItem
    End Function
    Friend Shared Function GetKuerzesteOperationszeitMenuItem(form As GanttForm) As Object
        Return form.KürzesteOperationszeitToolStripMenuItem
    End Function
    Friend Shared Function GetCapacityDemandMenuItem(form As GanttForm) As Object
        Return form.KapazitätsbedarfToolStripMenuItem
    End Function
    Friend Shared Function GetAnzahlDirekterNachfolgerMenuItem(form As GanttForm) As Object
        Return form.AnzahlDirekterNachfolgerToolStripMenuItem
    End Function
    Friend Shared Function GetSchrittweiseMenuItem(form As GanttForm) As Object
        Return form.SchrittweiseToolStripMenuItem
    End Function
    Friend Shared Function GetVollstMenuItem(form As GanttForm) As Object
        Return form.VollstToolStripMenuItem
    End Function
    Friend Shared Function GetErrorProvider(form As GanttForm) As Object
        Return form.ErrorProvider1
    End Function
    Friend Shared Function GetTableLayoutPanel1(form As GanttForm) As Object
        Return form.TableLayoutPanel1
    End Function
    Friend Shared Function GetTabControl1(form As GanttForm) As Object
        Return form.TabControl1
    End Function
    Friend Shared Function GetMenuStrip1(form As GanttForm) As Object
        Return form.MenuStrip1
    End Function
    Friend Shared Function GetC1Sizer1(form As GanttForm) As Object
        Return form.C1Sizer1
    End Function
    Friend Shared Function GetSaveFileDialog(form As GanttForm) As Object
        Return form.SaveFileDialog1
    End Function

    ' Names other pieces of the class use for the same controls.
    Friend ReadOnly Property afChart As Object
        Get
            Return AddFlow1
        End Get
    End Property
    Friend ReadOnly Property flScheme As Object
        Get
            Return AddFlow1
        End Get
    End Property
    Friend ReadOnly Property Gantt1 As Object
        Get
            Return PomGantt1
        End Get
    End Property
    Friend ReadOnly Property MYgantt As Object
        Get
            Return PomGantt1
        End Get
    End Property
    Friend ReadOnly Property OperationCountLabel As Object
        Get
            Return lblAnzahlArbeitsgaenge
        End Get
    End Property
    Friend ReadOnly Property NextButton As Object
        Get
            Return cmdWeiter
        End Get
    End Property
    Friend ReadOnly Property ZoomOutToolStripMenuItem As Object
        Get
            Return ZeichenVerkleinernToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property ZoomInToolStripMenuItem As Object
        Get
            Return ZeichenVergrößernToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property TotalSuccessorCountToolStripMenuItem As Object
        Get
            Return GesamtanzahlAllerNachfolgerToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property TotalBufferTimeToolStripMenuItem As Object
        Get
            Return GesamtPufferzeitToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property TeXFormatClipboardToolStripMenuItem As Object
        Get
            Return TeXFormatInsClipboardToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property PythonModelToolStripMenuItem As Object
        Get
            Return PythonModellToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property PrioritaetsregelnToolStripMenuItem As Object
        Get
            Return PrioritätsregelnToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property PrintToolStripMenuItem As Object
        Get
            Return DruckenToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property PositionValueToolStripMenuItem As Object
        Get
            Return PositionswertToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property OplFileCreateToolStripMenuItem As Object
        Get
            Return OPLDateiErzeugenToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property OnlineOptimizeToolStripMenuItem As Object
        Get
            Return OnlineOptimierenToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property LaengsteOperationszeitToolStripMenuItem As Object
        Get
            Return LängsteOperationszeitToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property KuerzesteOperationszeitToolStripMenuItem As Object
        Get
            Return KürzesteOperationszeitToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property GanttChartSaveToolStripMenuItem As Object
        Get
            Return GanttChartSpeichernToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property GanttChartSaveSvgToolStripMenuItem As Object
        Get
            Return GanttChartSpeichernToolStripMenuItemSVG
        End Get
    End Property
    Friend ReadOnly Property GanttChartCopyToolStripMenuItem As Object
        Get
            Return GanttChartkopierenToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property GamsResultReadToolStripMenuItem As Object
        Get
            Return GAMSResultEinlesenToolStripMenuItem2
        End Get
    End Property
    Friend ReadOnly Property GamsFileCreateToolStripMenuItem As Object
        Get
            Return GAMSDateiErzeugenToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property ExcelSaveToolStripMenuItem As Object
        Get
            Return ExcelDateiSpeichernToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property CopyToolStripMenuItem As Object
        Get
            Return KopierenToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property CapacityDemandToolStripMenuItem As Object
        Get
            Return KapazitätsbedarfToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property AmplNewFileCreateToolStripMenuItem As Object
        Get
            Return AMPLDateiNeosErzeugenToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property AmplLocalFileCreateToolStripMenuItem As Object
        Get
            Return AMPLDateilokalErzeugenToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property AfSvgToolStripMenuItem As Object
        Get
            Return afSVGToolStripMenuItem1
        End Get
    End Property
    Friend ReadOnly Property AddflowSaveImageToolStripMenuItem As Object
        Get
            Return AddflowSpeichernImWMFFormatToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property AddflowPrintToolStripMenuItem As Object
        Get
            Return AddflowDruckenToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property AddflowCopyToolStripMenuItem As Object
        Get
            Return AddflowKopierenToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property OptimierungMenuItem As Object
        Get
            Return OptimierungToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property AmplLocalFileCreateMenuItem As Object
        Get
            Return AMPLDateilokalErzeugenToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property AmplNewFileCreateMenuItem As Object
        Get
            Return AMPLDateiNeosErzeugenToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property OnlineOptimizeMenuItem As Object
        Get
            Return OnlineOptimierenToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property OplFileCreateMenuItem As Object
        Get
            Return OPLDateiErzeugenToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property GamsFileCreateMenuItem As Object
        Get
            Return GAMSDateiErzeugenToolStripMenuItem
        End Get
    End Property
    Friend ReadOnly Property GamsResultReadMenuItem As Object
        Get
            Return GAMSResultEinlesenToolStripMenuItem2
        End Get
    End Property
    Friend ReadOnly Property PythonSeparator As Object
        Get
            Return PythonToolStripSeparator
        End Get
    End Property
    Friend ReadOnly Property PythonModelMenuItem As Object
        Get
            Return PythonModellToolStripMenuItem
        End Get
    End Property
#End Region

#Region "Copied from the helper pieces of rcpsp and RCPSPinventory (same bodies)"
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Function GetFillColors(a As Object) As Object
        Return DirectCast(a, GanttProperties.OperationProperties).FillColors
    End Function
    ' from PMT/RCPSPinventory.GanttAccessors.vb
    Friend Shared Function GetGridPen(target As Object) As Object
        Return DirectCast(target, GanttProperties.TickStep).GridPen
    End Function
    ' from PMT/Mehrlos.Accessors.vb
    Friend Shared Function GetMajorTickStep(chart As Object) As GanttProperties.TickStep
        Return DirectCast(chart, GanttProperties.ChartProperties).MajorTickStep
    End Function
    ' from PMT/Mehrlos.Accessors.vb
    Friend Shared Function GetMinorTickStep(chart As Object) As GanttProperties.TickStep
        Return DirectCast(chart, GanttProperties.ChartProperties).MinorTickStep
    End Function
    ' from PMT/FlowGG1BL.ChartWrappers.vb
    Friend Shared Function GetOpenFileDialog(ByVal target As Object) As Object
        Return DirectCast(target, GanttForm).OpenFileDialog1
    End Function
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Function GetOperationKey(a As Object) As Object
        Return DirectCast(a, Operation).Key
    End Function
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Function GetOperationStartDate(a As Object) As Double
        Return DirectCast(a, Operation).StartDate
    End Function
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Function GetOperationStyle(a As Object) As Object
        Return DirectCast(a, Operation).Style
    End Function
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Function GetResourceStyle(a As Object) As Object
        Return DirectCast(a, Resource).Style
    End Function
    ' from PMT/Mehrlos.Accessors.vb
    Friend Shared Sub RefreshGantt(gantt As Object)
        DirectCast(gantt, POMGantt).Refresh()
    End Sub
    ' from PMT/Mehrlos.Accessors.vb
    Friend Shared Sub ResetGantt(gantt As Object)
        DirectCast(gantt, POMGantt).Reset()
    End Sub
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Sub SetAllowDragging(a As Object, value As POMGantt.DragTypes)
        DirectCast(a, GanttProperties.OperationProperties).AllowDragging = value
    End Sub
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Sub SetArrowWidth(a As Object, value As Single)
        DirectCast(a, GanttProperties.ChartProperties).ArrowWidth = value
    End Sub
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Sub SetCapacityBrush(a As Object, b As Object)
        DirectCast(a, GanttProperties.ResourceProperties).CapacityBrush = DirectCast(b, System.Drawing.Brush)
    End Sub
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Sub SetCapacityPen(a As Object, b As Object)
        DirectCast(a, GanttProperties.ResourceProperties).CapacityPen = DirectCast(b, System.Drawing.Pen)
    End Sub
    ' from PMT/RCPSPinventory.GanttAccessors.vb
    Friend Shared Sub SetCaptionFont(target As Object, value As Object)
        DirectCast(target, GanttProperties.OperationProperties).CaptionFont = DirectCast(value, Font)
    End Sub
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Sub SetCaptionFontX(a As Object, b As Object)
        DirectCast(a, GanttProperties.ChartProperties).CaptionFontX = DirectCast(b, System.Drawing.Font)
    End Sub
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Sub SetCaptionFontY(a As Object, b As Object)
        DirectCast(a, GanttProperties.ChartProperties).CaptionFontY = DirectCast(b, System.Drawing.Font)
    End Sub
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Sub SetCaptionY(a As Object, b As Object)
        DirectCast(a, GanttProperties.ChartProperties).CaptionY = DirectCast(b, String)
    End Sub
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Sub SetChartAreaBrush(a As Object, b As Object)
        ' ChartAreaBrush accepts any Brush. The odd and even period setters below only accept a
        ' SolidBrush.
        DirectCast(a, GanttProperties.ChartProperties).ChartAreaBrush = DirectCast(b, System.Drawing.Brush)
    End Sub
    ' from PMT/Mehrlos.Accessors.vb
    Friend Shared Sub SetChartUnits(chart As Object, value As GanttProperties.DateUnits)
        DirectCast(chart, GanttProperties.ChartProperties).Units = value
    End Sub
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Sub SetCustomLoadData(a As Object, value As Boolean)
        DirectCast(a, Resource).CustomLoadData = value
    End Sub
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Sub SetEvenPeriodBrush(a As Object, b As Object)
        DirectCast(a, GanttProperties.ChartProperties).EvenPeriodBrush = DirectCast(b, System.Drawing.SolidBrush)
    End Sub
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Sub SetHScrollBarMode(a As Object, value As GanttProperties.ScrollBarMode)
        DirectCast(a, GanttProperties.ChartProperties).HScrollBarMode = value
    End Sub
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Sub SetInvalidLoadBrush(a As Object, b As Object)
        DirectCast(a, GanttProperties.ResourceProperties).InvalidLoadBrush = DirectCast(b, System.Drawing.Brush)
    End Sub
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Sub SetInvalidLoadPen(a As Object, b As Object)
        DirectCast(a, GanttProperties.ResourceProperties).InvalidLoadPen = DirectCast(b, System.Drawing.Pen)
    End Sub
    ' from PMT/RCPSPinventory.GanttAccessors.vb
    Friend Shared Sub SetLabelFont(target As Object, value As Object)
        DirectCast(target, GanttProperties.TickStep).LabelFont = DirectCast(value, Font)
    End Sub
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Sub SetLabelFontY(a As Object, b As Object)
        DirectCast(a, GanttProperties.ChartProperties).LabelFontY = DirectCast(b, System.Drawing.Font)
    End Sub
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Sub SetLoadBrush(a As Object, b As Object)
        DirectCast(a, GanttProperties.ResourceProperties).LoadBrush = DirectCast(b, System.Drawing.Brush)
    End Sub
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Sub SetLoadFormat(a As Object, b As Object)
        DirectCast(a, GanttProperties.ResourceProperties).LoadFormat = DirectCast(b, String)
    End Sub
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Sub SetLoadPen(a As Object, b As Object)
        DirectCast(a, GanttProperties.ResourceProperties).LoadPen = DirectCast(b, System.Drawing.Pen)
    End Sub
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Sub SetOddPeriodBrush(a As Object, b As Object)
        ' A hatch, texture or gradient brush throws InvalidCastException here. The stock brushes
        ' returned by the Get...Brush helpers are SolidBrush instances, so they pass.
        DirectCast(a, GanttProperties.ChartProperties).OddPeriodBrush = DirectCast(b, System.Drawing.SolidBrush)
    End Sub
    ' from PMT/Mehrlos.Accessors.vb
    Friend Shared Sub SetOperationShadowWidth(operation As Object, value As Single)
        DirectCast(operation, GanttProperties.OperationProperties).ShadowWidth = value
    End Sub
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Sub SetOperationStartDate(a As Object, Value As Double)
        DirectCast(a, Operation).StartDate = Value
    End Sub
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Sub SetOperationStyle(a As Object, b As Object)
        DirectCast(a, Operation).Style = DirectCast(b, GanttProperties.OperationProperties)
    End Sub
    ' from PMT/RCPSPinventory.GanttAccessors.vb
    Friend Shared Sub SetResourceCapacityData(target As Object, value As Object)
        DirectCast(target, Resource).CapacityData = DirectCast(value, Double(,))
    End Sub
    ' from PMT/RCPSPinventory.GanttAccessors.vb
    Friend Shared Sub SetResourceLoadData(target As Object, value As Object)
        DirectCast(target, Resource).LoadData = DirectCast(value, Double(,))
    End Sub
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Sub SetResourceStyle(a As Object, b As Object)
        DirectCast(a, Resource).Style = DirectCast(b, GanttProperties.ResourceProperties)
    End Sub
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Sub SetResourceViewType(a As Object, value As Resource.ViewTypes)
        DirectCast(a, Resource).ViewType = value
    End Sub
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Sub SetTickCapacity(a As Object, value As Single)
        DirectCast(a, GanttProperties.TickStep).Capacity = value
    End Sub
    ' from PMT/Mehrlos.Accessors.vb
    Friend Shared Sub SetTickDateFormat(tickStep As Object, value As Object)
        DirectCast(tickStep, GanttProperties.TickStep).DateFormat = CStr(value)
    End Sub
    ' from PMT/MainForm6.Accessors.vb
    Friend Shared Sub SetTickLabelSpacing(chart As Object, value As Single)
        DirectCast(chart, GanttProperties.ChartProperties).TickLabelSpacing = value
    End Sub
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Sub SetTickLengthX(a As Object, value As Single)
        DirectCast(a, GanttProperties.ChartProperties).TickLengthX = value
    End Sub
    ' from PMT/rcpsp.GanttWrappers.vb
    Friend Shared Sub SetTickTime(a As Object, value As Single)
        DirectCast(a, GanttProperties.TickStep).Time = value
    End Sub
    ' from PMT/Ablauf.UiHelpers.vb
    Friend Shared Function ToInt(value As Object) As Integer
        ' CInt parses with the current culture and rounds fractions to even, so "2.5" gives 2.
        ' Non-numeric text throws InvalidCastException, and values beyond the Int32 range throw
        ' OverflowException.
        Return CInt(value)
    End Function

#End Region

#Region "Gantt chart"
    Friend Shared Function GetChartSettings(properties As Object) As GanttProperties.ChartProperties
        Return DirectCast(properties, GanttProperties).Chart
    End Function
    Friend Shared Function GetOperationSettings(properties As Object) As GanttProperties.OperationProperties
        Return DirectCast(properties, GanttProperties).Operation
    End Function
    Friend Shared Function GetResourceSettings(properties As Object) As GanttProperties.ResourceProperties
        Return DirectCast(properties, GanttProperties).Resource
    End Function
    Friend Shared Sub SetLabelShift(tickStep As Object, value As Single)
        DirectCast(tickStep, GanttProperties.TickStep).LabelShift = value
    End Sub
    Friend Shared Sub SetCaptionX(chart As Object, value As Object)
        DirectCast(chart, GanttProperties.ChartProperties).CaptionX = CStr(value)
    End Sub
    Friend Shared Function CreateType3(gantt As Object) As GanttProperties.OperationType
        Return DirectCast(gantt, POMGantt).CreateType()
    End Function
    Friend Shared Function CreateResource4(gantt As Object, key As Object, caption As Object) As Resource
        Return DirectCast(gantt, POMGantt).CreateResource(CStr(key), CStr(caption))
    End Function
    Friend Shared Function CreateOperation4(gantt As Object, operationKey As Object, resourceKey As Object, jobKey As Object, name As Object, startDate As Double, endDate As Double, typeId As Integer) As Operation
        Return DirectCast(gantt, POMGantt).CreateOperation(CStr(operationKey), CStr(resourceKey), CStr(jobKey), CStr(name), startDate, endDate, typeId)
    End Function
    Friend Shared Sub SetPomGanttTimeSpan(gantt As Object, value As Double)
        DirectCast(gantt, POMGantt).TimeSpan = value
    End Sub
    Friend Shared Sub SetPomGanttStartDate(gantt As Object, value As Double)
        DirectCast(gantt, POMGantt).StartDate = value
    End Sub
    Friend Shared Function GetOperationAt(gantt As Object, index As Integer) As Operation
        Return DirectCast(gantt, POMGantt).GetOperation(index)
    End Function
    Friend Shared Function GetPointCount(points As Object) As Integer
        Return DirectCast(points, ICollection).Count
    End Function
    Friend Shared Sub SaveChartImage(gantt As Object, fileName As Object, format As System.Drawing.Imaging.ImageFormat)
        DirectCast(gantt, POMGantt).SaveImage(CStr(fileName), format)
    End Sub
    Friend Shared Sub AdjustFontSizes2(gantt As Object, factor As Double)
        DirectCast(gantt, POMGantt).AdjustFontSizes(factor)
    End Sub
    Friend Shared Sub clipimage(gantt As Object)
        DirectCast(gantt, POMGantt).CopyToClipboard()
    End Sub
#End Region

#Region "Network diagram"
    ''' <summary>The network diagram to the clipboard as a metafile (as MainForm6.afChartClipboard).</summary>
    Private Sub setClipBoard()
        Dim afmetaImage As System.Drawing.Imaging.Metafile
        For Each flowItem As Item In AddFlow1.Items
            flowItem.Selectable = True
            flowItem.Selected = True
        Next
        afmetaImage = AddFlow1.ExportMetafile(True, True, False)
        Call PutMetafileOnClipboard(Me.Handle, afmetaImage)
        For Each flowItem As Item In AddFlow1.Items
            flowItem.Selected = False
            flowItem.Selectable = False
        Next
    End Sub

    ''' <summary>Finds the lines of the solver's output that RunModelAndLoadResults reads.</summary>
    Private Class DelegateCache
        Friend Shared ReadOnly SharedInstance As New DelegateCache
        Friend Function MatchesFirstPrefix(line As String) As Boolean
            Return line IsNot Nothing AndAlso line.StartsWith(CStr(GetResourceObject(19218)))
        End Function
        Friend Function MatchesSecondPrefix(line As String) As Boolean
            Return line IsNot Nothing AndAlso line.StartsWith(CStr(GetResourceObject(19254)))
        End Function
        Friend Function MatchesThirdPrefix(line As String) As Boolean
            Return line IsNot Nothing AndAlso line.StartsWith(CStr(GetResourceObject(19336)))
        End Function
    End Class
    Friend Shared Sub AddNode2(flow As Object, node As Object)
        DirectCast(flow, AddFlow).AddNode(DirectCast(node, Node))
    End Sub
    Friend Shared Sub AddLink2(flow As Object, link As Object)
        DirectCast(flow, AddFlow).AddLink(DirectCast(link, Link))
    End Sub
    Friend Shared Sub AddCaption2(flow As Object, caption As Object)
        DirectCast(flow, AddFlow).AddCaption(DirectCast(caption, Caption))
    End Sub
    Friend Shared Function GetBagItem(properties As Object, key As Object) As Object
        Return properties(key)
    End Function
    Friend Shared Function GetBagPropertyValue(item As Object) As Object
        Return item.Value
    End Function
    Friend Shared Sub SetBagPropertyValue(item As Object, value As Object)
        item.Value = value
    End Sub
    Friend Shared Sub SetItemIsSelectable(item As Object, value As Boolean)
        DirectCast(item, Item).Selectable = value
    End Sub
    Friend Shared Sub SetCaptionShapeFamily(item As Object, value As ShapeFamily)
        item.Shape.Family = value
    End Sub
    Friend Shared Sub SetContentIsXSizeable(item As Object, value As Boolean)
        item.XSizeable = value
    End Sub
    Friend Shared Sub SetContentIsYSizeable(item As Object, value As Boolean)
        item.YSizeable = value
    End Sub
    Friend Shared Sub SetLinkIsStretchable(link As Object, value As Boolean)
        DirectCast(link, Link).Stretchable = value
    End Sub
#End Region

#Region "Grids, dialogs and controls"
    Friend Shared Function GetCellRange14(grid As Object, row As Integer, col As Integer) As CellRange
        Return DirectCast(grid, C1FlexGridBase).GetCellRange(row, col)
    End Function
    Friend Shared Sub SetTextAlign(rowCol As Object, value As TextAlignEnum)
        DirectCast(rowCol, RowCol).TextAlign = value
    End Sub
    Friend Shared Sub SetTextAlignFixed(rowCol As Object, value As TextAlignEnum)
        DirectCast(rowCol, RowCol).TextAlignFixed = value
    End Sub
    Friend Shared Function AddStyle(styles As Object, name As Object) As CellStyle
        Return DirectCast(styles, CellStyleCollection).Add(CStr(name))
    End Function
    Friend Shared Sub ClearGrid(ByVal target As Object)
        DirectCast(target, C1FlexGridBase).Clear()
    End Sub
    Friend Shared Sub ClearGrid(ByVal target As Object, ByVal flags As ClearFlags)
        DirectCast(target, C1FlexGridBase).Clear(flags)
    End Sub
    Friend Shared Sub SelectTab4(tabs As Object, index As Integer)
        DirectCast(tabs, TabControl).SelectedIndex = index
    End Sub
    Friend Shared Function ShowDialog4(dialog As Object, owner As Object) As DialogResult
        Return DirectCast(dialog, CommonDialog).ShowDialog(DirectCast(owner, IWin32Window))
    End Function
    Friend Shared Sub SetInitialDirectory(dialog As Object, value As Object)
        DirectCast(dialog, FileDialog).InitialDirectory = CStr(value)
    End Sub
    Friend Shared Sub SetDialogOption(dialog As Object, value As Object)
        DirectCast(dialog, FileDialog).InitialDirectory = CStr(value)
    End Sub
    Friend Shared Function GetVerticalScrollBarWidth() As Integer
        Return SystemInformation.VerticalScrollBarWidth
    End Function
    Friend Shared Function GetHorizontalScrollBarHeight() As Integer
        Return SystemInformation.HorizontalScrollBarHeight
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
    Friend Shared Function GetSharedHost() As Object
        Return GetDefaultScreen()
    End Function
    ''' <summary>The network editor (GetEditor).</summary>
    Friend Shared Function GetHostEditor(forms As Object) As Object
        Return GetEditor(forms)
    End Function
    Friend Shared Sub ShowOwnedDialog(form As Object, owner As Object)
        ShowFormDialog(form, owner)
    End Sub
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
    ' Orders of the priority rules and of the load steps (pomall's index sorts).
    Friend Shared Sub SortAscendingWithIndex(count As Integer, values As Object, order As Object)
        PMT.pomall.piksort2up(count, values, order)
    End Sub
    Friend Shared Sub SortDescendingWithIndex(count As Integer, values As Object, order As Object)
        PMT.pomall.piksort2down(count, values, order)
    End Sub
    Friend Shared Sub SortSinglesAscendingWithIndex(count As Integer, values As Object, order As Object)
        PMT.pomall.piksortup(count, values, order)
    End Sub
#End Region

#Region "Text, numbers, files"
    Friend Shared Sub WriteLineToWriter(writer As Object, line As Object)
        DirectCast(writer, TextWriter).WriteLine(CStr(line))
    End Sub
    Friend Shared Sub CloseStreamWriter(writer As Object)
        DirectCast(writer, TextWriter).Close()
    End Sub
    Friend Shared Sub SetArrayElement(values As Object, row As Integer, col As Integer, value As Object)
        values(row, col) = value
    End Sub
    Friend Shared Function GetLinkValue(values As Object, row As Integer, col As Integer) As Integer
        Return CInt(values(row, col))
    End Function
    Friend Shared Function ObjectsEqual(a As Object, b As Object, textCompare As Boolean) As Boolean
        Return Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(a, b, textCompare)
    End Function
    Friend Shared Function IsGreaterThan(a As Object, b As Object, textCompare As Boolean) As Boolean
        Return Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectGreater(a, b, textCompare)
    End Function
    Friend Shared Function IsLessThan(a As Object, b As Object, textCompare As Boolean) As Boolean
        Return Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectLess(a, b, textCompare)
    End Function
    Friend Shared Function IsLessOrEqual(a As Object, b As Object, textCompare As Boolean) As Boolean
        Return Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectLessEqual(a, b, textCompare)
    End Function
    Friend Shared Function AddValues(a As Object, b As Object) As Object
        Return a + b
    End Function
    Friend Shared Function PadStringLeft(text As Object, width As Integer) As String
        Return CStr(text).PadLeft(width)
    End Function
    Friend Shared Function ReadSingle(text As Object) As Single
        Return CSng(text)
    End Function
    Friend Shared Function ParseDouble2(value As Object) As Double
        Return CDbl(value)
    End Function
    Friend Shared Function ConvertValue(value As Object) As Object
        Return value
    End Function
    Friend Shared Function ConcatObjects(a As Object, b As Object) As Object
        Return Microsoft.VisualBasic.CompilerServices.Operators.ConcatenateObject(a, b)
    End Function
    Friend Shared Function ReplaceText(text As Object, find As Object, replacement As Object) As Object
        Return Replace(CStr(text), CStr(find), CStr(replacement))
    End Function
    Friend Shared Function JoinStrings(parts As String()) As String
        Return String.Concat(parts)
    End Function
    Friend Shared Function JoinStrings(a As Object, b As Object) As String
        Return CStr(a) & CStr(b)
    End Function
    Friend Shared Sub ShowHelpTopic(form As Object, url As Object)
        Help.ShowHelp(DirectCast(form, Control), CStr(url))
    End Sub
    Friend Shared Function ToDisplayString(value As Object) As String
        Return CStr(value)
    End Function
    Friend Shared Function GetFileNameWithoutExtension(path As Object) As String
        Return System.IO.Path.GetFileNameWithoutExtension(CStr(path))
    End Function
#End Region

#Region "Colours"
    Friend Shared Function GetPaleGreenColor() As Color
        Return Color.PaleGreen
    End Function
    Friend Shared Function GetMediumSpringGreenColor() As Color
        Return Color.MediumSpringGreen
    End Function
    Friend Shared Function GetWindowSystemColor() As Color
        Return SystemColors.Window
    End Function
#End Region

#Region "Python model"
    ''' <summary>
    ''' Writes the project as a time-indexed RCPSP model for Python (PuLP) to the file that
    ''' RunModelAndLoadResults hands to the interpreter: x[i][t] = 1 when activity i starts in
    ''' period t; each activity starts once, after its predecessors finish, and in every period
    ''' the activities running on a resource need at most its capacity; the makespan (the start
    ''' of the last activity plus its duration) is minimised.
    ''' </summary>
    Public Sub PythonModellerzeugen()
        Dim fileName As String
        Dim i, k As Integer
        Dim horizon As Single
        Dim durations, preds, resources, demands, capacities As String

        fileName = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & CStr(GetResourceObject(186376))
        horizon = 0
        durations = ""
        preds = ""
        resources = ""
        demands = ""
        For i = 1 To RowCount
            horizon = horizon + CSng(Geometry.UiDefaults.Factors(i))
            durations = durations & i & ": " & CInt(Geometry.UiDefaults.Factors(i)) & ", "
            resources = resources & i & ": " & Levels(i) & ", "
            demands = demands & i & ": " & CInt(RawValues(i)) & ", "
            preds = preds & i & ": ["
            For k = 1 To CInt(Geometry.UiDefaults.Durations(i))
                preds = preds & CInt(Geometry.UiDefaults.PredecessorTable(i, k)) & ", "
            Next
            preds = preds & "], "
        Next
        capacities = ""
        For i = 1 To _activityCount
            capacities = capacities & i & ": " & CInt(FillRatios(i)) & ", "
        Next
        Using writer As System.IO.StreamWriter = System.IO.File.CreateText(fileName)
            writer.WriteLine("import pulp")
            writer.WriteLine("d = {" & durations & "}")
            writer.WriteLine("pred = {" & preds & "}")
            writer.WriteLine("res = {" & resources & "}")
            writer.WriteLine("dem = {" & demands & "}")
            writer.WriteLine("cap = {" & capacities & "}")
            writer.WriteLine("T = range(" & CInt(horizon) + 1 & ")")
            writer.WriteLine("m = pulp.LpProblem(""RCPSP"", pulp.LpMinimize)")
            writer.WriteLine("x = pulp.LpVariable.dicts(""x"", (d.keys(), T), cat=""Binary"")")
            writer.WriteLine("C = pulp.LpVariable(""C"", lowBound=0)")
            writer.WriteLine("m += C")
            writer.WriteLine("S = {i: pulp.lpSum(t * x[i][t] for t in T) for i in d}")
            writer.WriteLine("for i in d:")
            writer.WriteLine("    m += pulp.lpSum(x[i][t] for t in T) == 1")
            writer.WriteLine("    m += C >= S[i] + d[i]")
            writer.WriteLine("    for j in pred[i]:")
            writer.WriteLine("        m += S[i] >= S[j] + d[j]")
            writer.WriteLine("for r in cap:")
            writer.WriteLine("    for t in T:")
            writer.WriteLine("        m += pulp.lpSum(dem[i] * x[i][s] for i in d if res[i] == r for s in T if t - d[i] < s <= t) <= cap[r]")
            writer.WriteLine("m.solve(pulp.PULP_CBC_CMD(msg=False))")
            writer.WriteLine("print(pulp.LpStatus[m.status])")
            writer.WriteLine("for i in d:")
            writer.WriteLine("    print(i - 1, int(round(pulp.value(S[i]) + d[i])), d[i])")
        End Using
    End Sub
#End Region

End Class
End Namespace
