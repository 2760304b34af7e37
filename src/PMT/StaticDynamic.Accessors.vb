Imports C1.Win.C1FlexGrid

Namespace PMT
''' <summary>
''' Accessors of StaticDynamic. The designer piece and the code name the controls in
''' English; the field list uses the German names. Each such name is a property over the field of the
''' same control, so the designer's assignment fills the field (and its WithEvents wiring).
''' </summary>
Partial Public Class StaticDynamic

    ''' <summary>Per period: cumulative variance and standard deviation of the demand since the last set-up.</summary>
    Private _variances(21) As Single
    Private _standardDeviations(21) As Single
    ''' <summary>Demand summed over the simulation's periods and replications.</summary>
    Private _totalDemand As Single

#Region "Designer and code names"
    Friend Property ToolStripSeparator1 As ToolStripSeparator
        Get
            Return ToolStripMenuItem2
        End Get
        Set(value As ToolStripSeparator)
            ToolStripMenuItem2 = value
        End Set
    End Property

    Friend Property ImageSaveMenuItem As ToolStripMenuItem
        Get
            Return BildSpeichernToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildSpeichernToolStripMenuItem = value
        End Set
    End Property

    Friend Property ImageCopyMenuItem As ToolStripMenuItem
        Get
            Return BildKopierenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildKopierenToolStripMenuItem = value
        End Set
    End Property

    Friend Property ImagePrintMenuItem As ToolStripMenuItem
        Get
            Return BildDruckenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildDruckenToolStripMenuItem = value
        End Set
    End Property

    Friend Property FileMenuItem As ToolStripMenuItem
        Get
            Return DateiToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            DateiToolStripMenuItem = value
        End Set
    End Property

    Friend Property OpenMenuItem As ToolStripMenuItem
        Get
            Return ÖffnenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            ÖffnenToolStripMenuItem = value
        End Set
    End Property

    Friend Property SaveMenuItem As ToolStripMenuItem
        Get
            Return SpeichernToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            SpeichernToolStripMenuItem = value
        End Set
    End Property

    Friend Property ExamplesMenuItem As ToolStripMenuItem
        Get
            Return BeispieleToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BeispieleToolStripMenuItem = value
        End Set
    End Property

    Friend Property Example1MenuItem As ToolStripMenuItem
        Get
            Return Beispiel1ToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            Beispiel1ToolStripMenuItem = value
        End Set
    End Property

    Friend Property Example2MenuItem As ToolStripMenuItem
        Get
            Return Beispiel2ToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            Beispiel2ToolStripMenuItem = value
        End Set
    End Property

    Friend Property Example3MenuItem As ToolStripMenuItem
        Get
            Return Beispiel3ToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            Beispiel3ToolStripMenuItem = value
        End Set
    End Property

    Friend Property OptionsMenuItem As ToolStripMenuItem
        Get
            Return OptionenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            OptionenToolStripMenuItem = value
        End Set
    End Property

    Friend Property BetaServiceGradMenuItem As ToolStripMenuItem
        Get
            Return BetaServicegradToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BetaServicegradToolStripMenuItem = value
        End Set
    End Property

    Friend Property AlphaServiceGradMenuItem As ToolStripMenuItem
        Get
            Return AlphaServicegradToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            AlphaServicegradToolStripMenuItem = value
        End Set
    End Property

    Friend Property AlphaCMenuItem As ToolStripMenuItem
        Get
            Return AlphaCToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            AlphaCToolStripMenuItem = value
        End Set
    End Property

    Friend Property DetermineQuantityMenuItem As ToolStripMenuItem
        Get
            Return MengenBestimmenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            MengenBestimmenToolStripMenuItem = value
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

    Friend Property CopyMenuItem As ToolStripMenuItem
        Get
            Return KopierenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            KopierenToolStripMenuItem = value
        End Set
    End Property

    Friend Property TeXFormatClipboardMenuItem As ToolStripMenuItem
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

    Friend Property ServicegradLabel As Label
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

    Friend Property CvLabel As Label
        Get
            Return lblCV
        End Get
        Set(value As Label)
            lblCV = value
        End Set
    End Property

    Friend Property SetupCostLabel As Label
        Get
            Return lblRuestkosten
        End Get
        Set(value As Label)
            lblRuestkosten = value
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

    Friend Property ReplicationLabel As Label
        Get
            Return lblReplikationen
        End Get
        Set(value As Label)
            lblReplikationen = value
        End Set
    End Property

    Friend Property PeriodCountLabel As Label
        Get
            Return lblAnzahlPerioden
        End Get
        Set(value As Label)
            lblAnzahlPerioden = value
        End Set
    End Property

    Friend Property Grid3 As C1FlexGrid
        Get
            Return GridThree
        End Get
        Set(value As C1FlexGrid)
            GridThree = value
        End Set
    End Property

    Friend Property ProtocolGrid As C1FlexGrid
        Get
            Return fgProt
        End Get
        Set(value As C1FlexGrid)
            fgProt = value
        End Set
    End Property

    Friend Property Grid1 As C1FlexGrid
        Get
            Return GridOne
        End Get
        Set(value As C1FlexGrid)
            GridOne = value
        End Set
    End Property

    Friend ReadOnly Property ExitToolStripMenuItem As ToolStripMenuItem
        Get
            Return EndeToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property ExamplesToolStripMenuItem As ToolStripMenuItem
        Get
            Return BeispieleToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property Example1ToolStripMenuItem As ToolStripMenuItem
        Get
            Return Beispiel1ToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property Example2ToolStripMenuItem As ToolStripMenuItem
        Get
            Return Beispiel2ToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property Example3ToolStripMenuItem As ToolStripMenuItem
        Get
            Return Beispiel3ToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property FileToolStripMenuItem As ToolStripMenuItem
        Get
            Return DateiToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property OpenToolStripMenuItem As ToolStripMenuItem
        Get
            Return ÖffnenToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property SaveToolStripMenuItem As ToolStripMenuItem
        Get
            Return SpeichernToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property OptionsToolStripMenuItem As ToolStripMenuItem
        Get
            Return OptionenToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property CopyToolStripMenuItem As ToolStripMenuItem
        Get
            Return KopierenToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property TeXFormatClipboardToolStripMenuItem As ToolStripMenuItem
        Get
            Return TeXFormatInsClipboardToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property ExcelSaveToolStripMenuItem As ToolStripMenuItem
        Get
            Return ExcelDateiSpeichernToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property PrintToolStripMenuItem As ToolStripMenuItem
        Get
            Return DruckenToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property BetaBox As TextBox
        Get
            Return betaziel
        End Get
    End Property

    Friend ReadOnly Property FGRendVar As C1FlexGrid
        Get
            Return GridThree
        End Get
    End Property

    Friend ReadOnly Property FGNumFab As C1FlexGrid
        Get
            Return fgProt
        End Get
    End Property

    Friend ReadOnly Property FGDimFab As C1FlexGrid
        Get
            Return GridOne
        End Get
    End Property

    Friend ReadOnly Property GrdBeg As C1FlexGrid
        Get
            Return GridThree
        End Get
    End Property

#End Region

#Region "Accessors"
    Friend Shared Function GetProtocolGrid(f As StaticDynamic) As C1FlexGrid
        Return f.fgProt
    End Function
    Friend Shared Function GetContextMenuStrip(f As StaticDynamic) As ContextMenuStrip
        Return f.ContextMenuStrip1
    End Function
    Friend Shared Function GetFlexChart(f As StaticDynamic) As C1.Win.Chart.FlexChart
        Return f.FlexChart1
    End Function
    Friend Shared Function GetContextMenuStrip2(f As StaticDynamic) As ContextMenuStrip
        Return f.ContextMenuStrip2
    End Function
    Friend Shared Function GetCvBox(f As StaticDynamic) As TextBox
        Return f.CVBox
    End Function
    Friend Shared Function GetMainMenu(f As StaticDynamic) As MenuStrip
        Return f.MenuStrip1
    End Function
    Friend Shared Function GetTabControl(f As StaticDynamic) As TabControl
        Return f.TabControl1
    End Function
    Friend Shared Function GetTableLayoutPanel(f As StaticDynamic) As TableLayoutPanel
        Return f.TableLayoutPanel1
    End Function
    Friend Shared Function GetButton1(f As StaticDynamic) As Button
        Return f.Button1
    End Function
    Friend Shared Function GetStatusStrip(f As StaticDynamic) As StatusStrip
        Return f.StatusStrip1
    End Function
    Friend Shared Function GetGrid3(f As StaticDynamic) As C1FlexGrid
        Return f.GridThree
    End Function
    Friend Shared Function GetDetermineQuantityMenuItem(f As StaticDynamic) As ToolStripMenuItem
        Return f.MengenBestimmenToolStripMenuItem
    End Function
    Friend Shared Function GetOptionsMenuItem(f As StaticDynamic) As ToolStripMenuItem
        Return f.OptionenToolStripMenuItem
    End Function
    Friend Shared Function GetAlphaCMenuItem(f As StaticDynamic) As ToolStripMenuItem
        Return f.AlphaCToolStripMenuItem
    End Function
    Friend Shared Function GetAlphaServiceGradMenuItem(f As StaticDynamic) As ToolStripMenuItem
        Return f.AlphaServicegradToolStripMenuItem
    End Function
    Friend Shared Function GetBetaServiceGradMenuItem(f As StaticDynamic) As ToolStripMenuItem
        Return f.BetaServicegradToolStripMenuItem
    End Function
    Friend Shared Function GetMenuItemTwo(f As StaticDynamic) As ToolStripItem
        Return f.ToolStripMenuItem2
    End Function
    Friend Shared Function GetToolStripStatusLabel(f As StaticDynamic) As ToolStripStatusLabel
        Return f.ToolStripStatusLabel1
    End Function
    Friend Shared Function GetToolStripProgressBar(f As StaticDynamic) As ToolStripProgressBar
        Return f.ToolStripProgressBar1
    End Function
    Friend Shared Function GetServicegradLabel(f As StaticDynamic) As Label
        Return f.lblServicegrad
    End Function
    Friend Shared Function GetGrid1(f As StaticDynamic) As C1FlexGrid
        Return f.GridOne
    End Function
#End Region

#Region "Normal distribution"
    ''' <summary>The standard normal first-order loss function G(z) = E[(Z - z)+] (FlexGridHelpers.StandardNormalLoss).</summary>
    Friend Shared Function NormalLoss(z As Double) As Double
        Return Helpers.FlexGridHelpers.StandardNormalLoss(z)
    End Function

    ''' <summary>The upper tail P(Z > z) (pomall.N01FehlProb).</summary>
    Friend Shared Function NormalUpperTail(z As Double) As Double
        Return pomall.N01FehlProb(z)
    End Function

    ''' <summary>
    ''' The inverse of the loss function: the z with G(z) = value (G falls from +infinity to 0, so
    ''' bisection on [-10, 10] finds it). A value of 0 or less gives 10.
    ''' </summary>
    Friend Shared Function InverseNormalLoss(value As Double) As Double
        Dim lo As Double = -10, hi As Double = 10
        If value <= 0 Then Return hi
        For k As Integer = 1 To 100
            Dim mid As Double = (lo + hi) / 2
            If Helpers.FlexGridHelpers.StandardNormalLoss(mid) > value Then lo = mid Else hi = mid
        Next
        Return (lo + hi) / 2
    End Function
#End Region

    ''' <summary>Prints the grid (pomall.fgDrucken).</summary>
    Friend Shared Sub PrintGrid(grid As Object, title As Object)
        PMT.pomall.fgDrucken(grid, title)
    End Sub

End Class
End Namespace
