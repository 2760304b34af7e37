Namespace PMT
''' <summary>
''' Accessors of Mehrlos. The designer piece and the code pieces name the form's controls
''' differently from its field list; each other name is a property over the field of the same
''' control, so the designer's assignment fills the field (and its WithEvents wiring).
''' </summary>
Partial Public Class Mehrlos

    Friend Property GanttChartSpeichernSvgToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return GanttChartSpeichernToolStripMenuItemSVG
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            GanttChartSpeichernToolStripMenuItemSVG = value
        End Set
    End Property

    Friend Property ZeichenVergroessernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return ZeichenVergrößernToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            ZeichenVergrößernToolStripMenuItem = value
        End Set
    End Property

    Friend Property ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
        Get
            Return ToolStripMenuItem1
        End Get
        Set(value As System.Windows.Forms.ToolStripSeparator)
            ToolStripMenuItem1 = value
        End Set
    End Property

    Friend ReadOnly Property GanttObjekt As POMGantt
        Get
            Return PomGantt1
        End Get
    End Property

    Friend ReadOnly Property ResourceList As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return list1
        End Get
    End Property

    Friend ReadOnly Property DataFlexChart As C1.Win.Chart.FlexChart
        Get
            Return FlexChart1
        End Get
    End Property

    Friend ReadOnly Property ContextMenu1 As System.Windows.Forms.ContextMenuStrip
        Get
            Return ContextMenuStrip1
        End Get
    End Property

    Friend ReadOnly Property ContextMenu2 As System.Windows.Forms.ContextMenuStrip
        Get
            Return ContextMenuStrip4
        End Get
    End Property



#Region "Accessors"
    ''' <summary>The results list (common cycle or individual lots).</summary>
    Friend Shared Function GetResourceList(f As Mehrlos) As C1.Win.C1FlexGrid.C1FlexGrid
        Return f.list1
    End Function

    ''' <summary>The products' data grid.</summary>
    Friend Shared Function GetGlsys(f As Mehrlos) As C1.Win.C1FlexGrid.C1FlexGrid
        Return f.glsys
    End Function

    Friend Shared Function GetGanttChart(f As Mehrlos) As POMGantt
        Return f.PomGantt1
    End Function

    Friend Shared Function GetFirstButton(f As Mehrlos) As Button
        Return f.Button1
    End Function

    ''' <summary>The form's error marks.</summary>
    Friend Shared Function GetErrorProvider(f As Mehrlos) As ErrorProvider
        Return f.ErrorProvider1
    End Function

    ''' <summary>The product count box.</summary>
    Friend Shared Function GetProductCountBox(f As Mehrlos) As TextBox
        Return f.NPbox
    End Function

    Friend Shared Function GetFlexChartControl(f As Mehrlos) As C1.Win.Chart.FlexChart
        Return f.FlexChart1
    End Function

    Friend Shared Function GetC1Sizer1(f As Mehrlos) As C1.Win.C1Sizer.C1Sizer
        Return f.C1Sizer1
    End Function

    Friend Shared Function GetTabControl1(f As Mehrlos) As TabControl
        Return f.TabControl1
    End Function

    Friend Shared Function GetGanttSaveSvgMenuItem(f As Mehrlos) As ToolStripMenuItem
        Return f.GanttChartSpeichernToolStripMenuItemSVG
    End Function

    Friend Shared Function GetGanttPrintMenuItem(f As Mehrlos) As ToolStripMenuItem
        Return f.GanttChartdruckenToolStripMenuItem
    End Function
#End Region

#Region "Gantt chart"
    Friend Shared Sub ResetGantt(gantt As Object)
        DirectCast(gantt, POMGantt).Reset()
    End Sub

    Friend Shared Sub RefreshGantt(gantt As Object)
        DirectCast(gantt, POMGantt).Refresh()
    End Sub

    Friend Shared Sub CopyGanttToClipboard(gantt As Object)
        DirectCast(gantt, POMGantt).CopyToClipboard()
    End Sub

    Friend Shared Sub SetTimeSpan(gantt As Object, value As Double)
        DirectCast(gantt, POMGantt).TimeSpan = value
    End Sub

    Friend Shared Sub SetStartDate(gantt As Object, value As Double)
        DirectCast(gantt, POMGantt).StartDate = value
    End Sub

    Friend Shared Function CreatePomType(gantt As Object) As GanttProperties.OperationType
        Return DirectCast(gantt, POMGantt).CreateType()
    End Function

    Friend Shared Function CreatePomResourceByName(gantt As Object, key As Object) As Resource
        Return DirectCast(gantt, POMGantt).CreateResource(CStr(key))
    End Function

    Friend Shared Function CreatePomResourceWithTwoNames(gantt As Object, key As Object, caption As Object) As Resource
        Return DirectCast(gantt, POMGantt).CreateResource(CStr(key), CStr(caption))
    End Function

    Friend Shared Function CreatePomOperation(gantt As Object, operationKey As Object, resourceKey As Object, jobKey As Object, name As Object, startDate As Double, endDate As Double, typeId As Integer) As Operation
        Return DirectCast(gantt, POMGantt).CreateOperation(CStr(operationKey), CStr(resourceKey), CStr(jobKey), CStr(name), startDate, endDate, typeId)
    End Function

    Friend Shared Function GetGanttChart2(properties As Object) As GanttProperties.ChartProperties
        Return DirectCast(properties, GanttProperties).Chart
    End Function

    Friend Shared Function GetGanttOperation(properties As Object) As GanttProperties.OperationProperties
        Return DirectCast(properties, GanttProperties).Operation
    End Function

    Friend Shared Function GetGanttResource(properties As Object) As GanttProperties.ResourceProperties
        Return DirectCast(properties, GanttProperties).Resource
    End Function

    Friend Shared Function GetMajorTickStep(chart As Object) As GanttProperties.TickStep
        Return DirectCast(chart, GanttProperties.ChartProperties).MajorTickStep
    End Function

    Friend Shared Function GetMinorTickStep(chart As Object) As GanttProperties.TickStep
        Return DirectCast(chart, GanttProperties.ChartProperties).MinorTickStep
    End Function

    Friend Shared Sub SetTickStepTime(tickStep As Object, value As Single)
        DirectCast(tickStep, GanttProperties.TickStep).Time = value
    End Sub

    Friend Shared Sub SetTickLabelShift(tickStep As Object, value As Single)
        DirectCast(tickStep, GanttProperties.TickStep).LabelShift = value
    End Sub

    Friend Shared Sub SetTickDateFormat(tickStep As Object, value As Object)
        DirectCast(tickStep, GanttProperties.TickStep).DateFormat = CStr(value)
    End Sub

    Friend Shared Sub SetChartUnits(chart As Object, value As GanttProperties.DateUnits)
        DirectCast(chart, GanttProperties.ChartProperties).Units = value
    End Sub

    Friend Shared Sub SetChartTickLabelSpacing(chart As Object, value As Single)
        DirectCast(chart, GanttProperties.ChartProperties).TickLabelSpacing = value
    End Sub

    ''' <summary>The vertical spacing of the tick labels under the chart's caption.</summary>
    Friend Shared Sub SetChartCaptionSpacing(chart As Object, value As Single)
        DirectCast(chart, GanttProperties.ChartProperties).TickLabelVerticalSpacing = value
    End Sub

    Friend Shared Sub SetChartSpacing(chart As Object, value As Single)
        DirectCast(chart, GanttProperties.ChartProperties).Spacing = value
    End Sub

    Friend Shared Sub SetChartCaptionX(chart As Object, value As Object)
        DirectCast(chart, GanttProperties.ChartProperties).CaptionX = CStr(value)
    End Sub

    Friend Shared Sub SetChartCaptionY(chart As Object, value As Object)
        DirectCast(chart, GanttProperties.ChartProperties).CaptionY = CStr(value)
    End Sub

    Friend Shared Sub SetChartArrowWidth(chart As Object, value As Single)
        DirectCast(chart, GanttProperties.ChartProperties).ArrowWidth = value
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

    Friend Shared Function GetOperationStyle(target As Object) As Object
        Return DirectCast(target, Operation).Style
    End Function

    Friend Shared Sub SetOperationStyle(target As Object, value As Object)
        DirectCast(target, Operation).Style = DirectCast(value, GanttProperties.OperationProperties)
    End Sub

    Friend Shared Function GetOperationFillColors(target As Object) As Color()
        Return DirectCast(target, GanttProperties.OperationProperties).FillColors
    End Function

    Friend Shared Function GetOperationTypeId(target As Object) As Integer
        Return DirectCast(target, GanttProperties.OperationType).Id
    End Function

    Friend Shared Function GetResourceStyle(target As Object) As Object
        Return DirectCast(target, Resource).Style
    End Function

    Friend Shared Sub SetResourceStyle(target As Object, value As Object)
        DirectCast(target, Resource).Style = DirectCast(value, GanttProperties.ResourceProperties)
    End Sub

    Friend Shared Sub SetResourceCapacityBrush(resource As Object, value As Object)
        DirectCast(resource, GanttProperties.ResourceProperties).CapacityBrush = DirectCast(value, Brush)
    End Sub

    Friend Shared Sub SetResourceCapacityPen(resource As Object, value As Object)
        DirectCast(resource, GanttProperties.ResourceProperties).CapacityPen = DirectCast(value, Pen)
    End Sub

    Friend Shared Sub SetResourceLoadPen(resource As Object, value As Object)
        DirectCast(resource, GanttProperties.ResourceProperties).LoadPen = DirectCast(value, Pen)
    End Sub

    Friend Shared Sub SetResourceCapacityData(target As Object, value As Object)
        DirectCast(target, Resource).CapacityData = DirectCast(value, Double(,))
    End Sub

    Friend Shared Sub SetResourceCustomLoadData(target As Object, value As Boolean)
        DirectCast(target, Resource).CustomLoadData = value
    End Sub

    Friend Shared Sub SetResourceLoadData(target As Object, value As Object)
        DirectCast(target, Resource).LoadData = DirectCast(value, Double(,))
    End Sub

    Friend Shared Sub SetResourceViewType(target As Object, value As Resource.ViewTypes)
        DirectCast(target, Resource).ViewType = value
    End Sub


    Friend Shared Function GetGrayBrush() As Object
        Return Brushes.Gray
    End Function

    Friend Shared Function GetWhitePen() As Object
        Return Pens.White
    End Function

    Friend Shared Function GetGrayPen() As Object
        Return Pens.Gray
    End Function



    ''' <summary>Saves the Gantt chart as a picture (POMGantt.SaveImage).</summary>
    Friend Class Ganttdiagrammtechnik
        Friend Shared Sub ImageSaveAs(gantt As POMGantt, fileName As String, width As Integer, height As Integer, format As System.Drawing.Imaging.ImageFormat)
            gantt.SaveImage(fileName, width, height, format)
        End Sub
    End Class
#End Region

#Region "Examples"
    ''' <summary>
    ''' Example n of the Beispiele menu. The examples' data is not in the tree: choosing one keeps
    ''' the data in the grid.
    ''' </summary>
    Private Sub SetZaehl(n As Integer)
    End Sub

    ''' <summary>Shows example n at start (see SetZaehl).</summary>
    Private Sub UpdateView(n As Integer)
        SetZaehl(n)
    End Sub
