Namespace PMT
''' <summary>
''' Accessors of ChartGridForm2. The designer piece and the code pieces name the form's controls
''' differently from its field list; each other name is a property over the field of the same
''' control, so the designer's assignment fills the field (and its WithEvents wiring).
''' </summary>
Partial Public Class ChartGridForm2

    Friend Property ErrProvider As System.Windows.Forms.ErrorProvider
        Get
            Return ErrorProvider1
        End Get
        Set(value As System.Windows.Forms.ErrorProvider)
            ErrorProvider1 = value
        End Set
    End Property

    Friend Property EndMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return EndeToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            EndeToolStripMenuItem = value
        End Set
    End Property

    Friend Property ProdRateLabel As System.Windows.Forms.Label
        Get
            Return lblProdRate
        End Get
        Set(value As System.Windows.Forms.Label)
            lblProdRate = value
        End Set
    End Property

    Friend Property ProdRateBox As System.Windows.Forms.TextBox
        Get
            Return QuantityBox
        End Get
        Set(value As System.Windows.Forms.TextBox)
            QuantityBox = value
        End Set
    End Property

    Friend Property RuestzeitBox As System.Windows.Forms.TextBox
        Get
            Return txtRuestzeit
        End Get
        Set(value As System.Windows.Forms.TextBox)
            txtRuestzeit = value
        End Set
    End Property

    Friend Property LosgroesseBox As System.Windows.Forms.TextBox
        Get
            Return txtLosgroesse
        End Get
        Set(value As System.Windows.Forms.TextBox)
            txtLosgroesse = value
        End Set
    End Property

    Friend Property BildSpeichernMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return BildSpeichernToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            BildSpeichernToolStripMenuItem = value
        End Set
    End Property

    Friend Property BildKopierenMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return BildKopierenToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            BildKopierenToolStripMenuItem = value
        End Set
    End Property

    Friend Property BildDruckenMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return BildDruckenToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            BildDruckenToolStripMenuItem = value
        End Set
    End Property

    Friend Property KopierenMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return KopierenToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            KopierenToolStripMenuItem = value
        End Set
    End Property

    Friend Property TeXFormatInsClipboardMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return TeXFormatInsClipboardToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            TeXFormatInsClipboardToolStripMenuItem = value
        End Set
    End Property

    Friend Property ExcelDateiSpeichernMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return ExcelDateiSpeichernToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            ExcelDateiSpeichernToolStripMenuItem = value
        End Set
    End Property

    Friend Property DruckenMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return DruckenToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            DruckenToolStripMenuItem = value
        End Set
    End Property


#Region "Accessors"
    Friend Shared Function GetList2(f As ChartGridForm2) As C1.Win.C1FlexGrid.C1FlexGrid
        Return f.list2
    End Function

    ''' <summary>The production rate P.</summary>
    Friend Shared Function GetQuantityBox(f As ChartGridForm2) As TextBox
        Return f.QuantityBox
    End Function

    ''' <summary>The demand rate.</summary>
    Friend Shared Function GetBedarf(f As ChartGridForm2) As TextBox
        Return f.Bedarf
    End Function

    Friend Shared Function GetRuestzeitBox(f As ChartGridForm2) As TextBox
        Return f.txtRuestzeit
    End Function

    Friend Shared Function GetLosgroesseBox(f As ChartGridForm2) As TextBox
        Return f.txtLosgroesse
    End Function

    Friend Shared Function GetFlexChart(f As ChartGridForm2) As C1.Win.Chart.FlexChart
        Return f.FlexChart1
    End Function

    Friend Shared Function GetTableLayoutPanel(f As ChartGridForm2) As TableLayoutPanel
        Return f.TableLayoutPanel1
    End Function

    Friend Shared Function GetMenuStrip(f As ChartGridForm2) As MenuStrip
        Return f.MenuStrip1
    End Function

    Friend Shared Function GetContextMenuStrip1(f As ChartGridForm2) As ContextMenuStrip
        Return f.ContextMenuStrip1
    End Function

    ''' <summary>The chart's menu (save, copy, print picture).</summary>
    Friend Shared Function GetContextMenu(f As ChartGridForm2) As ContextMenuStrip
        Return f.ContextMenuStrip2
    End Function

    Friend Shared Function GetC1Sizer(f As ChartGridForm2) As C1.Win.C1Sizer.C1Sizer
        Return f.C1Sizer1
    End Function

    Friend Shared Function GetButton1(f As ChartGridForm2) As Button
        Return f.Button1
    End Function
#End Region

End Class
End Namespace
