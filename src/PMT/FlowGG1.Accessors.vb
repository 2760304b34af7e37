Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class FlowGG1

    ' The designer and some pieces name the form's controls differently from the field
    ' declarations; these names reach the same fields.
    Friend Property optionsToolStripMenuItem As ToolStripMenuItem
        Get
            Return OptionenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            OptionenToolStripMenuItem = value
        End Set
    End Property

    Friend Property sensitivityToolStripMenuItem As ToolStripMenuItem
        Get
            Return SensitivitätsanalyseToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            SensitivitätsanalyseToolStripMenuItem = value
        End Set
    End Property

    Friend Property exitToolStripMenuItem As ToolStripMenuItem
        Get
            Return EndeToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            EndeToolStripMenuItem = value
        End Set
    End Property

    Friend Property c1sFlexGrid1 As C1FlexGrid
        Get
            Return list1
        End Get
        Set(value As C1FlexGrid)
            list1 = value
        End Set
    End Property

    Friend Property c1sFlexGrid2 As C1FlexGrid
        Get
            Return list2
        End Get
        Set(value As C1FlexGrid)
            list2 = value
        End Set
    End Property

    Friend Property syTableLayoutPanel1 As TableLayoutPanel
        Get
            Return TableLayoutPanel1
        End Get
        Set(value As TableLayoutPanel)
            TableLayoutPanel1 = value
        End Set
    End Property

    Friend Property lambdaTextBox As TextBox
        Get
            Return LAMBDA
        End Get
        Set(value As TextBox)
            LAMBDA = value
        End Set
    End Property

    Friend Property cvaTextBox As TextBox
        Get
            Return CVa1
        End Get
        Set(value As TextBox)
            CVa1 = value
        End Set
    End Property

    Friend Property lambdaLabel As Label
        Get
            Return Label1
        End Get
        Set(value As Label)
            Label1 = value
        End Set
    End Property

    Friend Property cvaLabel As Label
        Get
            Return Label2
        End Get
        Set(value As Label)
            Label2 = value
        End Set
    End Property

    Friend Property bmTextBox As TextBox
        Get
            Return BM
        End Get
        Set(value As TextBox)
            BM = value
        End Set
    End Property

    Friend Property cvmTextBox As TextBox
        Get
            Return CVM
        End Get
        Set(value As TextBox)
            CVM = value
        End Set
    End Property

    Friend Property saveImageToolStripMenuItem As ToolStripMenuItem
        Get
            Return BildSpeichernToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildSpeichernToolStripMenuItem = value
        End Set
    End Property

    Friend Property copyImageToolStripMenuItem As ToolStripMenuItem
        Get
            Return BildKopierenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildKopierenToolStripMenuItem = value
        End Set
    End Property

    Friend Property printImageToolStripMenuItem As ToolStripMenuItem
        Get
            Return BildDruckenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildDruckenToolStripMenuItem = value
        End Set
    End Property

    Friend Property chartSaveFileDialog As SaveFileDialog
        Get
            Return SaveFileDialog1
        End Get
        Set(value As SaveFileDialog)
            SaveFileDialog1 = value
        End Set
    End Property

    Friend Property copyToolStripMenuItem As ToolStripMenuItem
        Get
            Return KopierenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            KopierenToolStripMenuItem = value
        End Set
    End Property

    Friend Property texClipboardToolStripMenuItem As ToolStripMenuItem
        Get
            Return TeXFormatInsClipboardToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            TeXFormatInsClipboardToolStripMenuItem = value
        End Set
    End Property

    Friend Property saveExcelToolStripMenuItem As ToolStripMenuItem
        Get
            Return ExcelDateiSpeichernToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            ExcelDateiSpeichernToolStripMenuItem = value
        End Set
    End Property

    Friend Property printToolStripMenuItem As ToolStripMenuItem
        Get
            Return DruckenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            DruckenToolStripMenuItem = value
        End Set
    End Property

    Friend Property Grid1 As C1FlexGrid
        Get
            Return list1
        End Get
        Set(value As C1FlexGrid)
            list1 = value
        End Set
    End Property

    Friend Property Grid2 As C1FlexGrid
        Get
            Return list2
        End Get
        Set(value As C1FlexGrid)
            list2 = value
        End Set
    End Property

    Friend Property ContextMenu1 As ContextMenuStrip
        Get
            Return ContextMenuStrip1
        End Get
        Set(value As ContextMenuStrip)
            ContextMenuStrip1 = value
        End Set
    End Property

    Friend Property CvFirst As TextBox
        Get
            Return CVa1
        End Get
        Set(value As TextBox)
            CVa1 = value
        End Set
    End Property

    Friend Property BeendenToolStripMenuItem As ToolStripMenuItem
        Get
            Return EndeToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            EndeToolStripMenuItem = value
        End Set
    End Property

    Friend Shared Function GetGrid1(ByVal target As Object) As Object
        Return DirectCast(target, FlowGG1).list1
    End Function

    Friend Shared Function GetGrid2(ByVal target As Object) As Object
        Return DirectCast(target, FlowGG1).list2
    End Function

    Friend Shared Function GetLambdaControl(ByVal target As Object) As Object
        Return DirectCast(target, FlowGG1).LAMBDA
    End Function

    Friend Shared Function GetCvFirstControl(ByVal target As Object) As Object
        Return DirectCast(target, FlowGG1).CVa1
    End Function

    Friend Shared Function GetCvmControl(ByVal target As Object) As Object
        Return DirectCast(target, FlowGG1).CVM
    End Function

    Friend Shared Function GetBmControl(ByVal target As Object) As Object
        Return DirectCast(target, FlowGG1).BM
    End Function

    Friend Shared Function GetFlexChart(ByVal target As Object) As Object
        Return DirectCast(target, FlowGG1).FlexChart1
    End Function

    Friend Shared Function GetFirstButton(ByVal target As Object) As Object
        Return DirectCast(target, FlowGG1).Button1
    End Function

    Friend Shared Function GetCvLabel(ByVal target As Object) As Object
        Return DirectCast(target, FlowGG1).CVLabel
    End Function

    Friend Shared Function GetBLabelControl(ByVal target As Object) As Object
        Return DirectCast(target, FlowGG1).BLabel
    End Function

    Friend Shared Function GetSensitivityMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, FlowGG1).SensitivitätsanalyseToolStripMenuItem
    End Function

    Friend Shared Function GetLayoutTable(ByVal target As Object) As Object
        Return DirectCast(target, FlowGG1).TableLayoutPanel1
    End Function

    Friend Shared Function GetErrorProvider(ByVal target As Object) As Object
        Return DirectCast(target, FlowGG1).ErrorProvider1
    End Function

    Friend Shared Function GetContextMenu1(ByVal target As Object) As Object
        Return DirectCast(target, FlowGG1).ContextMenuStrip1
    End Function

    Friend Shared Function GetSizer(ByVal target As Object) As Object
        Return DirectCast(target, FlowGG1).C1Sizer1
    End Function

    Friend Shared Function GetMenuStrip(ByVal target As Object) As Object
        Return DirectCast(target, FlowGG1).MenuStrip1
    End Function

    ''' <summary>
    ''' Charts the line station by station: work in process (L) and lead time (W) of each
    ''' station entered so far, as BuildReport and FillResultsGrid leave them in Accumulators
    ''' and Outputs (index 1 to LastRow).
    ''' </summary>
    Private Sub UpdateChart()
        Dim k As Integer
        Dim x(LastRow - 1), wip(LastRow - 1), leadTime(LastRow - 1) As Double
        For k = 1 To LastRow
            x(k - 1) = k
            wip(k - 1) = Accumulators(k)
            leadTime(k - 1) = Outputs(k)
        Next
        With FlexChart1
            .BeginUpdate()
            .Series.Clear()
            .ChartType = C1.Chart.ChartType.Column
            Dim wipSeries As New C1.Win.Chart.Series
            wipSeries.Name = GetResourceObject(71828)
            wipSeries.SetData(x, New Double()() {wip})
            wipSeries.Style.FillColor = Color.LightBlue
            wipSeries.Style.StrokeColor = Color.LightBlue
            .Series.Add(wipSeries)
            Dim timeSeries As New C1.Win.Chart.Series
            timeSeries.Name = GetResourceObject(71846)
            timeSeries.SetData(x, New Double()() {leadTime})
            timeSeries.Style.FillColor = Color.OrangeRed
            timeSeries.Style.StrokeColor = Color.OrangeRed
            .Series.Add(timeSeries)
            .AxisX.Title = GetResourceObject(71742)
            .AxisX.MajorUnit = 1
            .EndUpdate()
        End With
    End Sub

End Class
End Namespace
