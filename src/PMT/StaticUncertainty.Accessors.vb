Imports C1.Win.C1FlexGrid

Namespace PMT
''' <summary>
''' Accessors of StaticUncertainty. The designer piece names its controls in English; the
''' field list and the older code use the German names. Each designer name is a property over the
''' field of the same control, so the designer's assignment fills the field (and its WithEvents wiring).
''' </summary>
Partial Public Class StaticUncertainty

    ''' <summary>Replications run in the current simulation.</summary>
    Private RunCount As Integer

#Region "Designer and code names"
    Friend Property OpenToolStripMenuItem As ToolStripMenuItem
        Get
            Return ÖffnenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            ÖffnenToolStripMenuItem = value
        End Set
    End Property

    Friend Property ServicegradToolStripMenuItem As ToolStripMenuItem
        Get
            Return ßcServicegradToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            ßcServicegradToolStripMenuItem = value
        End Set
    End Property

    Friend Property LayoutSizer1 As C1.Win.C1Sizer.C1Sizer
        Get
            Return C1Sizer1
        End Get
        Set(value As C1.Win.C1Sizer.C1Sizer)
            C1Sizer1 = value
        End Set
    End Property

    Friend Property VariationBox As TextBox
        Get
            Return CVBox
        End Get
        Set(value As TextBox)
            CVBox = value
        End Set
    End Property

    Friend Property VariationLabel As Label
        Get
            Return lblCV
        End Get
        Set(value As Label)
            lblCV = value
        End Set
    End Property

    Friend Property SafetyBox As TextBox
        Get
            Return sbox
        End Get
        Set(value As TextBox)
            sbox = value
        End Set
    End Property

    Friend Property OrderCostLabel As Label
        Get
            Return lblRuestkosten
        End Get
        Set(value As Label)
            lblRuestkosten = value
        End Set
    End Property

    Friend Property ServiceLevelLabel As Label
        Get
            Return lblServicegrad
        End Get
        Set(value As Label)
            lblServicegrad = value
        End Set
    End Property

    Friend Property BetaTarget As TextBox
        Get
            Return betaziel
        End Get
        Set(value As TextBox)
            betaziel = value
        End Set
    End Property

    Friend Property StorageCostLabel As Label
        Get
            Return lblLagerkosten
        End Get
        Set(value As Label)
            lblLagerkosten = value
        End Set
    End Property

    Friend Property ReplicationsLabel As Label
        Get
            Return lblReplikationen
        End Get
        Set(value As Label)
            lblReplikationen = value
        End Set
    End Property

    Friend Property ReplicationsBox As TextBox
        Get
            Return RepBox
        End Get
        Set(value As TextBox)
            RepBox = value
        End Set
    End Property

    Friend Property SecondButton As Button
        Get
            Return Button2
        End Get
        Set(value As Button)
            Button2 = value
        End Set
    End Property

    Friend Property FirstButton As Button
        Get
            Return Button1
        End Get
        Set(value As Button)
            Button1 = value
        End Set
    End Property

    Friend Property HoldingCostBox As TextBox
        Get
            Return hbox
        End Get
        Set(value As TextBox)
            hbox = value
        End Set
    End Property

    Friend Property StockBalanceLabel As Label
        Get
            Return lblSB
        End Get
        Set(value As Label)
            lblSB = value
        End Set
    End Property

    Friend Property StockBalanceBox As TextBox
        Get
            Return SBBox
        End Get
        Set(value As TextBox)
            SBBox = value
        End Set
    End Property

    Friend Property ThirdButton As Button
        Get
            Return Button3
        End Get
        Set(value As Button)
            Button3 = value
        End Set
    End Property

    Friend Property GraphTabPage As TabPage
        Get
            Return TabPageGraphik
        End Get
        Set(value As TabPage)
            TabPageGraphik = value
        End Set
    End Property

    Friend Property StockBalanceTabPage As TabPage
        Get
            Return TabPageSB
        End Get
        Set(value As TabPage)
            TabPageSB = value
        End Set
    End Property

    Friend Property ResultGrid As C1FlexGrid
        Get
            Return fg3
        End Get
        Set(value As C1FlexGrid)
            fg3 = value
        End Set
    End Property

    Friend Property InputGrid As C1FlexGrid
        Get
            Return fg1
        End Get
        Set(value As C1FlexGrid)
            fg1 = value
        End Set
    End Property

    Friend Property ChartView As C1.Win.Chart.FlexChart
        Get
            Return FlexChart1
        End Get
        Set(value As C1.Win.Chart.FlexChart)
            FlexChart1 = value
        End Set
    End Property

    Friend Property StockBalanceGrid As C1FlexGrid
        Get
            Return fgSB
        End Get
        Set(value As C1FlexGrid)
            fgSB = value
        End Set
    End Property

    Friend Property StatusLabel As ToolStripStatusLabel
        Get
            Return ToolStripStatusLabel1
        End Get
        Set(value As ToolStripStatusLabel)
            ToolStripStatusLabel1 = value
        End Set
    End Property

    Friend Property ProgressBar As ToolStripProgressBar
        Get
            Return ToolStripProgressBar1
        End Get
        Set(value As ToolStripProgressBar)
            ToolStripProgressBar1 = value
        End Set
    End Property

    Friend Property StatusBar As StatusStrip
        Get
            Return StatusStrip1
        End Get
        Set(value As StatusStrip)
            StatusStrip1 = value
        End Set
    End Property

    Friend ReadOnly Property FGF As C1FlexGrid
        Get
            Return fg3
        End Get
    End Property

    Friend ReadOnly Property GlInstr As C1FlexGrid
        Get
            Return fg1
        End Get
    End Property

    Friend ReadOnly Property BetaTargetBox As TextBox
        Get
            Return betaziel
        End Get
    End Property

