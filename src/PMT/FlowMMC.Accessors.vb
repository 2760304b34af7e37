Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class FlowMMC

    ' The designer and some pieces name the form's controls differently from the field
    ' declarations; these names reach the same fields.
    Friend Property TopMenuStrip As MenuStrip
        Get
            Return MenuStrip1
        End Get
        Set(value As MenuStrip)
            MenuStrip1 = value
        End Set
    End Property

    Friend Property ExitMenuItem As ToolStripMenuItem
        Get
            Return EndeToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            EndeToolStripMenuItem = value
        End Set
    End Property

    Friend Property SizerControl As C1.Win.C1Sizer.C1Sizer
        Get
            Return C1Sizer1
        End Get
        Set(value As C1.Win.C1Sizer.C1Sizer)
            C1Sizer1 = value
        End Set
    End Property

    Friend Property FlexChart As C1.Win.Chart.FlexChart
        Get
            Return FlexChart1
        End Get
        Set(value As C1.Win.Chart.FlexChart)
            FlexChart1 = value
        End Set
    End Property

    Friend Property GridOne As C1FlexGrid
        Get
            Return list1
        End Get
        Set(value As C1FlexGrid)
            list1 = value
        End Set
    End Property

    Friend Property GridTwo As C1FlexGrid
        Get
            Return list2
        End Get
        Set(value As C1FlexGrid)
            list2 = value
        End Set
    End Property

    Friend Property SecondContextMenu As ContextMenuStrip
        Get
            Return ContextMenuStrip2
        End Get
        Set(value As ContextMenuStrip)
            ContextMenuStrip2 = value
        End Set
    End Property

    Friend Property SaveImageMenuItem As ToolStripMenuItem
        Get
            Return BildSpeichernToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildSpeichernToolStripMenuItem = value
        End Set
    End Property

    Friend Property CopyImageMenuItem As ToolStripMenuItem
        Get
            Return BildKopierenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildKopierenToolStripMenuItem = value
        End Set
    End Property

    Friend Property PrintImageMenuItem As ToolStripMenuItem
        Get
            Return BildDruckenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildDruckenToolStripMenuItem = value
        End Set
    End Property

    Friend Property TableLayout As TableLayoutPanel
        Get
            Return TableLayoutPanel1
        End Get
        Set(value As TableLayoutPanel)
            TableLayoutPanel1 = value
        End Set
    End Property

    Friend Property ButtonOne As Button
        Get
            Return Button1
        End Get
        Set(value As Button)
            Button1 = value
        End Set
    End Property

    Friend Property LambdaTextBox As TextBox
        Get
            Return LAMBDA
        End Get
        Set(value As TextBox)
            LAMBDA = value
        End Set
    End Property

    Friend Property LabelOne As Label
        Get
            Return Label1
        End Get
        Set(value As Label)
            Label1 = value
        End Set
    End Property

    Friend Property FlowLayout As FlowLayoutPanel
        Get
            Return FlowLayoutPanel1
        End Get
        Set(value As FlowLayoutPanel)
            FlowLayoutPanel1 = value
        End Set
    End Property

    Friend Property SaveDialog As SaveFileDialog
        Get
            Return SaveFileDialog1
        End Get
        Set(value As SaveFileDialog)
            SaveFileDialog1 = value
        End Set
    End Property

    Friend Property MainContextMenu As ContextMenuStrip
        Get
            Return ContextMenuStrip1
        End Get
        Set(value As ContextMenuStrip)
            ContextMenuStrip1 = value
        End Set
    End Property

    Friend Property CopyMenuItem As ToolStripMenuItem
        Get
            Return KopierenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            KopierenToolStripMenuItem = value
        End Set
    End Property

    Friend Property TexClipboardMenuItem As ToolStripMenuItem
        Get
            Return TeXFormatInsClipboardToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            TeXFormatInsClipboardToolStripMenuItem = value
        End Set
    End Property

    Friend Property ExcelSaveMenuItem As ToolStripMenuItem
        Get
            Return ExcelDateiSpeichernToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            ExcelDateiSpeichernToolStripMenuItem = value
        End Set
    End Property

    Friend Property PrintMenuItem As ToolStripMenuItem
        Get
            Return DruckenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            DruckenToolStripMenuItem = value
        End Set
    End Property

    Friend Property ErrorProvider As ErrorProvider
        Get
            Return ErrorProvider1
        End Get
        Set(value As ErrorProvider)
            ErrorProvider1 = value
        End Set
    End Property

    Friend Shared Function GetGridOne(ByVal target As Object) As Object
        Return DirectCast(target, FlowMMC).list1
    End Function

    Friend Shared Function GetGridTwo(ByVal target As Object) As Object
        Return DirectCast(target, FlowMMC).list2
    End Function

    Friend Shared Function GetContextMenu(ByVal target As Object) As Object
        Return DirectCast(target, FlowMMC).ContextMenuStrip1
    End Function

    Friend Shared Function GetSecondContextMenu(ByVal target As Object) As Object
        Return DirectCast(target, FlowMMC).ContextMenuStrip2
    End Function

    Friend Shared Function GetBmControl(ByVal target As Object) As Object
        Return DirectCast(target, FlowMMC).BmTextBox
    End Function

    Friend Shared Function GetLambda(ByVal target As Object) As Object
        Return DirectCast(target, FlowMMC).LAMBDA
    End Function

    Friend Shared Function GetFlexChart(ByVal target As Object) As Object
        Return DirectCast(target, FlowMMC).FlexChart1
    End Function

    Friend Shared Function GetBLabel(ByVal target As Object) As Object
        Return DirectCast(target, FlowMMC).BLabel
    End Function

    ' Grid jobs of the grids' context menu (pomall).
    Friend Shared Sub SaveGridAsExcel(ByVal grid As Object, ByVal value As Object)
        pomall.fgAlsExcelSpeichern(grid, value)
    End Sub

    Friend Shared Sub PrintGrid(ByVal grid As Object, ByVal value As Object)
        pomall.fgDrucken(grid, value)
    End Sub

    Friend Shared Sub CopyGridAsTex(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        pomall.fgKopierenTex(grid, rows, cols)
    End Sub

End Class
End Namespace
