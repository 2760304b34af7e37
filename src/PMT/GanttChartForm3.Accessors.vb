Namespace PMT
Partial Public Class GanttChartForm3

    ' The designer (PMT/GanttChartForm3.Layout.Designer.vb) names the controls differently
    ' from their WithEvents fields (PMT/GanttChartForm3.StartCaptions.vb, PMT/GanttChartForm3.Designer.vb).

    Friend Property ExampleMenuItem As ToolStripMenuItem
        Get
            Return BeispieleToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BeispieleToolStripMenuItem = value
        End Set
    End Property
    Friend Property Beispiel1Item As ToolStripMenuItem
        Get
            Return Beispiel1ToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            Beispiel1ToolStripMenuItem = value
        End Set
    End Property
    Friend Property Beispiel2Item As ToolStripMenuItem
        Get
            Return Beispiel2ToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            Beispiel2ToolStripMenuItem = value
        End Set
    End Property
    Friend Property Beispiel3Item As ToolStripMenuItem
        Get
            Return Beispiel3ToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            Beispiel3ToolStripMenuItem = value
        End Set
    End Property
    Friend Property Beispiel4Item As ToolStripMenuItem
        Get
            Return Beispiel4ToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            Beispiel4ToolStripMenuItem = value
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
    Friend Property GanttX As POMGantt
        Get
            Return PomGantt1
        End Get
        Set(value As POMGantt)
            PomGantt1 = value
        End Set
    End Property
    Friend Property SizerPanel As C1.Win.C1Sizer.C1Sizer
        Get
            Return C1Sizer1
        End Get
        Set(value As C1.Win.C1Sizer.C1Sizer)
            C1Sizer1 = value
        End Set
    End Property
    Friend Property MainGrid As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return glsys
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            glsys = value
        End Set
    End Property
    Friend Property MainTabControl As TabControl
        Get
            Return TabControl1
        End Get
        Set(value As TabControl)
            TabControl1 = value
        End Set
    End Property
    Friend Property FirstTabPage As TabPage
        Get
            Return TabPage1
        End Get
        Set(value As TabPage)
            TabPage1 = value
        End Set
    End Property
    Friend Property ListGrid As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return list1
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            list1 = value
        End Set
    End Property
    Friend Property SecondTabPage As TabPage
        Get
            Return TabPage2
        End Get
        Set(value As TabPage)
            TabPage2 = value
        End Set
    End Property
    Friend Property GanttChart As POMGantt
        Get
            Return PomGantt1
        End Get
        Set(value As POMGantt)
            PomGantt1 = value
        End Set
    End Property
    Friend Property LayoutPanel As TableLayoutPanel
        Get
            Return TableLayoutPanel3
        End Get
        Set(value As TableLayoutPanel)
            TableLayoutPanel3 = value
        End Set
    End Property
    Friend Property GridContextMenu As ContextMenuStrip
        Get
            Return ContextMenuStrip1
        End Get
        Set(value As ContextMenuStrip)
            ContextMenuStrip1 = value
        End Set
    End Property
    Friend Property KopierenMenuItem As ToolStripMenuItem
        Get
            Return KopierenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            KopierenToolStripMenuItem = value
        End Set
    End Property
    Friend Property TeXFormatInsClipboardMenuItem As ToolStripMenuItem
        Get
            Return TeXFormatInsClipboardToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            TeXFormatInsClipboardToolStripMenuItem = value
        End Set
    End Property
    Friend Property ExcelExportMenuItem As ToolStripMenuItem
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
    Friend Property ChartContextMenu As ContextMenuStrip
        Get
            Return ContextMenuStrip4
        End Get
        Set(value As ContextMenuStrip)
            ContextMenuStrip4 = value
        End Set
    End Property
    Friend Property GanttChartSaveSvgMenuItem As ToolStripMenuItem
        Get
            Return GanttChartSpeichernToolStripMenuItemSVG
        End Get
        Set(value As ToolStripMenuItem)
            GanttChartSpeichernToolStripMenuItemSVG = value
        End Set
    End Property
    Friend Property GanttChartSaveMenuItem As ToolStripMenuItem
        Get
            Return GanttChartSpeichernToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            GanttChartSpeichernToolStripMenuItem = value
        End Set
    End Property
    Friend Property GanttChartCopyMenuItem As ToolStripMenuItem
        Get
            Return GanttChartkopierenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            GanttChartkopierenToolStripMenuItem = value
        End Set
    End Property
    Friend Property GanttChartPrintMenuItem As ToolStripMenuItem
        Get
            Return GanttChartdruckenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            GanttChartdruckenToolStripMenuItem = value
        End Set
    End Property
    Friend Property MenuSeparator As ToolStripSeparator
        Get
            Return ToolStripMenuItem1
        End Get
        Set(value As ToolStripSeparator)
            ToolStripMenuItem1 = value
        End Set
    End Property
    Friend Property ZoomInMenuItem As ToolStripMenuItem
        Get
            Return ZeichenVergrößernToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            ZeichenVergrößernToolStripMenuItem = value
        End Set
    End Property
    Friend Property ZoomOutMenuItem As ToolStripMenuItem
        Get
            Return ZeichenVerkleinernToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            ZeichenVerkleinernToolStripMenuItem = value
        End Set
    End Property

    Friend Shared Function GetMainMenuStrip(f As GanttChartForm3) As MenuStrip
        Return f.MenuStrip1
    End Function
    Friend Shared Sub NeuzeichnenGantt(gantt As POMGantt)
        gantt.Refresh()
    End Sub

    Friend Shared Function GetButton1(f As GanttChartForm3) As System.Windows.Forms.Button
        Return f.Button1
    End Function
    Friend Shared Function GetChartContextMenu(f As GanttChartForm3) As ContextMenuStrip
        Return f.ChartContextMenu
    End Function
    Friend Shared Function GetGridContextMenu(f As GanttChartForm3) As ContextMenuStrip
        Return f.GridContextMenu
    End Function
    Friend Shared Function GetLayoutPanel(f As GanttChartForm3) As TableLayoutPanel
        Return f.LayoutPanel
    End Function
    Friend Shared Function GetListGrid(f As GanttChartForm3) As C1.Win.C1FlexGrid.C1FlexGrid
        Return f.ListGrid
    End Function
    Friend Shared Function GetMainGrid(f As GanttChartForm3) As C1.Win.C1FlexGrid.C1FlexGrid
        Return f.MainGrid
    End Function
    Friend Shared Function GetMainTabControl(f As GanttChartForm3) As TabControl
        Return f.MainTabControl
    End Function
    Friend Shared Function GetNAUF(f As GanttChartForm3) As System.Windows.Forms.TextBox
        Return f.NAUF
    End Function
    Friend Shared Function GetSecondTabPage(f As GanttChartForm3) As TabPage
        Return f.SecondTabPage
    End Function
    Friend Shared Function GetSizerPanel(f As GanttChartForm3) As C1.Win.C1Sizer.C1Sizer
        Return f.SizerPanel
    End Function

    Friend Shared Function GetGanttChart(f As GanttChartForm3) As POMGantt
        Return f.PomGantt1
    End Function
    Friend Shared Function GetGanttChart(defaults As GanttProperties) As GanttProperties.ChartProperties
        Return defaults.ChartStore
    End Function
    Friend Shared Function GetErrorProvider(f As GanttChartForm3) As ErrorProvider
        Return f.ErrorProvider1
    End Function
    ' Called with the flex grids and with the sizer's grid (LoadExample sizes sizer row 1).
    Friend Shared Function GetGridRows(grid As Object) As Object
        If TypeOf grid Is C1.Win.C1Sizer.Grid Then Return DirectCast(grid, C1.Win.C1Sizer.Grid).Rows
        Return DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGridBase).Rows
    End Function
    Friend Shared Function WhiteColor() As Color
        Return Color.White
    End Function

    ' The help calls of PMT/GanttChartForm3.vb: a topic switch kept in the registry and a help provider.
    Friend HelpAktiv As Boolean = False
    Friend helpProvider As New HelpProvider()
    Friend Class Reg
        Friend Enum Konstanten
            schalter
            schalter_statisches_Bild
        End Enum
        Friend Shared Function GetString(section As Konstanten, key As Konstanten) As String
            Return GetSetting("PMT", section.ToString(), key.ToString(), "")
        End Function
    End Class
    Private Sub HilfeZuspringen(topic As String)
        Help.ShowHelp(Me, Helpers.FlexGridHelpers.HelpFilePath, HelpNavigator.Topic, topic)
    End Sub
    ' The toolbar and menu set-up of the help pages is not in the tree; the form keeps its own.
    Friend Shared Sub ToolbarSeite55(f As GanttChartForm3)
    End Sub
    Friend Shared Sub Menuseite55(f As GanttChartForm3)
    End Sub

    ' Copy and TeX copy of the grid the context menu was opened on (pomall).
    Friend Shared Sub CopyGrid(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopieren(grid, rows, cols)
    End Sub
    Friend Shared Sub CopyGridAsTex(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub

End Class
End Namespace
