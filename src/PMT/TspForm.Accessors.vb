Namespace PMT
Partial Public Class TspForm

    ' The pieces name the form's controls in several ways; each name points at its field in
    ' PMT/TspForm.Layout.Designer.vb.
    Friend Property BeispieleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return ExampleMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            ExampleMenuItem = value
        End Set
    End Property
    Friend Property NBBox As System.Windows.Forms.TextBox
        Get
            Return NbTextBox
        End Get
        Set(value As System.Windows.Forms.TextBox)
            NbTextBox = value
        End Set
    End Property
    Friend Property lblAnzahlAuftraege As System.Windows.Forms.Label
        Get
            Return OrderCountLabel
        End Get
        Set(value As System.Windows.Forms.Label)
            OrderCountLabel = value
        End Set
    End Property
    Friend Property glsys As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return SystemGrid
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            SystemGrid = value
        End Set
    End Property
    Friend Property Beispiel1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return ExampleOneMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            ExampleOneMenuItem = value
        End Set
    End Property
    Friend Property Beispiel2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return ExampleTwoMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            ExampleTwoMenuItem = value
        End Set
    End Property
    Friend Property Beispiel3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return ExampleThreeMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            ExampleThreeMenuItem = value
        End Set
    End Property
    Friend Property OptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return OptionsMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            OptionsMenuItem = value
        End Set
    End Property
    Friend Property EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return EndMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            EndMenuItem = value
        End Set
    End Property
    Friend Property ClothestInsertionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return ClosestInsertionMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            ClosestInsertionMenuItem = value
        End Set
    End Property
    Friend Property FarthestInsertionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return FarthestInsertionMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            FarthestInsertionMenuItem = value
        End Set
    End Property
    Friend Property AddflowSpeichernImWMFFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return AddFlowSaveImageMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            AddFlowSaveImageMenuItem = value
        End Set
    End Property
    Friend Property AddflowKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return AddFlowCopyMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            AddFlowCopyMenuItem = value
        End Set
    End Property
    Friend Property AddflowDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return AddFlowPrintMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            AddFlowPrintMenuItem = value
        End Set
    End Property
    Friend Property list2 As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return ListGrid
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            ListGrid = value
        End Set
    End Property
    Friend Property NABox As System.Windows.Forms.TextBox
        Get
            Return NaTextBox
        End Get
        Set(value As System.Windows.Forms.TextBox)
            NaTextBox = value
        End Set
    End Property
    Friend Property KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return CopyMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            CopyMenuItem = value
        End Set
    End Property
    Friend Property TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return TexClipboardMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            TexClipboardMenuItem = value
        End Set
    End Property
    Friend Property ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return ExcelSaveMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            ExcelSaveMenuItem = value
        End Set
    End Property
    Friend Property DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return PrintMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            PrintMenuItem = value
        End Set
    End Property
    Friend Property AddFlowSVGToolstripmenuitem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return AddFlowSvgMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            AddFlowSvgMenuItem = value
        End Set
    End Property
    Friend Property ChartSumme As Lassalle.Flow.AddFlow
        Get
            Return AddFlow1
        End Get
        Set(value As Lassalle.Flow.AddFlow)
            AddFlow1 = value
        End Set
    End Property
    Friend Property ButtonOne As System.Windows.Forms.Button
        Get
            Return Button1
        End Get
        Set(value As System.Windows.Forms.Button)
            Button1 = value
        End Set
    End Property
    Friend Shared Function GetListGrid(f As TspForm) As C1.Win.C1FlexGrid.C1FlexGrid
        Return f.ListGrid
    End Function
    Friend Shared Function GetSystemGrid(f As TspForm) As C1.Win.C1FlexGrid.C1FlexGrid
        Return f.SystemGrid
    End Function
    Friend Shared Function GetContextMenuStrip(f As TspForm) As System.Windows.Forms.ContextMenuStrip
        Return f.ContextMenuStrip1
    End Function
    Friend Shared Function GetAddFlow(f As TspForm) As Lassalle.Flow.AddFlow
        Return f.AddFlow1
    End Function
    Friend Shared Function GetErrorProvider1(f As TspForm) As System.Windows.Forms.ErrorProvider
        Return f.ErrorProvider1
    End Function
    Friend Shared Function GetOrderCountLabel(f As TspForm) As System.Windows.Forms.Label
        Return f.OrderCountLabel
    End Function

    Friend Shared Sub CopyGridAsTex(grid As Object, rows As Integer, cols As Integer)
        PMT.pomall.fgKopierenTex(grid, rows, cols)
    End Sub
    Friend Shared Sub SaveGridAsExcel(grid As Object, title As Object)
        PMT.pomall.fgAlsExcelSpeichern(grid, title)
    End Sub
    Friend Shared Sub PrintGrid(grid As Object, title As Object)
        PMT.pomall.fgDrucken(grid, title)
    End Sub
    ' The drawing as an enhanced metafile on the clipboard (the window handle is the owner).
    Friend Shared Sub CopyMetafileToClipboard(owner As IntPtr, mf As System.Drawing.Imaging.Metafile)
        Clipboard.SetData(DataFormats.EnhancedMetafile, mf)
    End Sub
    Friend Shared Function GetItemDrawColor(item As Lassalle.Flow.Item) As Color
        Return item.DrawColor
    End Function
    Friend Shared Function GetItemFillColor(item As Lassalle.Flow.Item) As Color
        Return item.FillColor
    End Function
    Friend Shared Function GetFlowExtent(flow As Lassalle.Flow.AddFlow) As SizeF
        Return flow.Extent
    End Function
    Friend Shared Function GetResourceText(key As Integer) As Object
        Return StringResources.IndexLookup.GetString(key)
    End Function
    Friend Shared Function StrPrT1(key As Integer) As String
        Return CStr(StringResources.IndexLookup.GetString(key))
    End Function

End Class
End Namespace
