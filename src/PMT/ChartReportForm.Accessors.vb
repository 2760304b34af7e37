Namespace PMT
''' <summary>
''' Accessors of ChartReportForm (ABC analysis). The designer piece and the code name the
''' controls differently from the field list in ChartReportForm.Designer.vb: each other name is a
''' property over the field of the same control, so the designer's assignment fills the field (and
''' its WithEvents wiring).
''' </summary>
Partial Public Class ChartReportForm

#Region "Designer and code names"
    Friend Property DateiMenuItem As ToolStripMenuItem
        Get
            Return DateiToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            DateiToolStripMenuItem = value
        End Set
    End Property

    Friend Property OeffnenMenuItem As ToolStripMenuItem
        Get
            Return ÖffnenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            ÖffnenToolStripMenuItem = value
        End Set
    End Property

    Friend Property OeffnenToolStripMenuItem As ToolStripMenuItem
        Get
            Return ÖffnenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            ÖffnenToolStripMenuItem = value
        End Set
    End Property

    Friend Property SpeichernMenuItem As ToolStripMenuItem
        Get
            Return SpeichernToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            SpeichernToolStripMenuItem = value
        End Set
    End Property

    Friend Property BeispieleMenuItem As ToolStripMenuItem
        Get
            Return BeispieleToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BeispieleToolStripMenuItem = value
        End Set
    End Property

    Friend Property Beispiel1MenuItem As ToolStripMenuItem
        Get
            Return Beispiel1ToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            Beispiel1ToolStripMenuItem = value
        End Set
    End Property

    Friend Property Beispiel2MenuItem As ToolStripMenuItem
        Get
            Return Beispiel2ToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            Beispiel2ToolStripMenuItem = value
        End Set
    End Property

    Friend Property Beispiel3MenuItem As ToolStripMenuItem
        Get
            Return Beispiel3ToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            Beispiel3ToolStripMenuItem = value
        End Set
    End Property

    Friend Property BerechnenMenuItem As ToolStripMenuItem
        Get
            Return BerechnenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BerechnenToolStripMenuItem = value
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

    Friend Property ProductCountLabel As Label
        Get
            Return lblAnzahlProdukte
        End Get
        Set(value As Label)
            lblAnzahlProdukte = value
        End Set
    End Property

    Friend Property LabelProductCount As Label
        Get
            Return lblAnzahlProdukte
        End Get
        Set(value As Label)
            lblAnzahlProdukte = value
        End Set
    End Property

    Friend Property InputTextBox As TextBox
        Get
            Return NPbox
        End Get
        Set(value As TextBox)
            NPbox = value
        End Set
    End Property

    Friend Property TextBox_Waehrungsbereich As TextBox
        Get
            Return NPbox
        End Get
        Set(value As TextBox)
            NPbox = value
        End Set
    End Property

    Friend Property FlexGrid As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return glsys
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            glsys = value
        End Set
    End Property

    Friend Property C1FlexGrid1 As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return glsys
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            glsys = value
        End Set
    End Property

    Friend Property Zeilen_Anzeige As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return glsys
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            glsys = value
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

    Friend Property SaveImageToolStripMenuItem As ToolStripMenuItem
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

    Friend Property CopyImageToolStripMenuItem As ToolStripMenuItem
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

    Friend Property PrintImageToolStripMenuItem As ToolStripMenuItem
        Get
            Return BildDruckenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildDruckenToolStripMenuItem = value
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

    Friend Property KopierenMenuItem As ToolStripMenuItem
        Get
            Return KopierenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            KopierenToolStripMenuItem = value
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

    Friend Property TeXFormatMenuItem As ToolStripMenuItem
        Get
            Return TeXFormatInsClipboardToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            TeXFormatInsClipboardToolStripMenuItem = value
        End Set
    End Property

    Friend Property PasteToolStripMenuItem As ToolStripMenuItem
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

    Friend Property ExcelExportToolStripMenuItem As ToolStripMenuItem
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

    Friend Property PrintToolStripMenuItem As ToolStripMenuItem
        Get
            Return DruckenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            DruckenToolStripMenuItem = value
        End Set
    End Property

#End Region

    ''' <summary>Writes the values, one a line, in the form DatenLesen reads back.</summary>
    Public Sub DatenSchreiben(ByVal datei As String)
        Dim Datnr As Integer = FreeFile()
        FileOpen(Datnr, datei, OpenMode.Output)
        Try
        For Nr As Integer = 1 To _productCount
            WriteLine(Datnr, _gridValues(Nr))
        Next
        Finally
        FileClose(Datnr)
        End Try
    End Sub

End Class
End Namespace