#End Region

#Region "Accessors"
    Friend Shared Function GetBetaTarget(f As StaticUncertainty) As TextBox
        Return f.betaziel
    End Function
    Friend Shared Function GetChartView(f As StaticUncertainty) As C1.Win.Chart.FlexChart
        Return f.FlexChart1
    End Function
    Friend Shared Function GetContextMenuStrip1(f As StaticUncertainty) As ContextMenuStrip
        Return f.ContextMenuStrip1
    End Function
    Friend Shared Function GetContextMenuStrip2(f As StaticUncertainty) As ContextMenuStrip
        Return f.ContextMenuStrip2
    End Function
    Friend Shared Function GetFirstButton(f As StaticUncertainty) As Button
        Return f.Button1
    End Function
    Friend Shared Function GetHoldingCostBox(f As StaticUncertainty) As TextBox
        Return f.hbox
    End Function
    Friend Shared Function GetInputGrid(f As StaticUncertainty) As C1FlexGrid
        Return f.fg1
    End Function
    Friend Shared Function GetMenuStrip1(f As StaticUncertainty) As MenuStrip
        Return f.MenuStrip1
    End Function
    Friend Shared Function GetNpBox(f As StaticUncertainty) As TextBox
        Return f.NPbox
    End Function
    Friend Shared Function GetProgressBar(f As StaticUncertainty) As ToolStripProgressBar
        Return f.ToolStripProgressBar1
    End Function
    Friend Shared Function GetReplicationsBox(f As StaticUncertainty) As TextBox
        Return f.RepBox
    End Function
    Friend Shared Function GetReplicationsLabel(f As StaticUncertainty) As Label
        Return f.lblReplikationen
    End Function
    Friend Shared Function GetResultGrid(f As StaticUncertainty) As C1FlexGrid
        Return f.fg3
    End Function
    Friend Shared Function GetSafetyBox(f As StaticUncertainty) As TextBox
        Return f.sbox
    End Function
    Friend Shared Function GetSecondButton(f As StaticUncertainty) As Button
        Return f.Button2
    End Function
    Friend Shared Function GetServicegradToolStripMenuItem(f As StaticUncertainty) As ToolStripMenuItem
        Return f.ßcServicegradToolStripMenuItem
    End Function
    Friend Shared Function GetStatusBar(f As StaticUncertainty) As StatusStrip
        Return f.StatusStrip1
    End Function
    Friend Shared Function GetStatusLabel(f As StaticUncertainty) As ToolStripStatusLabel
        Return f.ToolStripStatusLabel1
    End Function
    Friend Shared Function GetStockBalanceBox(f As StaticUncertainty) As TextBox
        Return f.SBBox
    End Function
    Friend Shared Function GetStockBalanceGrid(f As StaticUncertainty) As C1FlexGrid
        Return f.fgSB
    End Function
    Friend Shared Function GetStockBalanceLabel(f As StaticUncertainty) As Label
        Return f.lblSB
    End Function
    Friend Shared Function GetStockBalanceTabPage(f As StaticUncertainty) As TabPage
        Return f.TabPageSB
    End Function
    Friend Shared Function GetTabControl1(f As StaticUncertainty) As TabControl
        Return f.TabControl1
    End Function
    Friend Shared Function GetTableLayoutPanel1(f As StaticUncertainty) As TableLayoutPanel
        Return f.TableLayoutPanel1
    End Function
    Friend Shared Function GetThirdButton(f As StaticUncertainty) As Button
        Return f.Button3
    End Function
    Friend Shared Function GetVariationBox(f As StaticUncertainty) As TextBox
        Return f.CVBox
    End Function
#End Region

#Region "Normal distribution (pomall)"
    ''' <summary>The standard normal first-order loss function E[(Z - z)+] = φ(z) − z·(1 − Φ(z)) (FlexGridHelpers.StandardNormalLoss; pomall.N01ErwFehl subtracts z·Φ(z) instead).</summary>
    Friend Shared Function NormalLoss(z As Double) As Double
        Return Helpers.FlexGridHelpers.StandardNormalLoss(z)
    End Function
    ''' <summary>A standard normal draw (pomall.N01Gen).</summary>
    Friend Shared Function DrawStandardNormal() As Single
        Return pomall.N01Gen()
    End Function
#End Region

    Friend Shared Sub ConfigureForm(target As Object)
        ConfigureFormControls(target)
    End Sub

End Class
End Namespace
