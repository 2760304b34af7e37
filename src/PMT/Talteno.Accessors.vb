Namespace PMT
''' <summary>
''' Accessors of Talteno (MRP by linear equations). The designer piece creates the
''' controls under new names (SystemGrid, AddFlow…), the code reaches them under several older ones
''' (glsys, F1Parameter, C1FlexGridSystem…): each other name is a property over the field in
''' Talteno.Designer.vb, so the designer's assignment fills the field and its WithEvents wiring.
''' </summary>
Partial Public Class Talteno

    ' The pieces name the number of equations (items) differently; all are _matrixSize.
    Private Property ItemCount As Integer
        Get
            Return _matrixSize
        End Get
        Set(value As Integer)
            _matrixSize = value
        End Set
    End Property

    Private Property MatrixSize As Integer
        Get
            Return _matrixSize
        End Get
        Set(value As Integer)
            _matrixSize = value
        End Set
    End Property

    Private Property K As Integer
        Get
            Return _matrixSize
        End Get
        Set(value As Integer)
            _matrixSize = value
        End Set
    End Property

    Private Property NodeCount As Integer
        Get
            Return _matrixSize
        End Get
        Set(value As Integer)
            _matrixSize = value
        End Set
    End Property

    Private Property iFlx As Integer
        Get
            Return _matrixSize
        End Get
        Set(value As Integer)
            _matrixSize = value
        End Set
    End Property

    Private Property _itemCount As Integer
        Get
            Return _matrixSize
        End Get
        Set(value As Integer)
            _matrixSize = value
        End Set
    End Property

#Region "Designer and code names"
    Friend Property SystemGrid As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return glsys
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            glsys = value
        End Set
    End Property

    Friend Property C1FlexGridSystem As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return glsys
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            glsys = value
        End Set
    End Property

    Friend Property DailyGridBV1_BV As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return glsys
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            glsys = value
        End Set
    End Property

    Friend Property F1Parameter As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return glsys
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            glsys = value
        End Set
    End Property

    Friend Property ResultGrid As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return ergeb
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            ergeb = value
        End Set
    End Property

    Friend Property C1FlexGridResult As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return ergeb
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            ergeb = value
        End Set
    End Property

    Friend Property DailyGridBV1 As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return ergeb
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            ergeb = value
        End Set
    End Property

    Friend Property G2Werte As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return ergeb
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            ergeb = value
        End Set
    End Property

    Friend Property AddFlow As Lassalle.Flow.AddFlow
        Get
            Return AddFlow1
        End Get
        Set(value As Lassalle.Flow.AddFlow)
            AddFlow1 = value
        End Set
    End Property

    Friend Property EquationDiagramm As Lassalle.Flow.AddFlow
        Get
            Return AddFlow1
        End Get
        Set(value As Lassalle.Flow.AddFlow)
            AddFlow1 = value
        End Set
    End Property

    Friend Property FlowContextMenuStrip As ContextMenuStrip
        Get
            Return ContextMenuStrip3
        End Get
        Set(value As ContextMenuStrip)
            ContextMenuStrip3 = value
        End Set
    End Property

    Friend Property ImageContextMenu As ContextMenuStrip
        Get
            Return ContextMenuStrip3
        End Get
        Set(value As ContextMenuStrip)
            ContextMenuStrip3 = value
        End Set
    End Property

    Friend Property SaveAsWmfToolStripMenuItem As ToolStripMenuItem
        Get
            Return BildSpeichernImWMFFormatToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildSpeichernImWMFFormatToolStripMenuItem = value
        End Set
    End Property

    Friend Property CopyImageToolStripMenuItem As ToolStripMenuItem
        Get
            Return BildKopierenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildKopierenToolStripMenuItem = value
        End Set
    End Property

    Friend Property PrintImageToolStripMenuItem As ToolStripMenuItem
        Get
            Return BildDruckenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildDruckenToolStripMenuItem = value
        End Set
    End Property

    Friend Property ProductCountLabel As Label
        Get
            Return lblAnzahlProdukte
        End Get
        Set(value As Label)
            lblAnzahlProdukte = value
        End Set
    End Property

    Friend Property ProductCountBox As TextBox
        Get
            Return NPbox
        End Get
        Set(value As TextBox)
            NPbox = value
        End Set
    End Property

    Friend Property ufgleng As TextBox
        Get
            Return NPbox
        End Get
        Set(value As TextBox)
            NPbox = value
        End Set
    End Property

    Friend Property ActionButton As Button
        Get
            Return Button1
        End Get
        Set(value As Button)
            Button1 = value
        End Set
    End Property

    Friend Property CopyToolStripMenuItem As ToolStripMenuItem
        Get
            Return KopierenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            KopierenToolStripMenuItem = value
        End Set
    End Property

    Friend Property TexFormatToolStripMenuItem As ToolStripMenuItem
        Get
            Return TeXFormatInsClipboardToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            TeXFormatInsClipboardToolStripMenuItem = value
        End Set
    End Property

    Friend Property ExcelSaveToolStripMenuItem As ToolStripMenuItem
        Get
            Return ExcelDateiSpeichernToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            ExcelDateiSpeichernToolStripMenuItem = value
        End Set
    End Property

    Friend Property PrintToolStripMenuItem As ToolStripMenuItem
        Get
            Return DruckenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            DruckenToolStripMenuItem = value
        End Set
    End Property

    Friend Property SaveFileDialog As SaveFileDialog
        Get
            Return SaveFileDialog1
        End Get
        Set(value As SaveFileDialog)
            SaveFileDialog1 = value
        End Set
    End Property

    Friend Property ErrorProvider As ErrorProvider
        Get
            Return ErrorProvider1
        End Get
        Set(value As ErrorProvider)
            ErrorProvider1 = value
        End Set
    End Property

    Friend Property ArchivoToolStripMenuItem As ToolStripMenuItem
        Get
            Return DateiToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            DateiToolStripMenuItem = value
        End Set
    End Property

    Friend Property AbrirToolStripMenuItem As ToolStripMenuItem
        Get
            Return ÖffnenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            ÖffnenToolStripMenuItem = value
        End Set
    End Property

    Friend Property GuardarToolStripMenuItem As ToolStripMenuItem
        Get
            Return SpeichernToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            SpeichernToolStripMenuItem = value
        End Set
    End Property

    Friend Property SalirToolStripMenuItem As ToolStripMenuItem
        Get
            Return EndeToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            EndeToolStripMenuItem = value
        End Set
    End Property

    Friend Property OpenFileDialog As OpenFileDialog
        Get
            Return OpenFileDialog1
        End Get
        Set(value As OpenFileDialog)
            OpenFileDialog1 = value
        End Set
    End Property

#End Region

#Region "Accessors"
    Friend Shared Function GetAddFlow(ByVal form As Object) As Object
        Return DirectCast(form, Talteno).AddFlow1
    End Function

    Friend Shared Function GetNpBox(ByVal form As Object) As TextBox
        Return DirectCast(form, Talteno).NPbox
    End Function

    Friend Shared Function GetSystemGrid(ByVal form As Object) As Object
        Return DirectCast(form, Talteno).glsys
    End Function

    Friend Shared Function GetResultGrid(ByVal form As Object) As Object
        Return DirectCast(form, Talteno).ergeb
    End Function

    Friend Shared Function GetContextMenuStrip1(ByVal form As Object) As Object
        Return DirectCast(form, Talteno).ContextMenuStrip1
    End Function
#End Region

    Private Sub OnSaveImageAsClicked(sender As Object, e As EventArgs)
        saveImageAs()
    End Sub

End Class
End Namespace
