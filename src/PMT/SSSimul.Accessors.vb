Imports C1.Win.C1FlexGrid

Namespace PMT
''' <summary>
''' Accessors of SSSimul. The designer piece, the field list and the code pieces each
''' name the controls their own way; every other name is a property over the field list's field of
''' the same control, so the designer's assignment fills that field (and its WithEvents wiring).
''' </summary>
Partial Public Class SSSimul

#Region "Designer and code names"
    Friend Property AlphaTextBox As TextBox
        Get
            Return txtalphazyk
        End Get
        Set(value As TextBox)
            txtalphazyk = value
        End Set
    End Property

    Friend Property RealAlphaTextBox As TextBox
        Get
            Return txtalphareal
        End Get
        Set(value As TextBox)
            txtalphareal = value
        End Set
    End Property

    Friend Property ServiceLevelTextBox As TextBox
        Get
            Return SERV
        End Get
        Set(value As TextBox)
            SERV = value
        End Set
    End Property

    Friend Property CumulativeFTextBox As TextBox
        Get
            Return KumF
        End Get
        Set(value As TextBox)
            KumF = value
        End Set
    End Property

    Friend Property LblR2Periode As Label
        Get
            Return lblR2aper
        End Get
        Set(value As Label)
            lblR2aper = value
        End Set
    End Property

    Friend Property LblR2Zyklus As Label
        Get
            Return lblR2azyk
        End Get
        Set(value As Label)
            lblR2azyk = value
        End Set
    End Property

    Friend Property CumulativeNTextBox As TextBox
        Get
            Return KumN
        End Get
        Set(value As TextBox)
            KumN = value
        End Set
    End Property

    Friend Property AktOnTextBox As TextBox
        Get
            Return AktON
        End Get
        Set(value As TextBox)
            AktON = value
        End Set
    End Property

    Friend Property AktRTextBox As TextBox
        Get
            Return AktR
        End Get
        Set(value As TextBox)
            AktR = value
        End Set
    End Property

    Friend Property AktPTextBox As TextBox
        Get
            Return AktP
        End Get
        Set(value As TextBox)
            AktP = value
        End Set
    End Property

    Friend Property AktZTextBox As TextBox
        Get
            Return AktZ
        End Get
        Set(value As TextBox)
            AktZ = value
        End Set
    End Property

    Friend Property AktNTextBox As TextBox
        Get
            Return AktN
        End Get
        Set(value As TextBox)
            AktN = value
        End Set
    End Property

    Friend Property AktIPTextBox As TextBox
        Get
            Return AktIP
        End Get
        Set(value As TextBox)
            AktIP = value
        End Set
    End Property

    Friend Property MeldungTextBox As TextBox
        Get
            Return Meldung
        End Get
        Set(value As TextBox)
            Meldung = value
        End Set
    End Property

    Friend Property MRTextBox As TextBox
        Get
            Return MR
        End Get
        Set(value As TextBox)
            MR = value
        End Set
    End Property

    Friend Property SvRTextBox As TextBox
        Get
            Return SvR
        End Get
        Set(value As TextBox)
            SvR = value
        End Set
    End Property

    Friend Property EvRTextBox As TextBox
        Get
            Return EvR
        End Get
        Set(value As TextBox)
            EvR = value
        End Set
    End Property

    Friend Property BpunktTextBox As TextBox
        Get
            Return Bpunkt
        End Get
        Set(value As TextBox)
            Bpunkt = value
        End Set
    End Property

    Friend Property BNiveauTextBox As TextBox
        Get
            Return BNiveau
        End Get
        Set(value As TextBox)
            BNiveau = value
        End Set
    End Property

    Friend Property MLTextBox As TextBox
        Get
            Return ML
        End Get
        Set(value As TextBox)
            ML = value
        End Set
    End Property

    Friend Property CheckBox1 As CheckBox
        Get
            Return chkAutomatisch
        End Get
        Set(value As CheckBox)
            chkAutomatisch = value
        End Set
    End Property

    Friend Property TextBox1 As TextBox
        Get
            Return Text1
        End Get
        Set(value As TextBox)
            Text1 = value
        End Set
    End Property

    Friend Property ContextMenuStrip1 As ContextMenuStrip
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

    Friend ReadOnly Property TabMain As TabControl
        Get
            Return TabControl1
        End Get
    End Property

    Friend ReadOnly Property BtnFirst As Button
        Get
            Return Button1
        End Get
    End Property

    Friend ReadOnly Property TxtML As TextBox
        Get
            Return ML
        End Get
    End Property

    Friend ReadOnly Property GridProbLow As C1FlexGrid
        Get
            Return fgProbL
        End Get
    End Property

    Friend ReadOnly Property GrpSummary As GroupBox
        Get
            Return GroupBox5
        End Get
    End Property

    Friend ReadOnly Property GrpDemand As GroupBox
        Get
            Return GroupBox3
        End Get
    End Property

    Friend ReadOnly Property TxtEvr As TextBox
        Get
            Return EvR
        End Get
    End Property

    Friend ReadOnly Property TxtSvr As TextBox
        Get
            Return SvR
        End Get
    End Property

    Friend ReadOnly Property TxtBLevel As TextBox
        Get
            Return BNiveau
        End Get
    End Property

    Friend ReadOnly Property TxtBPoint As TextBox
        Get
            Return Bpunkt
        End Get
    End Property

    Friend ReadOnly Property LblMessage As TextBox
        Get
            Return Meldung
        End Get
    End Property

    Friend ReadOnly Property TxtLeadStock As TextBox
        Get
            Return AktZ
        End Get
    End Property

    Friend ReadOnly Property TxtNormalStock As TextBox
        Get
            Return AktON
        End Get
    End Property

    Friend ReadOnly Property TxtNetStock As TextBox
        Get
            Return AktN
        End Get
    End Property

    Friend ReadOnly Property TxtPeriodStock As TextBox
        Get
            Return AktP
        End Get
    End Property

    Friend ReadOnly Property TxtRandomStock As TextBox
        Get
            Return AktR
        End Get
    End Property

    Friend ReadOnly Property TxtIPStock As TextBox
        Get
            Return AktIP
        End Get
    End Property

    Friend ReadOnly Property TxtCumDemand As TextBox
        Get
            Return KumN
        End Get
    End Property

    Friend ReadOnly Property TxtCumFailure As TextBox
        Get
            Return KumF
        End Get
    End Property

    Friend ReadOnly Property TxtServiceLevel As TextBox
        Get
            Return SERV
        End Get
    End Property

    Friend ReadOnly Property TxtAverageStock As TextBox
        Get
            Return AvgPhys
        End Get
    End Property

    Friend ReadOnly Property MnuGraph As ToolStripMenuItem
        Get
            Return GraphikToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property ChartResult As C1.Win.Chart.FlexChart
        Get
            Return FlexChart1
        End Get
    End Property

    Friend ReadOnly Property CmsChart As ContextMenuStrip
        Get
            Return ContextMenuStrip2
        End Get
    End Property

    Friend ReadOnly Property mnuNormalDistribution As ToolStripMenuItem
        Get
            Return NormalverteilungToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property mnuDiscreteDistribution As ToolStripMenuItem
        Get
            Return DiskreteVerteilungToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property mnuGammaDistribution As ToolStripMenuItem
        Get
            Return GammaverteilungToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property mnuExternalFile As ToolStripMenuItem
        Get
            Return ExterneDateiToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property gridProbability As C1FlexGrid
        Get
            Return fgProb
        End Get
    End Property

    Friend ReadOnly Property tblStatus As TableLayoutPanel
        Get
            Return TableLayoutPanel4
        End Get
    End Property

    Friend ReadOnly Property tblResults As TableLayoutPanel
        Get
            Return TableLayoutPanel5
        End Get
    End Property

    Friend ReadOnly Property EvonDLabel As Label
        Get
            Return lblEvonD
        End Get
    End Property

    Friend ReadOnly Property SSMessungDruck_Flexchart As C1.Win.Chart.FlexChart
        Get
            Return FlexChart1
        End Get
    End Property

    Friend ReadOnly Property MenuBar As MenuStrip
        Get
            Return MenuStrip1
        End Get
    End Property

    Friend ReadOnly Property AideFGSimul As C1FlexGrid
        Get
            Return fgProb
        End Get
    End Property

    Friend ReadOnly Property AideFGSimulL As C1FlexGrid
        Get
            Return fgProbL
        End Get
    End Property

    Friend ReadOnly Property DemandMenuItem As ToolStripMenuItem
        Get
            Return NachfrageToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property OptionsMenuItem As ToolStripMenuItem
        Get
            Return OptionenToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property ExitMenuItem As ToolStripMenuItem
        Get
            Return EndeToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property NormalDistributionMenuItem As ToolStripMenuItem
        Get
            Return NormalverteilungToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property DiscreteDistributionMenuItem As ToolStripMenuItem
        Get
            Return DiskreteVerteilungToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property GammaDistributionMenuItem As ToolStripMenuItem
        Get
            Return GammaverteilungToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property ExternalFileMenuItem As ToolStripMenuItem
        Get
            Return ExterneDateiToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property GraphMenuItem As ToolStripMenuItem
        Get
            Return GraphikToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property FirstButton As Button
        Get
            Return Button1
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

    Friend ReadOnly Property OrderLevelLabel As Label
        Get
            Return lblBestellNiveau
        End Get
    End Property

    Friend ReadOnly Property OrderPointLabel As Label
        Get
            Return lblBestellpunkt
        End Get
    End Property

    Friend ReadOnly Property DelayLabel As Label
        Get
            Return lblVerzoegerung
        End Get
    End Property

    Friend ReadOnly Property AutomaticCheckBox As CheckBox
        Get
            Return chkAutomatisch
        End Get
    End Property

    Friend ReadOnly Property DemandLabelR As Label
        Get
            Return lblRNachfrage
        End Get
    End Property

    Friend ReadOnly Property ArrivalLabelR As Label
        Get
            Return lblRZugang
        End Get
    End Property

    Friend ReadOnly Property StockLabelR As Label
        Get
            Return lblRPhysisch
        End Get
    End Property

    Friend ReadOnly Property BacklogLabelR As Label
        Get
            Return lblRFehlbestand
        End Get
    End Property

    Friend ReadOnly Property OrderedLabelR As Label
        Get
            Return lblRBestellt
        End Get
    End Property

    Friend ReadOnly Property AvailableLabelR As Label
        Get
            Return lblRDisponibel
        End Get
    End Property

    Friend ReadOnly Property DemandLabelR2 As Label
        Get
            Return lblR2Nachfrage
        End Get
    End Property

    Friend ReadOnly Property ShortageLabelR2 As Label
        Get
            Return lblR2Fehlmenge
        End Get
    End Property

    Friend ReadOnly Property BetaLabelR2 As Label
        Get
            Return lblR2beta
        End Get
    End Property

    Friend ReadOnly Property AperiodicLabelR2 As Label
        Get
            Return lblR2aper
        End Get
    End Property

    Friend ReadOnly Property AlphaZykLabelR2 As Label
        Get
            Return lblR2azyk
        End Get
    End Property

    Friend ReadOnly Property NetStockLabelR2 As Label
        Get
            Return lblR2NettoBestand
        End Get
    End Property

    Friend ReadOnly Property InputGroup As GroupBox
        Get
            Return GroupBox1
        End Get
    End Property

    Friend ReadOnly Property ParameterGroup As GroupBox
        Get
            Return GroupBox2
        End Get
    End Property

    Friend ReadOnly Property DemandGroup As GroupBox
        Get
            Return GroupBox3
        End Get
    End Property

    Friend ReadOnly Property RestockGroup As GroupBox
        Get
            Return GroupBox4
        End Get
    End Property

    Friend ReadOnly Property SummaryGroup As GroupBox
        Get
            Return GroupBox5
        End Get
    End Property

    Friend ReadOnly Property MainTabs As TabControl
        Get
            Return TabControl1
        End Get
    End Property

    Friend ReadOnly Property PdSumLabel As Label
        Get
            Return lblSumPD
        End Get
    End Property

    Friend ReadOnly Property PlSumLabel As Label
        Get
            Return lblSumPL
        End Get
    End Property

#End Region

#Region "Accessors"
    Friend Shared Function GetMLControl(f As SSSimul) As TextBox
        Return f.ML
    End Function
    Friend Shared Function GetProbabilityGridLow(f As SSSimul) As C1FlexGrid
        Return f.fgProbL
    End Function
    Friend Shared Function GetProbabilityGrid(f As SSSimul) As C1FlexGrid
        Return f.fgProb
    End Function
    Friend Shared Function GetMrValue(f As SSSimul) As TextBox
        Return f.MR
    End Function
    Friend Shared Function GetEvrValue(f As SSSimul) As TextBox
        Return f.EvR
    End Function
    Friend Shared Function GetSvrValue(f As SSSimul) As TextBox
        Return f.SvR
    End Function
    Friend Shared Function GetBPointControl(f As SSSimul) As TextBox
        Return f.Bpunkt
    End Function
    Friend Shared Function GetBLevelControl(f As SSSimul) As TextBox
        Return f.BNiveau
    End Function
    Friend Shared Function GetAutomaticCheckBox(f As SSSimul) As CheckBox
        Return f.chkAutomatisch
    End Function
    Friend Shared Function GetResultChart(f As SSSimul) As C1.Win.Chart.FlexChart
        Return f.FlexChart1
    End Function
    Friend Shared Function GetTimer1(f As SSSimul) As Timer
        Return f.Timer1
    End Function
    Friend Shared Function GetGraphMenuItem(f As SSSimul) As ToolStripMenuItem
        Return f.GraphikToolStripMenuItem
    End Function
    Friend Shared Function GetSumDTextBox(f As SSSimul) As TextBox
        Return f.txtSumD
    End Function
    Friend Shared Function GetSumLTextBox(f As SSSimul) As TextBox
        Return f.txtSumL
    End Function
    Friend Shared Function GetServiceLevel(f As SSSimul) As TextBox
        Return f.SERV
    End Function
    Friend Shared Function GetMenuBar(f As SSSimul) As MenuStrip
        Return f.MenuStrip1
    End Function
    Friend Shared Function GetSizerLayout(f As SSSimul) As C1.Win.C1Sizer.C1Sizer
        Return f.C1Sizer1
    End Function
    Friend Shared Function GetInputTable(f As SSSimul) As TableLayoutPanel
        Return f.TableLayoutPanel2
    End Function
    Friend Shared Function GetRestockGroup(f As SSSimul) As GroupBox
        Return f.GroupBox4
    End Function
    Friend Shared Function GetMainTabs(f As SSSimul) As TabControl
        Return f.TabControl1
    End Function
    Friend Shared Function GetStatusTable(f As SSSimul) As TableLayoutPanel
        Return f.TableLayoutPanel4
    End Function
    Friend Shared Function GetInputGroup(f As SSSimul) As GroupBox
        Return f.GroupBox1
    End Function
    Friend Shared Function GetParameterGroup(f As SSSimul) As GroupBox
        Return f.GroupBox2
    End Function
    Friend Shared Function GetDemandGroup(f As SSSimul) As GroupBox
        Return f.GroupBox3
    End Function
    Friend Shared Function GetTextBoxOne(f As SSSimul) As TextBox
        Return f.Text1
    End Function
    Friend Shared Function GetFirstButton(f As SSSimul) As Button
        Return f.Button1
    End Function
#End Region

#Region "Random draws (the same as sqsimul's)"
    ''' <summary>A standard normal draw.</summary>
    Friend Shared Function DrawStandardNormal() As Single
        Return sqsimul.DrawStandardNormal()
    End Function
    ''' <summary>A draw from the discrete distribution values(1..n) with cumulative probabilities cumulative(0..n).</summary>
    Friend Shared Function DrawDiscrete(values As Single(), cumulative As Single(), n As Integer) As Single
        Return sqsimul.DrawDiscrete(values, cumulative, n)
    End Function
    ''' <summary>A gamma draw with shape and scale.</summary>
    Friend Shared Function DrawGamma(shape As Single, scale As Single) As Object
        Return sqsimul.DrawGamma(shape, scale)
    End Function
#End Region

End Class
End Namespace
