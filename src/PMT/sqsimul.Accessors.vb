Imports C1.Win.C1FlexGrid

Namespace PMT
''' <summary>
''' Accessors of sqsimul. The designer piece and the code name some controls in
''' English; the field list uses the German names. Each such name is a property over the field of
''' the same control, so the designer's assignment fills the field (and its WithEvents wiring).
''' </summary>
Partial Public Class sqsimul

#Region "Designer and code names"
    Friend Property DiscreteDistributionMenuItem As ToolStripMenuItem
        Get
            Return DiskreteVerteilungToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            DiskreteVerteilungToolStripMenuItem = value
        End Set
    End Property

    Friend ReadOnly Property DiskreteDistributionMenuItem As ToolStripMenuItem
        Get
            Return DiskreteVerteilungToolStripMenuItem
        End Get
    End Property

    Friend Property NormalDistributionMenuItem As ToolStripMenuItem
        Get
            Return NormalverteilungToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            NormalverteilungToolStripMenuItem = value
        End Set
    End Property

    Friend Property GammaDistributionMenuItem As ToolStripMenuItem
        Get
            Return GammaverteilungToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            GammaverteilungToolStripMenuItem = value
        End Set
    End Property

    Friend Property ExternalFileMenuItem As ToolStripMenuItem
        Get
            Return ExterneDateiToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            ExterneDateiToolStripMenuItem = value
        End Set
    End Property

    Friend Property WaitTimeDistributionMenuItem As ToolStripMenuItem
        Get
            Return WartezeitverteilungToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            WartezeitverteilungToolStripMenuItem = value
        End Set
    End Property

    Friend ReadOnly Property WaitTimeDistributionToolStripMenuItem As ToolStripMenuItem
        Get
            Return WartezeitverteilungToolStripMenuItem
        End Get
    End Property

    Friend Property WaitTimePerUnitMenuItem As ToolStripMenuItem
        Get
            Return WartezeitProMengeneinheitToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            WartezeitProMengeneinheitToolStripMenuItem = value
        End Set
    End Property

    Friend ReadOnly Property WaitTimePerUnitToolStripMenuItem As ToolStripMenuItem
        Get
            Return WartezeitProMengeneinheitToolStripMenuItem
        End Get
    End Property

    Friend Property GraphMenuItem As ToolStripMenuItem
        Get
            Return GraphikToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            GraphikToolStripMenuItem = value
        End Set
    End Property

    ''' <summary>Number of rows of the discrete demand distribution (grid fgProb).</summary>
    Friend Property MR As TextBox
        Get
            Return MarginResultBox
        End Get
        Set(value As TextBox)
            MarginResultBox = value
        End Set
    End Property

    ''' <summary>Mean demand per period.</summary>
    Friend Property EvR As TextBox
        Get
            Return ExpectedValueBox
        End Get
        Set(value As TextBox)
            ExpectedValueBox = value
        End Set
    End Property

    ''' <summary>Standard deviation of the demand per period.</summary>
    Friend Property SvR As TextBox
        Get
            Return SigmaValueBox
        End Get
        Set(value As TextBox)
            SigmaValueBox = value
        End Set
    End Property

    Friend ReadOnly Property ParameterBox As TextBox
        Get
            Return SigmaValueBox
        End Get
    End Property

    Friend ReadOnly Property Quantity As TextBox
        Get
            Return BMenge
        End Get
    End Property

    Friend ReadOnly Property ReorderPoint As TextBox
        Get
            Return Bpunkt
        End Get
    End Property

    Friend ReadOnly Property ReviewTextBox As TextBox
        Get
            Return txtReview
        End Get
    End Property

    Friend ReadOnly Property ServiceLevel As TextBox
        Get
            Return SERV
        End Get
    End Property

    Friend ReadOnly Property Presenter As ErrorProvider
        Get
            Return ErrorProvider1
        End Get
    End Property

    Friend ReadOnly Property FirstButton As Button
        Get
            Return Button1
        End Get
    End Property

    Friend ReadOnly Property AutomaticCheckBox As CheckBox
        Get
            Return chkAutomatisch
        End Get
    End Property

    Friend ReadOnly Property EvonDLabel As Label
        Get
            Return lblEvonD
        End Get
    End Property

    Friend ReadOnly Property SigmaDLabel As Label
        Get
            Return lblSigmaD
        End Get
    End Property

    Friend ReadOnly Property WbzCountLabel As Label
        Get
            Return lblAnzWBZ
        End Get
    End Property

    Friend ReadOnly Property DemandCountLabel As Label
        Get
            Return lblAnzNachfrage
        End Get
    End Property

    Friend ReadOnly Property OrderQuantityLabel As Label
        Get
            Return lblBestellmenge
        End Get
    End Property

    Friend ReadOnly Property ReorderPointLabel As Label
        Get
            Return lblBestellpunkt
        End Get
    End Property

    Friend ReadOnly Property OrderCycleLabel As Label
        Get
            Return lblBestellZyklus
        End Get
    End Property

    Friend ReadOnly Property DelayLabel As Label
        Get
            Return lblVerzoegerung
        End Get
    End Property

    Friend ReadOnly Property DemandLabel As Label
        Get
            Return lblRNachfrage
        End Get
    End Property

    Friend ReadOnly Property ArrivalLabel As Label
        Get
            Return lblRZugang
        End Get
    End Property

    Friend ReadOnly Property PhysicalLabel As Label
        Get
            Return lblRPhysisch
        End Get
    End Property

    Friend ReadOnly Property ShortageLabel As Label
        Get
            Return lblRFehlbestand
        End Get
    End Property

    Friend ReadOnly Property OrderedLabel As Label
        Get
            Return lblRBestellt
        End Get
    End Property

    Friend ReadOnly Property AvailableLabel As Label
        Get
            Return lblRDisponibel
        End Get
    End Property

    Friend ReadOnly Property DemandLabelTwo As Label
        Get
            Return lblR2Nachfrage
        End Get
    End Property

    Friend ReadOnly Property ShortageQuantityLabel As Label
        Get
            Return lblR2Fehlmenge
        End Get
    End Property

    Friend ReadOnly Property BetaLabel As Label
        Get
            Return lblR2beta
        End Get
    End Property

    Friend ReadOnly Property AperLabel As Label
        Get
            Return lblR2aper
        End Get
    End Property

    Friend ReadOnly Property AzykLabel As Label
        Get
            Return lblR2azyk
        End Get
    End Property

    Friend ReadOnly Property NetStockLabel As Label
        Get
            Return lblR2NettoBestand
        End Get
    End Property

    Friend ReadOnly Property SumPDLabel As Label
        Get
            Return lblSumPD
        End Get
    End Property

    Friend ReadOnly Property SumPLLabel As Label
        Get
            Return lblSumPL
        End Get
    End Property

    Friend ReadOnly Property PrintImageMenuItem As ToolStripMenuItem
        Get
            Return BildDruckenToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property SaveImageMenuItem As ToolStripMenuItem
        Get
            Return BildSpeichernToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property CopyImageMenuItem As ToolStripMenuItem
        Get
            Return BildKopierenToolStripMenuItem
        End Get
    End Property
