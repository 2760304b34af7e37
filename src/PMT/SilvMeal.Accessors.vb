Namespace PMT
''' <summary>
''' Accessors of SilvMeal. The designer piece and the code pieces name the form's controls
''' differently from its field list; each other name is a property over the field of the same
''' control, so the designer's assignment fills the field (and its WithEvents wiring).
''' </summary>
Partial Public Class SilvMeal

    Friend Property C1Sizer1 As C1.Win.C1Sizer.C1Sizer
        Get
            Return PrimarySizer
        End Get
        Set(value As C1.Win.C1Sizer.C1Sizer)
            PrimarySizer = value
        End Set
    End Property

    Friend Property FlexChart1 As C1.Win.Chart.FlexChart
        Get
            Return CostChart
        End Get
        Set(value As C1.Win.Chart.FlexChart)
            CostChart = value
        End Set
    End Property

    Friend Property List1 As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return ResultGrid
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            ResultGrid = value
        End Set
    End Property

    Friend Property List2 As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return SecondResultGrid
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            SecondResultGrid = value
        End Set
    End Property

    Friend Property C1Sizer2 As C1.Win.C1Sizer.C1Sizer
        Get
            Return SecondarySizer
        End Get
        Set(value As C1.Win.C1Sizer.C1Sizer)
            SecondarySizer = value
        End Set
    End Property

    Friend Property TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
        Get
            Return LayoutPanel
        End Get
        Set(value As System.Windows.Forms.TableLayoutPanel)
            LayoutPanel = value
        End Set
    End Property

    Friend Property DT As System.Windows.Forms.TextBox
        Get
            Return DataTextBox
        End Get
        Set(value As System.Windows.Forms.TextBox)
            DataTextBox = value
        End Set
    End Property

    Friend Property txtC1 As System.Windows.Forms.TextBox
        Get
            Return Cost1TextBox
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Cost1TextBox = value
        End Set
    End Property

    Friend Property lblRuestkosten As System.Windows.Forms.Label
        Get
            Return SetupCostLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            SetupCostLabel = value
        End Set
    End Property

    Friend Property lblLagerkosten As System.Windows.Forms.Label
        Get
            Return HoldingCostLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            HoldingCostLabel = value
        End Set
    End Property

    Friend Property lblPeriode As System.Windows.Forms.Label
        Get
            Return PeriodLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            PeriodLabel = value
        End Set
    End Property

    Friend Property txtC3 As System.Windows.Forms.TextBox
        Get
            Return Cost3TextBox
        End Get
        Set(value As System.Windows.Forms.TextBox)
            Cost3TextBox = value
        End Set
    End Property

    Friend Property Button1 As System.Windows.Forms.Button
        Get
            Return RunButton
        End Get
        Set(value As System.Windows.Forms.Button)
            RunButton = value
        End Set
    End Property

    Friend Property ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
        Get
            Return ImageContextMenu
        End Get
        Set(value As System.Windows.Forms.ContextMenuStrip)
            ImageContextMenu = value
        End Set
    End Property

    Friend Property BildSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return SaveImageMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            SaveImageMenuItem = value
        End Set
    End Property

    Friend Property BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return CopyImageMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            CopyImageMenuItem = value
        End Set
    End Property

    Friend Property BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return PrintImageMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            PrintImageMenuItem = value
        End Set
    End Property

    Friend Property ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
        Get
            Return GridContextMenu
        End Get
        Set(value As System.Windows.Forms.ContextMenuStrip)
            GridContextMenu = value
        End Set
    End Property

    Friend Property KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return CopyMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            CopyMenuItem = value
        End Set
    End Property

    Friend Property TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return TexClipboardMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            TexClipboardMenuItem = value
        End Set
    End Property

    Friend Property ExcelSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return SaveExcelMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            SaveExcelMenuItem = value
        End Set
    End Property

    Friend Property DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return PrintMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            PrintMenuItem = value
        End Set
    End Property

    Friend Property MenuStrip1 As System.Windows.Forms.MenuStrip
        Get
            Return MainMenu
        End Get
        Set(value As System.Windows.Forms.MenuStrip)
            MainMenu = value
        End Set
    End Property

    Friend Property VerfahrenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return ProcedureMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            ProcedureMenuItem = value
        End Set
    End Property

    Friend Property SilverMealToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return SilverMealMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            SilverMealMenuItem = value
        End Set
    End Property

    Friend Property GroffToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return GroffMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            GroffMenuItem = value
        End Set
    End Property

    Friend Property GleitendeWirtschaftlicheLosgroesseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return DynamicLotSizeMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            DynamicLotSizeMenuItem = value
        End Set
    End Property

    Friend Property KostenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return CostMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            CostMenuItem = value
        End Set
    End Property

    Friend Property EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return ExitMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            ExitMenuItem = value
        End Set
    End Property

    Friend Property ErrorProvider1 As System.Windows.Forms.ErrorProvider
        Get
            Return ErrorProvider
        End Get
        Set(value As System.Windows.Forms.ErrorProvider)
            ErrorProvider = value
        End Set
    End Property

    Friend Property SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
        Get
            Return SaveFileDialog
        End Get
        Set(value As System.Windows.Forms.SaveFileDialog)
            SaveFileDialog = value
        End Set
    End Property

    Friend ReadOnly Property Tb1 As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return ResultGrid
        End Get
    End Property

    Friend ReadOnly Property FlexList1 As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return ResultGrid
        End Get
    End Property

    Friend ReadOnly Property tb2 As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return SecondResultGrid
        End Get
    End Property

    Friend ReadOnly Property FlexList2 As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return SecondResultGrid
        End Get
    End Property

    Friend ReadOnly Property TextBox1 As System.Windows.Forms.TextBox
        Get
            Return Cost1TextBox
        End Get
    End Property

    Friend ReadOnly Property TextBox2 As System.Windows.Forms.TextBox
        Get
            Return DataTextBox
        End Get
    End Property

    Friend ReadOnly Property TextBox3 As System.Windows.Forms.TextBox
        Get
            Return Cost3TextBox
        End Get
    End Property

    Friend ReadOnly Property txtDiscrete As System.Windows.Forms.TextBox
        Get
            Return DataTextBox
        End Get
    End Property

    Friend ReadOnly Property txtSilverMod As System.Windows.Forms.TextBox
        Get
            Return Cost1TextBox
        End Get
    End Property

    Friend ReadOnly Property txtSilverFix As System.Windows.Forms.TextBox
        Get
            Return Cost3TextBox
        End Get
    End Property

    Friend ReadOnly Property Panel1 As System.Windows.Forms.TableLayoutPanel
        Get
            Return LayoutPanel
        End Get
    End Property

    Friend ReadOnly Property btnAddBack As System.Windows.Forms.Button
        Get
            Return RunButton
        End Get
    End Property

    Friend ReadOnly Property ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return SaveExcelMenuItem
        End Get
    End Property

    Friend ReadOnly Property GleitendeWirtschaftlicheLosgrößeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return DynamicLotSizeMenuItem
        End Get
    End Property


#Region "Accessors"
    ''' <summary>The period table (period, demand, lot, cost).</summary>
    Friend Shared Function GetFirstList(f As SilvMeal) As C1.Win.C1FlexGrid.C1FlexGrid
        Return f.ResultGrid
    End Function

    ''' <summary>The step-by-step text of the current entry.</summary>
    Friend Shared Function GetSecondList(f As SilvMeal) As C1.Win.C1FlexGrid.C1FlexGrid
        Return f.SecondResultGrid
    End Function

    Friend Shared Function GetChartView(f As SilvMeal) As C1.Win.Chart.FlexChart
        Return f.CostChart
    End Function

    ''' <summary>The holding cost per unit and period.</summary>
    Friend Shared Function GetFirstTextBox(f As SilvMeal) As TextBox
        Return f.Cost1TextBox
    End Function

    ''' <summary>The setup cost per lot.</summary>
    Friend Shared Function GetThirdTextBox(f As SilvMeal) As TextBox
        Return f.Cost3TextBox
    End Function

    ''' <summary>The demand of the period being entered.</summary>
    Friend Shared Function GetDataTextBox(f As SilvMeal) As TextBox
        Return f.DataTextBox
    End Function

    Friend Shared Function GetPeriodLabel(f As SilvMeal) As Label
        Return f.PeriodLabel
    End Function

    Friend Shared Function GetSilverMealMenuItem(f As SilvMeal) As ToolStripMenuItem
        Return f.SilverMealMenuItem
    End Function

    Friend Shared Function GetGroffMenuItem(f As SilvMeal) As ToolStripMenuItem
        Return f.GroffMenuItem
    End Function

    Friend Shared Function GetSlidingLotSizeMenuItem(f As SilvMeal) As ToolStripMenuItem
        Return f.DynamicLotSizeMenuItem
    End Function

    Friend Shared Function GetSecondContextMenu(f As SilvMeal) As ContextMenuStrip
        Return f.ImageContextMenu
    End Function
#End Region

End Class
End Namespace
