Imports C1.Win.C1FlexGrid

Namespace PMT
''' <summary>
''' Accessors of StochLosHeuristiken. The designer piece and the code name the controls in
''' English; the field list uses the German names. Each such name is a property over the field of the
''' same control, so the designer's assignment fills the field (and its WithEvents wiring).
''' </summary>
Partial Public Class StochLosHeuristiken

#Region "Designer and code names"
    Friend Property CopyMenuItem As ToolStripMenuItem
        Get
            Return KopierenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            KopierenToolStripMenuItem = value
        End Set
    End Property

    Friend Property TeXClipboardMenuItem As ToolStripMenuItem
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

    Friend Property Example4MenuItem As ToolStripMenuItem
        Get
            Return Beispiel4ToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            Beispiel4ToolStripMenuItem = value
        End Set
    End Property

    Friend Property MethodMenuItem As ToolStripMenuItem
        Get
            Return VerfahrenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            VerfahrenToolStripMenuItem = value
        End Set
    End Property

    Friend Property SilverMealMenuItem As ToolStripMenuItem
        Get
            Return SilverMealToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            SilverMealToolStripMenuItem = value
        End Set
    End Property

    Friend Property UnitCostMenuItem As ToolStripMenuItem
        Get
            Return StückkostenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            StückkostenToolStripMenuItem = value
        End Set
    End Property

    Friend Property TotalCostMenuItem As ToolStripMenuItem
        Get
            Return GesamtkostenverfahrenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            GesamtkostenverfahrenToolStripMenuItem = value
        End Set
    End Property

    Friend Property GroffMenuItem As ToolStripMenuItem
        Get
            Return GroffToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            GroffToolStripMenuItem = value
        End Set
    End Property

    Friend Property OptimizeMenuItem As ToolStripMenuItem
        Get
            Return OptimierenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            OptimierenToolStripMenuItem = value
        End Set
    End Property

    Friend Property LogMenuItem As ToolStripMenuItem
        Get
            Return ProtokollToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            ProtokollToolStripMenuItem = value
        End Set
    End Property

    Friend Property LogMenuItem2 As ToolStripMenuItem
        Get
            Return ProtokollToolStripMenuItem1
        End Get
        Set(value As ToolStripMenuItem)
            ProtokollToolStripMenuItem1 = value
        End Set
    End Property

    Friend Property EndMenuItem As ToolStripMenuItem
        Get
            Return EndeToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            EndeToolStripMenuItem = value
        End Set
    End Property

    Friend Property SaveImageWmfMenuItem As ToolStripMenuItem
        Get
            Return BildSpeichernImWMFFormatToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildSpeichernImWMFFormatToolStripMenuItem = value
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

    Friend ReadOnly Property ReplikationenLabel As Label
        Get
            Return lblReplikationen
        End Get
    End Property

    Friend ReadOnly Property StatusLabel As ToolStripStatusLabel
        Get
            Return ToolStripStatusLabel1
        End Get
    End Property

    Friend ReadOnly Property ExitMenuItem As ToolStripMenuItem
        Get
            Return EndeToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property LagerkostenLabel As Label
        Get
            Return lblLagerkosten
        End Get
    End Property

    Friend ReadOnly Property TotalCostToolStripMenuItem As ToolStripMenuItem
        Get
            Return GesamtkostenverfahrenToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property UnitCostToolStripMenuItem As ToolStripMenuItem
        Get
            Return StückkostenToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property LogToolStripMenuItem As ToolStripMenuItem
        Get
            Return ProtokollToolStripMenuItem
        End Get
    End Property

    Friend ReadOnly Property OptimizeToolStripMenuItem As ToolStripMenuItem
        Get
            Return OptimierenToolStripMenuItem
        End Get
    End Property

#End Region

#Region "Accessors"
    Friend Shared Function GetUnitCostMenuItem(f As StochLosHeuristiken) As ToolStripMenuItem
        Return f.StückkostenToolStripMenuItem
    End Function
    Friend Shared Function GetSilverMealMenuItem(f As StochLosHeuristiken) As ToolStripMenuItem
        Return f.SilverMealToolStripMenuItem
    End Function
    Friend Shared Function GetGroffMenuItem(f As StochLosHeuristiken) As ToolStripMenuItem
        Return f.GroffToolStripMenuItem
    End Function
    Friend Shared Function GetTotalCostMenuItem(f As StochLosHeuristiken) As ToolStripMenuItem
        Return f.GesamtkostenverfahrenToolStripMenuItem
    End Function
    Friend Shared Function GetLog2MenuItem(f As StochLosHeuristiken) As ToolStripMenuItem
        Return f.ProtokollToolStripMenuItem1
    End Function
    Friend Shared Function GetFg3(f As StochLosHeuristiken) As C1FlexGrid
        Return f.fg3
    End Function
    Friend Shared Function GetFg1(f As StochLosHeuristiken) As C1FlexGrid
        Return f.fg1
    End Function
    Friend Shared Function GetCVBox(f As StochLosHeuristiken) As TextBox
        Return f.CVBox
    End Function
    Friend Shared Function GetTabControl1(f As StochLosHeuristiken) As TabControl
        Return f.TabControl1
    End Function
    Friend Shared Function GetLblAnzahlPerioden(f As StochLosHeuristiken) As Label
        Return f.lblAnzahlPerioden
    End Function
    Friend Shared Function GetNPbox(f As StochLosHeuristiken) As TextBox
        Return f.NPbox
    End Function
    Friend Shared Function GetBetaziel(f As StochLosHeuristiken) As TextBox
        Return f.betaziel
    End Function
    Friend Shared Function GetStatusLabel(f As StochLosHeuristiken) As ToolStripStatusLabel
        Return f.ToolStripStatusLabel1
    End Function
    Friend Shared Function GetRepBox(f As StochLosHeuristiken) As TextBox
        Return f.RepBox
    End Function
    Friend Shared Function GetFgProt(f As StochLosHeuristiken) As C1FlexGrid
        Return f.fgProt
    End Function
    Friend Shared Function GetLucNenner(f As StochLosHeuristiken) As CheckBox
        Return f.LUCNenner
    End Function
    Friend Shared Function GetButton1(f As StochLosHeuristiken) As Button
        Return f.Button1
    End Function
    Friend Shared Function GetSbox(f As StochLosHeuristiken) As TextBox
        Return f.sbox
    End Function
    Friend Shared Function GetHbox(f As StochLosHeuristiken) As TextBox
        Return f.hbox
    End Function
    Friend Shared Function GetOpenFileDialog(f As StochLosHeuristiken) As OpenFileDialog
        Return f.OpenFileDialog1
    End Function
#End Region

    ''' <summary>A standard normal draw (pomall.N01Gen).</summary>
    Friend Shared Function NextStandardNormal() As Single
        Return pomall.N01Gen()
    End Function

    ''' <summary>The standard normal first-order loss function G(z) (FlexGridHelpers.StandardNormalLoss).</summary>
    Friend Shared Function NormalLoss(z As Double) As Double
        Return Helpers.FlexGridHelpers.StandardNormalLoss(z)
    End Function

    Friend Shared Sub SetupFormControls(target As Object)
        ConfigureFormControls(target)
    End Sub

End Class
End Namespace