#End Region

#Region "Accessors"
    Friend Shared Function GetFgProb(f As sqsimul) As C1FlexGrid
        Return f.fgProb
    End Function
    Friend Shared Function GetFgProbL(f As sqsimul) As C1FlexGrid
        Return f.fgProbL
    End Function
    Friend Shared Function GetFgWarten(f As sqsimul) As C1FlexGrid
        Return f.fgWarten
    End Function
    Friend Shared Function GetMrControl(f As sqsimul) As TextBox
        Return f.MarginResultBox
    End Function
    Friend Shared Function GetMLControl(f As sqsimul) As TextBox
        Return f.ML
    End Function
    Friend Shared Function GetEvRControl(f As sqsimul) As TextBox
        Return f.ExpectedValueBox
    End Function
    Friend Shared Function GetStdDevControl(f As sqsimul) As TextBox
        Return f.SigmaValueBox
    End Function
    Friend Shared Function GetParameterControl(f As sqsimul) As TextBox
        Return f.SigmaValueBox
    End Function
    Friend Shared Function GetSigmaValueBox(f As sqsimul) As TextBox
        Return f.SigmaValueBox
    End Function
    Friend Shared Function GetQuantityControl(f As sqsimul) As TextBox
        Return f.BMenge
    End Function
    Friend Shared Function GetReorderPointControl(f As sqsimul) As TextBox
        Return f.Bpunkt
    End Function
    Friend Shared Function GetReviewTextBox(f As sqsimul) As TextBox
        Return f.txtReview
    End Function
    Friend Shared Function GetText1Box(f As sqsimul) As TextBox
        Return f.Text1
    End Function
    Friend Shared Function GetReorderMessage(f As sqsimul) As TextBox
        Return f.Meldung
    End Function
    Friend Shared Function GetAktZ(f As sqsimul) As TextBox
        Return f.AktZ
    End Function
    Friend Shared Function GetAktN(f As sqsimul) As TextBox
        Return f.AktN
    End Function
    Friend Shared Function GetAktP(f As sqsimul) As TextBox
        Return f.AktP
    End Function
    Friend Shared Function GetAktR(f As sqsimul) As TextBox
        Return f.AktR
    End Function
    Friend Shared Function GetAktOn(f As sqsimul) As TextBox
        Return f.AktON
    End Function
    Friend Shared Function GetAktIP(f As sqsimul) As TextBox
        Return f.AktIP
    End Function
    Friend Shared Function GetCumulativeN(f As sqsimul) As TextBox
        Return f.KumN
    End Function
    Friend Shared Function GetCumulativeF(f As sqsimul) As TextBox
        Return f.KumF
    End Function
    Friend Shared Function GetServiceLevel(f As sqsimul) As TextBox
        Return f.SERV
    End Function
    Friend Shared Function GetAlphaRealTextBox(f As sqsimul) As TextBox
        Return f.txtalphareal
    End Function
    Friend Shared Function GetAlphaZykTextBox(f As sqsimul) As TextBox
        Return f.txtalphazyk
    End Function
    Friend Shared Function GetAveragePhysical(f As sqsimul) As TextBox
        Return f.AvgPhys
    End Function
    Friend Shared Function GetSumTextBox(f As sqsimul) As TextBox
        Return f.txtSumD
    End Function
    Friend Shared Function GetSumLTextBox(f As sqsimul) As TextBox
        Return f.txtSumL
    End Function
    Friend Shared Function GetAutomaticCheckBox(f As sqsimul) As CheckBox
        Return f.chkAutomatisch
    End Function
    Friend Shared Function GetFirstButton(f As sqsimul) As Button
        Return f.Button1
    End Function
    Friend Shared Function GetTimer(f As sqsimul) As Timer
        Return f.Timer1
    End Function
    Friend Shared Function GetTabControl1(f As sqsimul) As TabControl
        Return f.TabControl1
    End Function
    Friend Shared Function GetTableLayoutPanel4(f As sqsimul) As TableLayoutPanel
        Return f.TableLayoutPanel4
    End Function
    Friend Shared Function GetTableLayoutPanel5(f As sqsimul) As TableLayoutPanel
        Return f.TableLayoutPanel5
    End Function
    Friend Shared Function GetGroupBox3(f As sqsimul) As GroupBox
        Return f.GroupBox3
    End Function
    Friend Shared Function GetGroupBox5(f As sqsimul) As GroupBox
        Return f.GroupBox5
    End Function
    Friend Shared Function GetFlexChart1(f As sqsimul) As C1.Win.Chart.FlexChart
        Return f.FlexChart1
    End Function
    Friend Shared Function GetContextMenuStrip2(f As sqsimul) As ContextMenuStrip
        Return f.ContextMenuStrip2
    End Function
    Friend Shared Function GetOpenFileDialog(f As sqsimul) As OpenFileDialog
        Return f.OpenFileDialog1
    End Function
    Friend Shared Function GetGraphMenuItem(f As sqsimul) As ToolStripMenuItem
        Return f.GraphikToolStripMenuItem
    End Function
    Friend Shared Function GetNormalDistributionMenuItem(f As sqsimul) As ToolStripMenuItem
        Return f.NormalverteilungToolStripMenuItem
    End Function
    Friend Shared Function GetDiskreteDistributionMenuItem(f As sqsimul) As ToolStripMenuItem
        Return f.DiskreteVerteilungToolStripMenuItem
    End Function
    Friend Shared Function GetGammaDistributionMenuItem(f As sqsimul) As ToolStripMenuItem
        Return f.GammaverteilungToolStripMenuItem
    End Function
    Friend Shared Function GetExternalFileMenuItem(f As sqsimul) As ToolStripMenuItem
        Return f.ExterneDateiToolStripMenuItem
    End Function
