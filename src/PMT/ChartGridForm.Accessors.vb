Namespace PMT
''' <summary>
''' Accessors of ChartGridForm (capacity load factors). The designer piece creates the
''' controls under new names (MainMenu, NetPriceBox, ItemGrid…); the older field list and the code
''' use the German ones (NPBox, list1…). JoinDesignerNames points each older field at the control
''' the designer made, so both names reach the same control.
''' </summary>
Partial Public Class ChartGridForm

    Private Sub JoinDesignerNames()
        MenuStrip1 = MainMenu
        EndeToolStripMenuItem = EndMenuItem
        C1Sizer1 = GridSizer
        C1Sizer2 = ChartSizer
        TableLayoutPanel1 = MainLayoutPanel
        NPBox = NetPriceBox
        NTBox = NetTotalBox
        NJBox = YearBox
        lblAnzahlProdukte = ProductCountLabel
        SaveFileDialog1 = SaveDialog
        BildSpeichernToolStripMenuItem = SaveImageMenuItem
        BildKopierenToolStripMenuItem = CopyImageMenuItem
        BildDruckenToolStripMenuItem = PrintImageMenuItem
        KopierenToolStripMenuItem = CopyMenuItem
        TeXFormatInsClipboardToolStripMenuItem = TeXFormatMenuItem
        ExcelDateiSpeichernToolStripMenuItem = ExcelExportMenuItem
        DruckenToolStripMenuItem = PrintMenuItem
        list1 = PreviewGrid
        FormatGrid = FormatGrid2
        ergeb = ResultGrid
        PrintGrid = ItemGrid
    End Sub

    Friend ReadOnly Property grdExcel2 As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return ResultGrid
        End Get
    End Property

    Friend ReadOnly Property grdExcel9 As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return ItemGrid
        End Get
    End Property

    Friend WithEvents ToolTip1 As New ToolTip()

    ''' <summary>Places and sizes the form as the program does (pomall.Zentrier).</summary>
    Private Sub CenterForm()
        PMT.pomall.Zentrier(Me)
    End Sub

    Private Sub OnHelpClick(sender As Object, e As EventArgs)
        HilfeAufrufen()
    End Sub


End Class
End Namespace
