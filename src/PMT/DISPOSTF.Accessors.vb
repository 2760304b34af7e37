Namespace PMT
''' <summary>
''' Accessors of DISPOSTF (MRP by low-level codes). The designer piece
''' (PMT/DISPOSTF.Layout.Designer.vb) creates the controls under English names (GlsysGrid,
''' LosgroessenMenuItem…); the older field list (PMT/DISPOSTF.Designer.vb) and the code use German
''' and other names. JoinDesignerNames points each older field at the control the designer made; the
''' names no piece declares are properties over the designer's fields.
''' </summary>
Partial Public Class DISPOSTF

    Private Sub JoinDesignerNames()
        GozintographToolStripMenuItem = GozintographMenuItem
        BeispieleToolStripMenuItem = BeispieleMenuItem
        LosgrößenToolStripMenuItem = LosgroessenMenuItem
        EndeToolStripMenuItem = EndeMenuItem
        LotforLotToolStripMenuItem = LotForLotMenuItem
        SilverMealVerfahrenToolStripMenuItem = SilverMealMenuItem
        FesteReichweiteToolStripMenuItem = FesteReichweiteMenuItem
        WagnerWhitinVerfahrenToolStripMenuItem = WagnerWhitinMenuItem
        FesteLosgrößeToolStripMenuItem = FesteLosgroesseMenuItem
        lblAnzahlPerioden = PeriodCountLabel
        Beispiel1ToolStripMenuItem = Beispiel1MenuItem
        Beispiel2ToolStripMenuItem = Beispiel2MenuItem
        Beispiel3ToolStripMenuItem = Beispiel3MenuItem
        DateiToolStripMenuItem = DateiMenuItem
        ÖffnenToolStripMenuItem = OeffnenMenuItem
        SpeichernToolStripMenuItem = SpeichernMenuItem
        list1 = List1Grid
        list2 = List2Grid
        ergeb = ErgebGrid
        glsys = GlsysGrid
        textbreite = TextBreiteLabel
        chkInteraktiv = InteraktivCheckBox
        ContextMenuStrip3 = AddFlowContextMenuStrip
        AddflowSpeichernImWMFFormatToolStripMenuItem = AddFlowSaveMenuItem
        AddflowKopierenToolStripMenuItem = AddFlowCopyMenuItem
        AddflowDruckenToolStripMenuItem = AddFlowPrintMenuItem
        BildSpeichernToolStripMenuItem = BildSaveMenuItem
        BildKopierenToolStripMenuItem = BildCopyMenuItem
        BildDruckenToolStripMenuItem = BildPrintMenuItem
        KopierenToolStripMenuItem = CopyMenuItem
        TeXFormatInsClipboardToolStripMenuItem = TeXFormatClipboardMenuItem
        ExcelDateiSpeichernToolStripMenuItem = ExcelSaveMenuItem
        DruckenToolStripMenuItem = PrintMenuItem
        AddFlowSVGToolstripmenuitem = AddFlowSvgMenuItem
    End Sub

    ''' <summary>A menu entry the code hides at start; no designer piece makes it.</summary>
    Friend WithEvents ExtraToolStripMenuItem As New ToolStripMenuItem()

#Region "Code names"
    Friend Property ActionButton As Button
        Get
            Return Button1
        End Get
        Set(value As Button)
            Button1 = value
        End Set
    End Property

    Friend Property Flex2 As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return GlsysGrid
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            GlsysGrid = value
        End Set
    End Property

    Friend Property FlexErgebnis As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return ErgebGrid
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            ErgebGrid = value
        End Set
    End Property

    Friend Property LotSizesToolStripMenuItem As ToolStripMenuItem
        Get
            Return LosgroessenMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            LosgroessenMenuItem = value
        End Set
    End Property

    Friend Property mnuItem As ToolStripMenuItem
        Get
            Return LosgroessenMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            LosgroessenMenuItem = value
        End Set
    End Property

    Friend Property mnuItemSplitter As ToolStripMenuItem
        Get
            Return FesteLosgroesseMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            FesteLosgroesseMenuItem = value
        End Set
    End Property

    Friend Property WagnerWhitinToolStripMenuItem As ToolStripMenuItem
        Get
            Return WagnerWhitinMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            WagnerWhitinMenuItem = value
        End Set
    End Property

    Friend Property SilverMealToolStripMenuItem As ToolStripMenuItem
        Get
            Return SilverMealMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            SilverMealMenuItem = value
        End Set
    End Property

    Friend Property FixedRangeToolStripMenuItem As ToolStripMenuItem
        Get
            Return FesteReichweiteMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            FesteReichweiteMenuItem = value
        End Set
    End Property

    Friend Property AddFlowPrintToolStripMenuItem As ToolStripMenuItem
        Get
            Return AddFlowPrintMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            AddFlowPrintMenuItem = value
        End Set
    End Property

    Friend Property AddFlowSaveToolStripMenuItem As ToolStripMenuItem
        Get
            Return AddFlowSaveMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            AddFlowSaveMenuItem = value
        End Set
    End Property

    Friend Property BildCopyToolStripMenuItem As ToolStripMenuItem
        Get
            Return BildCopyMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildCopyMenuItem = value
        End Set
    End Property

    Friend Property BildPrintToolStripMenuItem As ToolStripMenuItem
        Get
            Return BildPrintMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildPrintMenuItem = value
        End Set
    End Property

    Friend Property BildSaveToolStripMenuItem As ToolStripMenuItem
        Get
            Return BildSaveMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildSaveMenuItem = value
        End Set
    End Property

    Friend Property CopyToolStripMenuItem As ToolStripMenuItem
        Get
            Return CopyMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            CopyMenuItem = value
        End Set
    End Property

    Friend Property ExcelSaveToolStripMenuItem As ToolStripMenuItem
        Get
            Return ExcelSaveMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            ExcelSaveMenuItem = value
        End Set
    End Property

    Friend Property PrintToolStripMenuItem As ToolStripMenuItem
        Get
            Return PrintMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            PrintMenuItem = value
        End Set
    End Property

    Friend Property TeXFormatClipboardToolStripMenuItem As ToolStripMenuItem
        Get
            Return TeXFormatClipboardMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            TeXFormatClipboardMenuItem = value
        End Set
    End Property

#End Region

#Region "Accessors"
    Friend Function GetContextMenuStrip3() As ContextMenuStrip
        Return AddFlowContextMenuStrip
    End Function

    Friend Sub SetContextMenuStrip3(ByVal value As ContextMenuStrip)
        AddFlowContextMenuStrip = value
    End Sub

    Friend Function GetErrorProvider1() As ErrorProvider
        Return ErrorProvider1
    End Function

    Friend Shared Function GetActionButton(ByVal form As Object) As Object
        Return DirectCast(form, DISPOSTF).Button1
    End Function

    Friend Shared Function GetNpBox(ByVal form As Object) As Object
        Return DirectCast(form, DISPOSTF).NpBox
    End Function

    Friend Shared Function GetAddFlow1(ByVal form As Object) As Object
        Return DirectCast(form, DISPOSTF).AddFlow1
    End Function
#End Region

    ''' <summary>In this screen the pieces pass their Long tables, not grids.</summary>
    Friend Shared Sub SetCellValue(ByVal table As Object, ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
        table(row, col) = value
    End Sub

    Friend Shared Function GetCellValue(ByVal table As Object, ByVal row As Integer, ByVal col As Integer) As Object
        Return table(row, col)
    End Function
End Class
End Namespace
