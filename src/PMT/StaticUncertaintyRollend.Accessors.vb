Imports C1.Win.C1FlexGrid

Namespace PMT
''' <summary>
''' Accessors of StaticUncertaintyRollend. The designer piece reaches each control through
''' a numbered setter and a named getter; the code pieces name the two grids in many ways. All of them
''' lead to the field list's controls.
''' </summary>
Partial Public Class StaticUncertaintyRollend

#Region "Designer setters and getters"
    Friend Shared Sub SetSaveDialog(f As StaticUncertaintyRollend, value As SaveFileDialog)
        f.SaveFileDialog1 = value
    End Sub
    Friend Shared Sub SetErrorProvider(f As StaticUncertaintyRollend, value As ErrorProvider)
        f.ErrorProvider1 = value
    End Sub
    Friend Shared Function GetErrorProvider(f As StaticUncertaintyRollend) As ErrorProvider
        Return f.ErrorProvider1
    End Function
    Friend Shared Sub SetImageContextMenu(f As StaticUncertaintyRollend, value As ContextMenuStrip)
        f.ContextMenuStrip2 = value
    End Sub
    Friend Shared Function GetImageContextMenu(f As StaticUncertaintyRollend) As ContextMenuStrip
        Return f.ContextMenuStrip2
    End Function
    Friend Shared Sub SetSaveAsWmfMenuItem(f As StaticUncertaintyRollend, value As ToolStripMenuItem)
        f.BildSpeichernImWMFFormatToolStripMenuItem = value
    End Sub
    Friend Shared Function GetImageMenuItem1(f As StaticUncertaintyRollend) As ToolStripMenuItem
        Return f.BildSpeichernImWMFFormatToolStripMenuItem
    End Function
    Friend Shared Sub SetCopyMenuItem(f As StaticUncertaintyRollend, value As ToolStripMenuItem)
        f.BildKopierenToolStripMenuItem = value
    End Sub
    Friend Shared Function GetImageMenuItem2(f As StaticUncertaintyRollend) As ToolStripMenuItem
        Return f.BildKopierenToolStripMenuItem
    End Function
    Friend Shared Sub SetPrintMenuItem(f As StaticUncertaintyRollend, value As ToolStripMenuItem)
        f.BildDruckenToolStripMenuItem = value
    End Sub
    Friend Shared Function GetImageMenuItem3(f As StaticUncertaintyRollend) As ToolStripMenuItem
        Return f.BildDruckenToolStripMenuItem
    End Function
    Friend Shared Sub SetMainMenuStrip(f As StaticUncertaintyRollend, value As MenuStrip)
        f.MenuStrip1 = value
    End Sub
    Friend Shared Function GetMainMenuStrip(f As StaticUncertaintyRollend) As MenuStrip
        Return f.MenuStrip1
    End Function
    Friend Shared Sub SetMenuItem1(f As StaticUncertaintyRollend, value As ToolStripMenuItem)
        f.DateiToolStripMenuItem = value
    End Sub
    Friend Shared Function GetFirstMenu(f As StaticUncertaintyRollend) As ToolStripMenuItem
        Return f.DateiToolStripMenuItem
    End Function
    Friend Shared Sub SetMenuItem2(f As StaticUncertaintyRollend, value As ToolStripMenuItem)
        f.ÖffnenToolStripMenuItem = value
    End Sub
    Friend Shared Function GetFirstMenuItem1(f As StaticUncertaintyRollend) As ToolStripMenuItem
        Return f.ÖffnenToolStripMenuItem
    End Function
    Friend Shared Sub SetMenuItem3(f As StaticUncertaintyRollend, value As ToolStripMenuItem)
        f.SpeichernToolStripMenuItem = value
    End Sub
    Friend Shared Function GetFirstMenuItem2(f As StaticUncertaintyRollend) As ToolStripMenuItem
        Return f.SpeichernToolStripMenuItem
    End Function
    Friend Shared Sub SetMenuItem4(f As StaticUncertaintyRollend, value As ToolStripMenuItem)
        f.BeispieleToolStripMenuItem = value
    End Sub
    Friend Shared Function GetSecondMenu(f As StaticUncertaintyRollend) As ToolStripMenuItem
        Return f.BeispieleToolStripMenuItem
    End Function
    Friend Shared Sub SetMenuItem5(f As StaticUncertaintyRollend, value As ToolStripMenuItem)
        f.Beispiel1ToolStripMenuItem = value
    End Sub
    Friend Shared Function GetSecondMenuItem1(f As StaticUncertaintyRollend) As ToolStripMenuItem
        Return f.Beispiel1ToolStripMenuItem
    End Function
    Friend Shared Sub SetMenuItem6(f As StaticUncertaintyRollend, value As ToolStripMenuItem)
        f.Beispiel2ToolStripMenuItem = value
    End Sub
    Friend Shared Function GetSecondMenuItem2(f As StaticUncertaintyRollend) As ToolStripMenuItem
        Return f.Beispiel2ToolStripMenuItem
    End Function
    Friend Shared Sub SetMenuItem7(f As StaticUncertaintyRollend, value As ToolStripMenuItem)
        f.Beispiel3ToolStripMenuItem = value
    End Sub
    Friend Shared Function GetSecondMenuItem3(f As StaticUncertaintyRollend) As ToolStripMenuItem
        Return f.Beispiel3ToolStripMenuItem
    End Function
    Friend Shared Sub SetMenuItem8(f As StaticUncertaintyRollend, value As ToolStripMenuItem)
        f.GenerierenToolStripMenuItem = value
    End Sub
    Friend Shared Function GetSecondMenuItem4(f As StaticUncertaintyRollend) As ToolStripMenuItem
        Return f.GenerierenToolStripMenuItem
    End Function
    Friend Shared Sub SetMenuItem9(f As StaticUncertaintyRollend, value As ToolStripMenuItem)
        f.ZeitreihenErzeugenToolStripMenuItem = value
    End Sub
    Friend Shared Function GetSecondMenuItem5(f As StaticUncertaintyRollend) As ToolStripMenuItem
        Return f.ZeitreihenErzeugenToolStripMenuItem
    End Function
    Friend Shared Sub SetMenuItem10(f As StaticUncertaintyRollend, value As ToolStripMenuItem)
        f.OptimierenToolStripMenuItem = value
    End Sub
    Friend Shared Function GetThirdMenu(f As StaticUncertaintyRollend) As ToolStripMenuItem
        Return f.OptimierenToolStripMenuItem
    End Function
    Friend Shared Sub SetMenuItem11(f As StaticUncertaintyRollend, value As ToolStripMenuItem)
        f.EndeToolStripMenuItem = value
    End Sub
    Friend Shared Function GetFourthMenu(f As StaticUncertaintyRollend) As ToolStripMenuItem
        Return f.EndeToolStripMenuItem
    End Function
    Friend Shared Sub SetSecondContextMenu(f As StaticUncertaintyRollend, value As ContextMenuStrip)
        f.ContextMenuStrip1 = value
    End Sub
    Friend Shared Function GetSecondContextMenu(f As StaticUncertaintyRollend) As ContextMenuStrip
        Return f.ContextMenuStrip1
    End Function
    Friend Shared Sub SetContextMenuItem1(f As StaticUncertaintyRollend, value As ToolStripMenuItem)
        f.KopierenToolStripMenuItem = value
    End Sub
    Friend Shared Function GetContextMenuItem1(f As StaticUncertaintyRollend) As ToolStripMenuItem
        Return f.KopierenToolStripMenuItem
    End Function
    Friend Shared Sub SetContextMenuItem2(f As StaticUncertaintyRollend, value As ToolStripMenuItem)
        f.TeXFormatInsClipboardToolStripMenuItem = value
    End Sub
    Friend Shared Function GetContextMenuItem2(f As StaticUncertaintyRollend) As ToolStripMenuItem
        Return f.TeXFormatInsClipboardToolStripMenuItem
    End Function
    Friend Shared Sub SetContextMenuItem3(f As StaticUncertaintyRollend, value As ToolStripMenuItem)
        f.ExcelDateiSpeichernToolStripMenuItem = value
    End Sub
    Friend Shared Function GetContextMenuItem3(f As StaticUncertaintyRollend) As ToolStripMenuItem
        Return f.ExcelDateiSpeichernToolStripMenuItem
    End Function
    Friend Shared Sub SetContextMenuItem4(f As StaticUncertaintyRollend, value As ToolStripMenuItem)
        f.DruckenToolStripMenuItem = value
    End Sub
    Friend Shared Function GetContextMenuItem4(f As StaticUncertaintyRollend) As ToolStripMenuItem
        Return f.DruckenToolStripMenuItem
    End Function
    Friend Shared Sub SetSizer(f As StaticUncertaintyRollend, value As C1.Win.C1Sizer.C1Sizer)
        f.C1Sizer1 = value
    End Sub
    Friend Shared Function GetSizer(f As StaticUncertaintyRollend) As C1.Win.C1Sizer.C1Sizer
        Return f.C1Sizer1
    End Function
    Friend Shared Sub SetTablePanel(f As StaticUncertaintyRollend, value As TableLayoutPanel)
        f.TableLayoutPanel1 = value
    End Sub
    Friend Shared Function GetTablePanel(f As StaticUncertaintyRollend) As TableLayoutPanel
        Return f.TableLayoutPanel1
    End Function
    Friend Shared Sub SetLabel1(f As StaticUncertaintyRollend, value As Label)
        f.lblTBStart = value
    End Sub
    Friend Shared Function GetTbStartLabel(f As StaticUncertaintyRollend) As Label
        Return f.lblTBStart
    End Function
    Friend Shared Sub SetTextBox1(f As StaticUncertaintyRollend, value As TextBox)
        f.CVBox = value
    End Sub
    Friend Shared Function GetCvBox(f As StaticUncertaintyRollend) As TextBox
        Return f.CVBox
    End Function
    Friend Shared Sub SetLabel2(f As StaticUncertaintyRollend, value As Label)
        f.CvLabel = value
    End Sub
    Friend Shared Function GetCvLabel(f As StaticUncertaintyRollend) As Label
        Return f.CvLabel
    End Function
    Friend Shared Sub SetLabel3(f As StaticUncertaintyRollend, value As Label)
        f.lblAnzahlPerioden = value
    End Sub
    Friend Shared Function GetPeriodCountLabel(f As StaticUncertaintyRollend) As Label
        Return f.lblAnzahlPerioden
    End Function
    Friend Shared Sub SetTextBox2(f As StaticUncertaintyRollend, value As TextBox)
        f.NPbox = value
    End Sub
    Friend Shared Function GetNpBox(f As StaticUncertaintyRollend) As TextBox
        Return f.NPbox
    End Function
    Friend Shared Sub SetTextBox3(f As StaticUncertaintyRollend, value As TextBox)
        f.SInput = value
    End Sub
    Friend Shared Function GetSBox(f As StaticUncertaintyRollend) As TextBox
        Return f.SInput
    End Function
    Friend Shared Sub SetLabel4(f As StaticUncertaintyRollend, value As Label)
        f.lblRuestkosten = value
    End Sub
    Friend Shared Function GetSetupCostLabel(f As StaticUncertaintyRollend) As Label
        Return f.lblRuestkosten
    End Function
    Friend Shared Sub SetLabel5(f As StaticUncertaintyRollend, value As Label)
        f.lblServicegrad = value
    End Sub
    Friend Shared Function GetServiceLevelLabel(f As StaticUncertaintyRollend) As Label
        Return f.lblServicegrad
    End Function
    Friend Shared Sub SetTextBox4(f As StaticUncertaintyRollend, value As TextBox)
        f.betaziel = value
    End Sub
    Friend Shared Function GetBetaTarget(f As StaticUncertaintyRollend) As TextBox
        Return f.betaziel
    End Function
    Friend Shared Sub SetLabel6(f As StaticUncertaintyRollend, value As Label)
        f.lblLagerkosten = value
    End Sub
    Friend Shared Function GetHoldingCostLabel(f As StaticUncertaintyRollend) As Label
        Return f.lblLagerkosten
    End Function
    Friend Shared Sub SetTextBox5(f As StaticUncertaintyRollend, value As TextBox)
        f.HInput = value
    End Sub
    Friend Shared Function GetHBox(f As StaticUncertaintyRollend) As TextBox
        Return f.HInput
    End Function
    Friend Shared Sub SetFirstButton(f As StaticUncertaintyRollend, value As Button)
        f.Button1 = value
    End Sub
    Friend Shared Function GetFirstButton(f As StaticUncertaintyRollend) As Button
        Return f.Button1
    End Function
    Friend Shared Sub SetTextBox6(f As StaticUncertaintyRollend, value As TextBox)
        f.tbStart = value
    End Sub
    Friend Shared Function GetTbStart(f As StaticUncertaintyRollend) As TextBox
        Return f.tbStart
    End Function
    Friend Shared Sub SetTextBox7(f As StaticUncertaintyRollend, value As TextBox)
        f.tbEnde = value
    End Sub
    Friend Shared Function GetTbEnde(f As StaticUncertaintyRollend) As TextBox
        Return f.tbEnde
    End Function
    Friend Shared Sub SetLabel7(f As StaticUncertaintyRollend, value As Label)
        f.lblTBEnde = value
    End Sub
    Friend Shared Function GetTbEndeLabel(f As StaticUncertaintyRollend) As Label
        Return f.lblTBEnde
    End Function
    Friend Shared Sub SetTextBox8(f As StaticUncertaintyRollend, value As TextBox)
        f.In0Box = value
    End Sub
    Friend Shared Function GetIn0Box(f As StaticUncertaintyRollend) As TextBox
        Return f.In0Box
    End Function
    Friend Shared Sub SetLabel8(f As StaticUncertaintyRollend, value As Label)
        f.lblAnfangsbestand = value
    End Sub
    Friend Shared Function GetOpeningStockLabel(f As StaticUncertaintyRollend) As Label
        Return f.lblAnfangsbestand
    End Function
    Friend Shared Sub SetTextBox9(f As StaticUncertaintyRollend, value As TextBox)
        f.RepBox = value
    End Sub
    Friend Shared Function GetRepBox(f As StaticUncertaintyRollend) As TextBox
        Return f.RepBox
    End Function
    Friend Shared Sub SetLabel9(f As StaticUncertaintyRollend, value As Label)
        f.lblReplikationen = value
    End Sub
    Friend Shared Function GetReplicationsLabel(f As StaticUncertaintyRollend) As Label
        Return f.lblReplikationen
    End Function
    Friend Shared Sub SetTabControl(f As StaticUncertaintyRollend, value As TabControl)
        f.TabControl1 = value
    End Sub
    Friend Shared Function GetTabControl(f As StaticUncertaintyRollend) As TabControl
        Return f.TabControl1
    End Function
    Friend Shared Sub SetTabPage1(f As StaticUncertaintyRollend, value As TabPage)
        f.TabPage1 = value
    End Sub
    Friend Shared Function GetFirstTabPage(f As StaticUncertaintyRollend) As TabPage
        Return f.TabPage1
    End Function
    Friend Shared Sub SetGrid1(f As StaticUncertaintyRollend, value As C1FlexGrid)
        f.PrimaryGrid = value
    End Sub
    Friend Shared Function GetFirstGrid(f As StaticUncertaintyRollend) As C1FlexGrid
        Return f.PrimaryGrid
    End Function
    Friend Shared Sub SetTabPage2(f As StaticUncertaintyRollend, value As TabPage)
        f.TabPage4 = value
    End Sub
    Friend Shared Function GetSecondTabPage(f As StaticUncertaintyRollend) As TabPage
        Return f.TabPage4
    End Function
    Friend Shared Sub SetGrid2(f As StaticUncertaintyRollend, value As C1FlexGrid)
        f.SecondaryGrid = value
    End Sub
    Friend Shared Function GetSecondGrid(f As StaticUncertaintyRollend) As C1FlexGrid
        Return f.SecondaryGrid
    End Function
    Friend Shared Sub SetOpenDialog(f As StaticUncertaintyRollend, value As OpenFileDialog)
        f.OpenFileDialog1 = value
    End Sub
    Friend Shared Sub SetStatusLabel(f As StaticUncertaintyRollend, value As ToolStripStatusLabel)
        f.ToolStripStatusLabel1 = value
    End Sub
    Friend Shared Function GetStatusLabel(f As StaticUncertaintyRollend) As ToolStripStatusLabel
        Return f.ToolStripStatusLabel1
    End Function
    Friend Shared Sub SetProgressBar(f As StaticUncertaintyRollend, value As ToolStripProgressBar)
        f.ToolStripProgressBar1 = value
    End Sub
    Friend Shared Function GetProgressBar(f As StaticUncertaintyRollend) As ToolStripProgressBar
        Return f.ToolStripProgressBar1
    End Function
    Friend Shared Sub SetStatusStrip(f As StaticUncertaintyRollend, value As StatusStrip)
        f.StatusStrip1 = value
    End Sub
    Friend Shared Function GetStatusStrip(f As StaticUncertaintyRollend) As StatusStrip
        Return f.StatusStrip1
    End Function
#End Region

#Region "The grids' other names"
    Friend ReadOnly Property PeriodGrid As C1FlexGrid
        Get
            Return PrimaryGrid
        End Get
    End Property

    Friend ReadOnly Property FG As C1FlexGrid
        Get
            Return PrimaryGrid
        End Get
    End Property

    Friend ReadOnly Property ParameterGrid As C1FlexGrid
        Get
            Return PrimaryGrid
        End Get
    End Property

    Friend ReadOnly Property FGrid2 As C1FlexGrid
        Get
            Return PrimaryGrid
        End Get
    End Property

    Friend ReadOnly Property C1FlexGrid1 As C1FlexGrid
        Get
            Return PrimaryGrid
        End Get
    End Property

    Friend ReadOnly Property C1FlexGridStaticDispositiveEntscheidungRollend As C1FlexGrid
        Get
            Return PrimaryGrid
        End Get
    End Property

    Friend ReadOnly Property FG_uncertaintyInput As C1FlexGrid
        Get
            Return PrimaryGrid
        End Get
    End Property

    Friend ReadOnly Property DemandGrid As C1FlexGrid
        Get
            Return PrimaryGrid
        End Get
    End Property

    Friend ReadOnly Property ResultGrid As C1FlexGrid
        Get
            Return SecondaryGrid
        End Get
    End Property

    Friend ReadOnly Property GrdFlxRes As C1FlexGrid
        Get
            Return PrimaryGrid
        End Get
    End Property

    Friend ReadOnly Property SummaryGrid As C1FlexGrid
        Get
            Return SecondaryGrid
        End Get
    End Property

    Friend ReadOnly Property FGrid6 As C1FlexGrid
        Get
            Return SecondaryGrid
        End Get
    End Property

    Friend ReadOnly Property C1FlexGrid2 As C1FlexGrid
        Get
            Return SecondaryGrid
        End Get
    End Property

    Friend ReadOnly Property FG_uncertaintyOutput As C1FlexGrid
        Get
            Return SecondaryGrid
        End Get
    End Property

    Friend ReadOnly Property FG1 As C1FlexGrid
        Get
            Return SecondaryGrid
        End Get
    End Property

    Friend ReadOnly Property GrdLevRes As C1FlexGrid
        Get
            Return SecondaryGrid
        End Get
    End Property

#End Region

#Region "Code names"
    Friend ReadOnly Property ToolStripMenuItem2 As ToolStripMenuItem
        Get
            Return EndeToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property ToolStripMenuItem3 As ToolStripMenuItem
        Get
            Return BeispieleToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property ToolStripMenuItem4 As ToolStripMenuItem
        Get
            Return Beispiel1ToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property ToolStripMenuItem5 As ToolStripMenuItem
        Get
            Return Beispiel2ToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property ToolStripMenuItem6 As ToolStripMenuItem
        Get
            Return Beispiel3ToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property ToolStripMenuItem7 As ToolStripMenuItem
        Get
            Return DateiToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property ToolStripMenuItem8 As ToolStripMenuItem
        Get
            Return ÖffnenToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property ToolStripMenuItem9 As ToolStripMenuItem
        Get
            Return SpeichernToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property ToolStripMenuItem10 As ToolStripMenuItem
        Get
            Return OptimierenToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property ToolStripMenuItem11 As ToolStripMenuItem
        Get
            Return KopierenToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property ToolStripMenuItem12 As ToolStripMenuItem
        Get
            Return TeXFormatInsClipboardToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property ToolStripMenuItem13 As ToolStripMenuItem
        Get
            Return ExcelDateiSpeichernToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property ToolStripMenuItem14 As ToolStripMenuItem
        Get
            Return DruckenToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property StatusLabel As ToolStripStatusLabel
        Get
            Return ToolStripStatusLabel1
        End Get
    End Property

    Friend ReadOnly Property ServiceLevelLabel As Label
        Get
            Return lblServicegrad
        End Get
    End Property

    Friend ReadOnly Property SetupCostLabel As Label
        Get
            Return lblRuestkosten
        End Get
    End Property

    Friend ReadOnly Property HoldingCostLabel As Label
        Get
            Return lblLagerkosten
        End Get
    End Property

    Friend ReadOnly Property ReplicationsLabel As Label
        Get
            Return lblReplikationen
        End Get
    End Property

    Friend ReadOnly Property FirstButton As Button
        Get
            Return Button1
        End Get
    End Property

    Friend ReadOnly Property StatusProgressBar As ToolStripProgressBar
        Get
            Return ToolStripProgressBar1
        End Get
    End Property

    Friend ReadOnly Property StatusStripMain As StatusStrip
        Get
            Return StatusStrip1
        End Get
    End Property

    Friend ReadOnly Property BetaTarget As TextBox
        Get
            Return betaziel
        End Get
    End Property

    Friend ReadOnly Property SBox As TextBox
        Get
            Return SInput
        End Get
    End Property

    Friend ReadOnly Property HBox As TextBox
        Get
            Return HInput
        End Get
    End Property

    Friend ReadOnly Property OpeningStockLabel As Label
        Get
            Return lblAnfangsbestand
        End Get
    End Property

    Friend ReadOnly Property PeriodCountLabel As Label
        Get
            Return lblAnzahlPerioden
        End Get
    End Property

    Friend ReadOnly Property TabControlMainStep As TabControl
        Get
            Return TabControl1
        End Get
    End Property

    Friend ReadOnly Property ScenarioTabs As TabControl
        Get
            Return TabControl1
        End Get
    End Property

    Friend ReadOnly Property DialogSaveXML As SaveFileDialog
        Get
            Return SaveFileDialog1
        End Get
    End Property

    Friend ReadOnly Property TB_Start As TextBox
        Get
            Return tbStart
        End Get
    End Property

    Friend ReadOnly Property TB_Ende As TextBox
        Get
            Return tbEnde
        End Get
    End Property

    Friend ReadOnly Property VAOpenFileDlg As OpenFileDialog
        Get
            Return OpenFileDialog1
        End Get
    End Property

    Friend ReadOnly Property ToolStripMenuItem1 As ToolStripMenuItem
        Get
            Return GenerierenToolStripMenuItem
        End Get
    End Property

    Friend Shared Function GetDataGrid(f As StaticUncertaintyRollend) As C1FlexGrid
        Return f.PrimaryGrid
    End Function
    Friend Shared Function GetResultGrid(f As StaticUncertaintyRollend) As C1FlexGrid
        Return f.SecondaryGrid
    End Function
    Friend Shared Function GetGrid(f As StaticUncertaintyRollend) As C1FlexGrid
        Return f.PrimaryGrid
    End Function
    Friend Shared Function GetChartPanel(f As StaticUncertaintyRollend) As StatusStrip
        Return f.StatusStrip1
    End Function
    Friend Shared Function GetGridContextMenu(f As StaticUncertaintyRollend) As ContextMenuStrip
        Return f.ContextMenuStrip1
    End Function
#End Region

    ''' <summary>The designer's menu texts (the module's SetItemText sets AddFlow items).</summary>
    Friend Shared Sub SetItemText(item As Object, text As Object)
        DirectCast(item, ToolStripItem).Text = CStr(text)
    End Sub

    ''' <summary>A standard normal draw (pomall.N01Gen).</summary>
    Friend Shared Function DrawStandardNormal() As Single
        Return pomall.N01Gen()
    End Function

    ''' <summary>The standard normal first-order loss function G(z) (FlexGridHelpers.StandardNormalLoss).</summary>
    Friend Shared Function NormalLoss(z As Double) As Double
        Return Helpers.FlexGridHelpers.StandardNormalLoss(z)
    End Function

End Class
End Namespace