#End Region

#Region "Helpers"
    Friend Shared Function GetGridValue(values As Double(,), row As Integer, col As Integer) As Double
        Return values(row, col)
    End Function


    Friend Shared Function GetFlexGridCols(target As Object) As Object
        Return DirectCast(target, C1.Win.C1FlexGrid.C1FlexGridBase).Cols
    End Function



    Friend Shared Function GetDefaultBackColor() As Color
        Return SystemColors.Window
    End Function



    Friend Shared Sub ShowChartPrinterPageSetup(ByVal printer As Object)
        DirectCast(printer, C1.Chart.Printing.ChartPrinter).PageSetup()
    End Sub

    Friend Shared Sub ShowChartPrinterPrintSetup(ByVal printer As Object)
        DirectCast(printer, C1.Chart.Printing.ChartPrinter).PrintSetup()
    End Sub

    Friend Shared Sub CenterForm(form As Object)
        PMT.pomall.Zentrier(form)
    End Sub

    Friend Shared Sub ApplyChartStyle(chart As Object)
        PMT.pomall.FlexchartStil(chart)
    End Sub

    Friend Shared Sub UpdateMenuRendererColors()
        PMT.pomall.UpdateClsMenuRendererColors()
    End Sub


    ''' <summary>Raises the product count to its minimum, with the program's message (pomall.MinMeld).</summary>
    Friend Shared Sub RaiseToMinimum(box As Object, minimum As Integer, name As Object)
        PMT.pomall.MinMeld(box, minimum, name)
    End Sub

    ''' <summary>Caps the product count at its maximum, with the program's message (pomall.MaxMeld).</summary>
    Friend Shared Sub CapAtMaximum(box As Object, maximum As Integer, name As Object)
        PMT.pomall.MaxMeld(box, maximum, name)
    End Sub

    ''' <summary>Sorts the event times ascending together with their row numbers (pomall.piksortup).</summary>
    Friend Shared Sub SortSinglesAscendingWithIndex(count As Integer, values As Object, order As Object)
        PMT.pomall.piksortup(count, values, order)
    End Sub

    Friend Shared Sub PrintGrid(grid As Object, title As Object)
        PMT.pomall.fgDrucken(grid, title)
    End Sub

    Friend Shared Sub SaveGridAsExcel(grid As Object, workbook As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, workbook)
    End Sub

    Friend Shared Sub CopyGrid(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub

    Friend Shared Sub CopyGridAsTex(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub

    ''' <summary>The help texts of the screen, read from the string pool.</summary>
    Friend Enum enumMLActions
        ML_Title
    End Enum

    Friend Class MultiLanguage
        Friend Shared Function GetMLText(key As enumMLActions) As String
            Return StringResources.IndexLookup.GetString(key)
        End Function
    End Class
#End Region

End Class
End Namespace
