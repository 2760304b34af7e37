Imports C1.Win.C1FlexGrid

Namespace PMT
''' <summary>
''' Accessors of tssimul. The designer piece names its controls its own way; the field
''' list and the code use other names. Each designer name is a property over the field of the same
''' control, so the designer's assignment fills the field (and its WithEvents wiring).
''' </summary>
Partial Public Class tssimul

#Region "Designer names"
    Friend Property NachfrageMenuItem As ToolStripMenuItem
        Get
            Return NachfrageToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            NachfrageToolStripMenuItem = value
        End Set
    End Property

    Friend Property DiskreteVerteilungMenuItem As ToolStripMenuItem
        Get
            Return DiskreteVerteilungToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            DiskreteVerteilungToolStripMenuItem = value
        End Set
    End Property

    Friend Property NormalverteilungMenuItem As ToolStripMenuItem
        Get
            Return NormalverteilungToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            NormalverteilungToolStripMenuItem = value
        End Set
    End Property

    Friend Property GammaverteilungMenuItem As ToolStripMenuItem
        Get
            Return GammaverteilungToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            GammaverteilungToolStripMenuItem = value
        End Set
    End Property

    Friend Property ExterneDateiMenuItem As ToolStripMenuItem
        Get
            Return ExterneDateiToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            ExterneDateiToolStripMenuItem = value
        End Set
    End Property

    Friend Property OptionenMenuItem As ToolStripMenuItem
        Get
            Return OptionenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            OptionenToolStripMenuItem = value
        End Set
    End Property

    Friend Property WartezeitverteilungMenuItem As ToolStripMenuItem
        Get
            Return WartezeitverteilungToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            WartezeitverteilungToolStripMenuItem = value
        End Set
    End Property

    Friend Property WartezeitproMengeneinheitMenuItem As ToolStripMenuItem
        Get
            Return WartezeitproMengeneinheitToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            WartezeitproMengeneinheitToolStripMenuItem = value
        End Set
    End Property

    Friend Property GraphikMenuItem As ToolStripMenuItem
        Get
            Return GraphikToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            GraphikToolStripMenuItem = value
        End Set
    End Property

    Friend Property EndeMenuItem As ToolStripMenuItem
        Get
            Return EndeToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            EndeToolStripMenuItem = value
        End Set
    End Property

    Friend Property BildSpeichernMenuItem As ToolStripMenuItem
        Get
            Return BildSpeichernToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildSpeichernToolStripMenuItem = value
        End Set
    End Property

    Friend Property BildKopierenMenuItem As ToolStripMenuItem
        Get
            Return BildKopierenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildKopierenToolStripMenuItem = value
        End Set
    End Property

    Friend Property BildDruckenMenuItem As ToolStripMenuItem
        Get
            Return BildDruckenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildDruckenToolStripMenuItem = value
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

    Friend Property ExcelDateiSpeichernMenuItem As ToolStripMenuItem
        Get
            Return ExcelDateiSpeichernToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            ExcelDateiSpeichernToolStripMenuItem = value
        End Set
    End Property

    Friend Property DruckenMenuItem As ToolStripMenuItem
        Get
            Return DruckenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            DruckenToolStripMenuItem = value
        End Set
    End Property

    Friend Property FlexGridWarten As C1FlexGrid
        Get
            Return fgWarten
        End Get
        Set(value As C1FlexGrid)
            fgWarten = value
        End Set
    End Property

    Friend Property TextBoxAktOn As TextBox
        Get
            Return ActivationOn
        End Get
        Set(value As TextBox)
            ActivationOn = value
        End Set
    End Property

    Friend Property TextBoxAktR As TextBox
        Get
            Return ActivationRate
        End Get
        Set(value As TextBox)
            ActivationRate = value
        End Set
    End Property

    Friend Property TextBoxAktP As TextBox
        Get
            Return ActivationPrice
        End Get
        Set(value As TextBox)
            ActivationPrice = value
        End Set
    End Property

    Friend Property TextBoxAktZ As TextBox
        Get
            Return ActivationTime
        End Get
        Set(value As TextBox)
            ActivationTime = value
        End Set
    End Property

    Friend Property TextBoxAktN As TextBox
        Get
            Return ActivationCount
        End Get
        Set(value As TextBox)
            ActivationCount = value
        End Set
    End Property

    Friend Property TextBoxAktIP As TextBox
        Get
            Return ActivationIp
        End Get
        Set(value As TextBox)
            ActivationIp = value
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

    Friend Property LabelRNachfrage As Label
        Get
            Return lblRNachfrage
        End Get
        Set(value As Label)
            lblRNachfrage = value
        End Set
    End Property

    Friend Property LabelRZugang As Label
        Get
            Return lblRZugang
        End Get
        Set(value As Label)
            lblRZugang = value
        End Set
    End Property

    Friend Property LabelRPhysisch As Label
        Get
            Return lblRPhysisch
        End Get
        Set(value As Label)
            lblRPhysisch = value
        End Set
    End Property

    Friend Property LabelRFehlbestand As Label
        Get
            Return lblRFehlbestand
        End Get
        Set(value As Label)
            lblRFehlbestand = value
        End Set
    End Property

    Friend Property LabelRBestellt As Label
        Get
            Return lblRBestellt
        End Get
        Set(value As Label)
            lblRBestellt = value
        End Set
    End Property

    Friend Property LabelRDisponibel As Label
        Get
            Return lblRDisponibel
        End Get
        Set(value As Label)
            lblRDisponibel = value
        End Set
    End Property

    Friend Property LabelSumPL As Label
        Get
            Return lblSumPL
        End Get
        Set(value As Label)
            lblSumPL = value
        End Set
    End Property

    Friend Property TextBoxSumL As TextBox
        Get
            Return txtSumL
        End Get
        Set(value As TextBox)
            txtSumL = value
        End Set
    End Property

    Friend Property LabelSumPD As Label
        Get
            Return lblSumPD
        End Get
        Set(value As Label)
            lblSumPD = value
        End Set
    End Property

    Friend Property TextBoxSumD As TextBox
        Get
            Return txtSumD
        End Get
        Set(value As TextBox)
            txtSumD = value
        End Set
    End Property

    Friend Property TextBoxMR As TextBox
        Get
            Return RateInput
        End Get
        Set(value As TextBox)
            RateInput = value
        End Set
    End Property

    Friend Property TextBoxSvR As TextBox
        Get
            Return ServerInput
        End Get
        Set(value As TextBox)
            ServerInput = value
        End Set
    End Property

    Friend Property TextBoxEvR As TextBox
        Get
            Return ExpectedValueBox
        End Get
        Set(value As TextBox)
            ExpectedValueBox = value
        End Set
    End Property

    Friend Property LabelSigmaD As Label
        Get
            Return lblSigmaD
        End Get
        Set(value As Label)
            lblSigmaD = value
        End Set
    End Property

    Friend Property LabelEvonD As Label
        Get
            Return lblEvonD
        End Get
        Set(value As Label)
            lblEvonD = value
        End Set
    End Property

    Friend Property LabelVerzoegerung As Label
        Get
            Return lblVerzoegerung
        End Get
        Set(value As Label)
            lblVerzoegerung = value
        End Set
    End Property

    Friend Property LabelAnzNachfrage As Label
        Get
            Return lblAnzNachfrage
        End Get
        Set(value As Label)
            lblAnzNachfrage = value
        End Set
    End Property

    Friend Property TextBoxBniv As TextBox
        Get
            Return OrderLevelBox
        End Get
        Set(value As TextBox)
            OrderLevelBox = value
        End Set
    End Property

    Friend Property TextBoxBZykl As TextBox
        Get
            Return OrderCycleBox
        End Get
        Set(value As TextBox)
            OrderCycleBox = value
        End Set
    End Property

    Friend Property LabelBestellZyklus As Label
        Get
            Return lblBestellZyklus
        End Get
        Set(value As Label)
            lblBestellZyklus = value
        End Set
    End Property

    Friend Property LabelBestellNiveau As Label
        Get
            Return lblBestellNiveau
        End Get
        Set(value As Label)
            lblBestellNiveau = value
        End Set
    End Property

    Friend Property TextBoxMl As TextBox
        Get
            Return ReorderPointBox
        End Get
        Set(value As TextBox)
            ReorderPointBox = value
        End Set
    End Property

    Friend Property LabelAnzWBZ As Label
        Get
            Return LeadTimeCountLabel
        End Get
        Set(value As Label)
            LeadTimeCountLabel = value
        End Set
    End Property

    Friend Property CheckBoxAutomatisch As CheckBox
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

#End Region

#Region "Code names"
    Friend ReadOnly Property sumD As TextBox
        Get
            Return txtSumD
        End Get
    End Property

    Friend ReadOnly Property sumL As TextBox
        Get
            Return txtSumL
        End Get
    End Property

    Friend ReadOnly Property ml As TextBox
        Get
            Return ReorderPointBox
        End Get
    End Property

    Friend ReadOnly Property mr As TextBox
        Get
            Return RateInput
        End Get
    End Property

    Friend ReadOnly Property svL As TextBox
        Get
            Return ExpectedValueBox
        End Get
    End Property

    Friend ReadOnly Property svR As TextBox
        Get
            Return ServerInput
        End Get
    End Property

    Friend ReadOnly Property bzykl As TextBox
        Get
            Return OrderCycleBox
        End Get
    End Property

    Friend ReadOnly Property EvonDLabel As Label
        Get
            Return lblEvonD
        End Get
    End Property

#End Region

#Region "Accessors"
    Friend Shared Function GetErrorProvider(f As tssimul) As ErrorProvider
        Return f.ErrorProvider1
    End Function
    Friend Shared Function GetTimer(f As tssimul) As Timer
        Return f.Timer1
    End Function
    Friend Shared Function GetFgProb(f As tssimul) As C1FlexGrid
        Return f.fgProb
    End Function
    Friend Shared Function GetFgProbL(f As tssimul) As C1FlexGrid
        Return f.fgProbL
    End Function
    Friend Shared Function GetFgWarten(f As tssimul) As C1FlexGrid
        Return f.fgWarten
    End Function
    Friend Shared Function GetNormalverteilungMenuItem(f As tssimul) As ToolStripMenuItem
        Return f.NormalverteilungToolStripMenuItem
    End Function
    Friend Shared Function GetDiskreteVerteilungMenuItem(f As tssimul) As ToolStripMenuItem
        Return f.DiskreteVerteilungToolStripMenuItem
    End Function
    Friend Shared Function GetGammaverteilungMenuItem(f As tssimul) As ToolStripMenuItem
        Return f.GammaverteilungToolStripMenuItem
    End Function
    Friend Shared Function GetExterneDateiMenuItem(f As tssimul) As ToolStripMenuItem
        Return f.ExterneDateiToolStripMenuItem
    End Function
    Friend Shared Function GetStartControl(f As tssimul) As TextBox
        Return f.ExpectedValueBox
    End Function
    Friend Shared Function GetRunControl(f As tssimul) As TextBox
        Return f.ExpectedValueBox
    End Function
    Friend Shared Function GetInitialValueControl(f As tssimul) As TextBox
        Return f.ExpectedValueBox
    End Function
    Friend Shared Function GetSvRControl(f As tssimul) As TextBox
        Return f.ServerInput
    End Function
    Friend Shared Function GetMrControl(f As tssimul) As TextBox
        Return f.RateInput
    End Function
    Friend Shared Function GetMlControl(f As tssimul) As TextBox
        Return f.ReorderPointBox
    End Function
    Friend Shared Function GetFirstButton(f As tssimul) As Button
        Return f.Button1
    End Function
    Friend Shared Function GetTableLayoutPanel2(f As tssimul) As TableLayoutPanel
        Return f.TableLayoutPanel2
    End Function
    Friend Shared Function GetTableLayoutPanel4(f As tssimul) As TableLayoutPanel
        Return f.TableLayoutPanel4
    End Function
    Friend Shared Function GetTableLayoutPanel5(f As tssimul) As TableLayoutPanel
        Return f.TableLayoutPanel5
    End Function
    Friend Shared Function GetGroupBox1(f As tssimul) As GroupBox
        Return f.GroupBox1
    End Function
    Friend Shared Function GetGroupBox2(f As tssimul) As GroupBox
        Return f.GroupBox2
    End Function
    Friend Shared Function GetGroupBox3(f As tssimul) As GroupBox
        Return f.GroupBox3
    End Function
    Friend Shared Function GetGroupBox4(f As tssimul) As GroupBox
        Return f.GroupBox4
    End Function
    Friend Shared Function GetGroupBox5(f As tssimul) As GroupBox
        Return f.GroupBox5
    End Function
    Friend Shared Function GetTabControl1(f As tssimul) As TabControl
        Return f.TabControl1
    End Function
    Friend Shared Function GetMenuStrip1(f As tssimul) As MenuStrip
        Return f.MenuStrip1
    End Function
    Friend Shared Function GetFlexChart1(f As tssimul) As C1.Win.Chart.FlexChart
        Return f.FlexChart1
    End Function
    Friend Shared Function GetContextMenuStrip1(f As tssimul) As ContextMenuStrip
        Return f.ContextMenuStrip1
    End Function
    Friend Shared Function GetServ(f As tssimul) As TextBox
        Return f.SERV
    End Function
    Friend Shared Function GetFirstTextBox(f As tssimul) As TextBox
        Return f.Text1
    End Function
    Friend Shared Function GetWartezeitProMengeneinheitMenuItem(f As tssimul) As ToolStripMenuItem
        Return f.WartezeitproMengeneinheitToolStripMenuItem
    End Function
    Friend Shared Function GetWartezeitverteilungMenuItem(f As tssimul) As ToolStripMenuItem
        Return f.WartezeitverteilungToolStripMenuItem
    End Function
    Friend Shared Function GetToolStripSeparator1(f As tssimul) As ToolStripSeparator
        Return f.ToolStripSeparator1
    End Function
    Friend Shared Function GetBzykl(f As tssimul) As TextBox
        Return f.OrderCycleBox
    End Function
    Friend Shared Function GetBnivControl(f As tssimul) As TextBox
        Return f.OrderLevelBox
    End Function
    Friend Shared Function GetAutomaticCheckBox(f As tssimul) As CheckBox
        Return f.chkAutomatisch
    End Function
    Friend Shared Function GetSumPdLabel(f As tssimul) As Label
        Return f.lblSumPD
    End Function
    Friend Shared Function GetSumPlLabel(f As tssimul) As Label
        Return f.lblSumPL
    End Function
    Friend Shared Function GetPrintImageMenuItem(f As tssimul) As ToolStripMenuItem
        Return f.BildDruckenToolStripMenuItem
    End Function
    Friend Shared Function GetSaveImageMenuItem(f As tssimul) As ToolStripMenuItem
        Return f.BildSpeichernToolStripMenuItem
    End Function
    Friend Shared Function GetCopyImageMenuItem(f As tssimul) As ToolStripMenuItem
        Return f.BildKopierenToolStripMenuItem
    End Function
    Friend Shared Function GetNachfrageMenuItem(f As tssimul) As ToolStripMenuItem
        Return f.NachfrageToolStripMenuItem
    End Function
    Friend Shared Function GetOptionenMenuItem(f As tssimul) As ToolStripMenuItem
        Return f.OptionenToolStripMenuItem
    End Function
    Friend Shared Function GetEndeMenuItem(f As tssimul) As ToolStripMenuItem
        Return f.EndeToolStripMenuItem
    End Function
    Friend Shared Function GetGraphikToolStripMenuItem(f As tssimul) As ToolStripMenuItem
        Return f.GraphikToolStripMenuItem
    End Function
    Friend Shared Function GetEvonDLabel(f As tssimul) As Label
        Return f.lblEvonD
    End Function
    Friend Shared Function GetSigmaDLabel(f As tssimul) As Label
        Return f.lblSigmaD
    End Function
    Friend Shared Function GetCountWbzLabel(f As tssimul) As Label
        Return f.LeadTimeCountLabel
    End Function
    Friend Shared Function GetDemandCountLabel(f As tssimul) As Label
        Return f.lblAnzNachfrage
    End Function
    Friend Shared Function GetOrderCycleLabel(f As tssimul) As Label
        Return f.lblBestellZyklus
    End Function
    Friend Shared Function GetOrderLevelLabel(f As tssimul) As Label
        Return f.lblBestellNiveau
    End Function
    Friend Shared Function GetDelayLabel(f As tssimul) As Label
        Return f.lblVerzoegerung
    End Function
    Friend Shared Function GetLblRDemand(f As tssimul) As Label
        Return f.lblRNachfrage
    End Function
    Friend Shared Function GetLblRAccess(f As tssimul) As Label
        Return f.lblRZugang
    End Function
    Friend Shared Function GetLblRPhysical(f As tssimul) As Label
        Return f.lblRPhysisch
    End Function
    Friend Shared Function GetLblRShortage(f As tssimul) As Label
        Return f.lblRFehlbestand
    End Function
    Friend Shared Function GetLblROrdered(f As tssimul) As Label
        Return f.lblRBestellt
    End Function
    Friend Shared Function GetLblRAvailable(f As tssimul) As Label
        Return f.lblRDisponibel
    End Function
    Friend Shared Function GetLblR2Demand(f As tssimul) As Label
        Return f.lblR2Nachfrage
    End Function
    Friend Shared Function GetLblR2Shortage(f As tssimul) As Label
        Return f.lblR2Fehlmenge
    End Function
    Friend Shared Function GetLblR2Beta(f As tssimul) As Label
        Return f.lblR2beta
    End Function
    Friend Shared Function GetLblR2Aper(f As tssimul) As Label
        Return f.lblR2aper
    End Function
    Friend Shared Function GetLblR2Azyk(f As tssimul) As Label
        Return f.lblR2azyk
    End Function
    Friend Shared Function GetLblR2NetStock(f As tssimul) As Label
        Return f.lblR2NettoBestand
    End Function
#End Region

End Class
End Namespace
