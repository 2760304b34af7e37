Namespace PMT
''' <summary>
''' Accessors of BstMeng. The designer piece names its controls in English; the code
''' and the older field list use the German names. Each designer name is a property over the
''' field of the same control, so the designer's assignment fills the field (and its WithEvents
''' wiring).
''' </summary>
Partial Public Class BstMeng

#Region "Designer names"
    Friend Property DemandTextBox As TextBox
        Get
            Return Bedarf
        End Get
        Set(value As TextBox)
            Bedarf = value
        End Set
    End Property

    Friend Property OrderCostTextBox As TextBox
        Get
            Return txtC3
        End Get
        Set(value As TextBox)
            txtC3 = value
        End Set
    End Property

    Friend Property StorageCostTextBox As TextBox
        Get
            Return txtC1
        End Get
        Set(value As TextBox)
            txtC1 = value
        End Set
    End Property

    Friend Property DemandLabel As Label
        Get
            Return lblBedarfsrate
        End Get
        Set(value As Label)
            lblBedarfsrate = value
        End Set
    End Property

    Friend Property OrderCostLabel As Label
        Get
            Return lblBestellkostensatz
        End Get
        Set(value As Label)
            lblBestellkostensatz = value
        End Set
    End Property

    Friend Property StorageCostLabel As Label
        Get
            Return lblLagerkostensatz
        End Get
        Set(value As Label)
            lblLagerkostensatz = value
        End Set
    End Property

    Friend Property DemandScrollBar As HScrollBar
        Get
            Return HScrollBar1
        End Get
        Set(value As HScrollBar)
            HScrollBar1 = value
        End Set
    End Property

    Friend Property OrderCostScrollBar As HScrollBar
        Get
            Return HScrollBar2
        End Get
        Set(value As HScrollBar)
            HScrollBar2 = value
        End Set
    End Property

    Friend Property StorageCostScrollBar As HScrollBar
        Get
            Return HScrollBar3
        End Get
        Set(value As HScrollBar)
            HScrollBar3 = value
        End Set
    End Property

    Friend Property C1FlexGrid1 As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return List2
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            List2 = value
        End Set
    End Property

    Friend Property GridContextMenuStrip As ContextMenuStrip
        Get
            Return ContextMenuStrip1
        End Get
        Set(value As ContextMenuStrip)
            ContextMenuStrip1 = value
        End Set
    End Property

    Friend Property ChartContextMenuStrip As ContextMenuStrip
        Get
            Return ContextMenuStrip2
        End Get
        Set(value As ContextMenuStrip)
            ContextMenuStrip2 = value
        End Set
    End Property

    Friend Property ExitToolStripMenuItem As ToolStripMenuItem
        Get
            Return EndeToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            EndeToolStripMenuItem = value
        End Set
    End Property

    Friend Property CopyToolStripMenuItem As ToolStripMenuItem
        Get
            Return KopierenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            KopierenToolStripMenuItem = value
        End Set
    End Property

    Friend Property TeXClipboardToolStripMenuItem As ToolStripMenuItem
        Get
            Return TeXFormatInsClipboardToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            TeXFormatInsClipboardToolStripMenuItem = value
        End Set
    End Property

    Friend Property ExcelSaveToolStripMenuItem As ToolStripMenuItem
        Get
            Return ExcelDateiSpeichernToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            ExcelDateiSpeichernToolStripMenuItem = value
        End Set
    End Property

    Friend Property PrintToolStripMenuItem As ToolStripMenuItem
        Get
            Return DruckenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            DruckenToolStripMenuItem = value
        End Set
    End Property

    Friend Property SaveImageToolStripMenuItem As ToolStripMenuItem
        Get
            Return BildSpeichernToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildSpeichernToolStripMenuItem = value
        End Set
    End Property

    Friend Property CopyImageToolStripMenuItem As ToolStripMenuItem
        Get
            Return BildKopierenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildKopierenToolStripMenuItem = value
        End Set
    End Property

    Friend Property PrintImageToolStripMenuItem As ToolStripMenuItem
        Get
            Return BildDruckenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildDruckenToolStripMenuItem = value
        End Set
    End Property
#End Region

#Region "Accessors"
    Friend Shared Function GetDemand(f As BstMeng) As Object
        Return f.Bedarf
    End Function

    Friend Shared Function GetC1TextBox(f As BstMeng) As Object
        Return f.txtC1
    End Function

    Friend Shared Function GetC3TextBox(f As BstMeng) As Object
        Return f.txtC3
    End Function

    Friend Shared Function GetSecondList(f As BstMeng) As Object
        Return f.List2
    End Function

    ''' <summary>The cost-curve chart (RecalculateCharts draws on FlexChart2).</summary>
    Friend Shared Function GetPrimaryFlexChart(f As BstMeng) As Object
        Return f.FlexChart2
    End Function

    ''' <summary>The stock chart that bestandbild draws.</summary>
    Friend Shared Function GetSecondFlexChart(f As BstMeng) As Object
        Return f.FlexChart1
    End Function

    Friend Shared Function GetPrimaryContextMenu(f As BstMeng) As Object
        Return f.ContextMenuStrip1
    End Function

    Friend Shared Function GetSecondContextMenu(f As BstMeng) As Object
        Return f.ContextMenuStrip2
    End Function

    Friend Shared Function GetPrimaryScrollBar(f As BstMeng) As Object
        Return f.HScrollBar1
    End Function

    Friend Shared Function GetSecondScrollBar(f As BstMeng) As Object
        Return f.HScrollBar2
    End Function

    Friend Shared Function GetThirdScrollBar(f As BstMeng) As Object
        Return f.HScrollBar3
    End Function

    Friend Shared Function GetPrimaryButton(f As BstMeng) As Object
        Return f.Button1
    End Function

    Friend Shared Function GetMainMenu(f As BstMeng) As Object
        Return f.MenuStrip1
    End Function

    Friend Shared Function GetMainTableLayout(f As BstMeng) As Object
        Return f.TableLayoutPanel1
    End Function

    Friend Shared Function GetErrorProvider(f As BstMeng) As Object
        Return f.ErrorProvider1
    End Function
#End Region

End Class
End Namespace