#End Region

#Region "Grid jobs of the context menu (pomall)"
    ''' <summary>Saves the grid as an Excel file.</summary>
    Friend Shared Sub SaveGridAsExcel(grid As C1FlexGrid, workbook As Object)
        pomall.fgAlsExcelSpeichern(grid, workbook)
    End Sub
    ''' <summary>Prints the grid.</summary>
    Friend Shared Sub PrintGrid(grid As C1FlexGrid, title As Object)
        pomall.fgDrucken(grid, title)
    End Sub
    ''' <summary>Copies the grid to the clipboard.</summary>
    Friend Shared Sub CopyGrid(grid As C1FlexGrid, rows As Integer, cols As Integer)
        pomall.fgKopieren(grid, rows, cols)
    End Sub
    ''' <summary>Copies the grid to the clipboard as a TeX table.</summary>
    Friend Shared Sub CopyGridAsTex(grid As C1FlexGrid, rows As Integer, cols As Integer)
        pomall.fgKopierenTex(grid, rows, cols)
    End Sub
#End Region

#Region "Random draws (pomall's generators)"
    ''' <summary>A standard normal draw (pomall.N01Gen).</summary>
    Friend Shared Function DrawStandardNormal() As Single
        Return pomall.N01Gen()
    End Function

    ''' <summary>
    ''' A draw from a discrete distribution: values(1..n) with cumulative probabilities
    ''' cumulative(1..n) (pomall.disc).
    ''' </summary>
    Friend Shared Function DrawDiscrete(values As Single(), cumulative As Single(), n As Integer) As Single
        Return pomall.disc(values, cumulative, n)
    End Function

    ''' <summary>A gamma draw with shape and scale (pomall.GamGen).</summary>
    Friend Shared Function DrawGamma(shape As Single, scale As Single) As Object
        Return pomall.GamGen(shape, scale)
    End Function
#End Region

#Region "Backorder queue (UiDefaults.ArrivalTimes: Ankunft = period, Ende = quantity)"
    Friend Shared Function GetArrivalTime(item As Geometry.UiDefaults.ArrivalTimes) As Single
        Return item.Ankunft
    End Function
    Friend Shared Function GetArrivalEnd(item As Geometry.UiDefaults.ArrivalTimes) As Single
        Return item.Ende
    End Function
    Friend Shared Sub SetArrivalEnd(item As Object, quantity As Single)
        DirectCast(item, Geometry.UiDefaults.ArrivalTimes).Ende = quantity
    End Sub
    Friend Shared Sub SetArrivalValue(item As Object, period As Single)
        DirectCast(item, Geometry.UiDefaults.ArrivalTimes).Ankunft = period
    End Sub
#End Region

    Friend Shared Sub DisposeForm(target As Object, disposing As Boolean)
        CType(target, sqsimul).DisposeFormBase(disposing)
    End Sub

    Private Sub DisposeFormBase(disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend Shared Function GetGridColumns(grid As Object) As ColumnCollection
        Return DirectCast(grid, C1FlexGridBase).Cols
    End Function

End Class
End Namespace
