Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class Trasub1

    ' The designer and some pieces name the form's controls differently from the field
    ' declarations; these names reach the same fields.
    Friend Property LayoutSizer As C1.Win.C1Sizer.C1Sizer
        Get
            Return C1Sizer1
        End Get
        Set(value As C1.Win.C1Sizer.C1Sizer)
            C1Sizer1 = value
        End Set
    End Property

    Friend Property ResultGrid As C1FlexGrid
        Get
            Return list2
        End Get
        Set(value As C1FlexGrid)
            list2 = value
        End Set
    End Property

    Friend Property MainLayout As TableLayoutPanel
        Get
            Return TableLayoutPanel1
        End Get
        Set(value As TableLayoutPanel)
            TableLayoutPanel1 = value
        End Set
    End Property

    Friend Property PagesGroup As GroupBox
        Get
            Return GroupBox4
        End Get
        Set(value As GroupBox)
            GroupBox4 = value
        End Set
    End Property

    Friend Property FullOption As RadioButton
        Get
            Return radVollstaendig
        End Get
        Set(value As RadioButton)
            radVollstaendig = value
        End Set
    End Property

    Friend Property SimpleOption As RadioButton
        Get
            Return radVereinfacht
        End Get
        Set(value As RadioButton)
            radVereinfacht = value
        End Set
    End Property

    Friend Property ModeGroup As GroupBox
        Get
            Return GroupBox3
        End Get
        Set(value As GroupBox)
            GroupBox3 = value
        End Set
    End Property

    Friend Property ReportText2 As TextBox
        Get
            Return ReportTwo
        End Get
        Set(value As TextBox)
            ReportTwo = value
        End Set
    End Property

    Friend Property ReportLabel2 As Label
        Get
            Return ReportTwoLabel
        End Get
        Set(value As Label)
            ReportTwoLabel = value
        End Set
    End Property

    Friend Property Input2 As TextBox
        Get
            Return InputTwo
        End Get
        Set(value As TextBox)
            InputTwo = value
        End Set
    End Property

    Friend Property OutputLabel2 As Label
        Get
            Return lblaus2
        End Get
        Set(value As Label)
            lblaus2 = value
        End Set
    End Property

    Friend Property InputGroup As GroupBox
        Get
            Return GroupBox2
        End Get
        Set(value As GroupBox)
            GroupBox2 = value
        End Set
    End Property

    Friend Property BufferBox As TextBox
        Get
            Return PufBox
        End Get
        Set(value As TextBox)
            PufBox = value
        End Set
    End Property

    Friend Property BufferSizeLabel As Label
        Get
            Return lblPuffergroesse
        End Get
        Set(value As Label)
            lblPuffergroesse = value
        End Set
    End Property

    Friend Property SizeGroup As GroupBox
        Get
            Return GroupBox1
        End Get
        Set(value As GroupBox)
            GroupBox1 = value
        End Set
    End Property

    Friend Property ReportText1 As TextBox
        Get
            Return ReportOne
        End Get
        Set(value As TextBox)
            ReportOne = value
        End Set
    End Property

    Friend Property ReportLabel1 As Label
        Get
            Return ReportOneLabel
        End Get
        Set(value As Label)
            ReportOneLabel = value
        End Set
    End Property

    Friend Property Input1 As TextBox
        Get
            Return InputOne
        End Get
        Set(value As TextBox)
            InputOne = value
        End Set
    End Property

    Friend Property OutputLabel1 As Label
        Get
            Return lblaus1
        End Get
        Set(value As Label)
            lblaus1 = value
        End Set
    End Property

    Friend Property ExportButton As Button
        Get
            Return Button1
        End Get
        Set(value As Button)
            Button1 = value
        End Set
    End Property

    Friend Property MainGrid As C1FlexGrid
        Get
            Return glsys
        End Get
        Set(value As C1FlexGrid)
            glsys = value
        End Set
    End Property

    Friend Property MainMenuBar As MenuStrip
        Get
            Return MenuStrip1
        End Get
        Set(value As MenuStrip)
            MenuStrip1 = value
        End Set
    End Property

    Friend Property ExitMenuItem As ToolStripMenuItem
        Get
            Return EndeToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            EndeToolStripMenuItem = value
        End Set
    End Property

    Friend Property GridContextMenu As ContextMenuStrip
        Get
            Return ContextMenuStrip1
        End Get
        Set(value As ContextMenuStrip)
            ContextMenuStrip1 = value
        End Set
    End Property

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

    Friend Property Ein1 As TextBox
        Get
            Return InputOne
        End Get
        Set(value As TextBox)
            InputOne = value
        End Set
    End Property

    Friend Property Ein2 As TextBox
        Get
            Return InputTwo
        End Get
        Set(value As TextBox)
            InputTwo = value
        End Set
    End Property

    Friend Property Rep1 As TextBox
        Get
            Return ReportOne
        End Get
        Set(value As TextBox)
            ReportOne = value
        End Set
    End Property

    Friend Property Rep2 As TextBox
        Get
            Return ReportTwo
        End Get
        Set(value As TextBox)
            ReportTwo = value
        End Set
    End Property

    Friend Property Puffer As TextBox
        Get
            Return PufBox
        End Get
        Set(value As TextBox)
            PufBox = value
        End Set
    End Property

    Friend Property GridMain As C1FlexGrid
        Get
            Return glsys
        End Get
        Set(value As C1FlexGrid)
            glsys = value
        End Set
    End Property

    Friend Property GridSummary As C1FlexGrid
        Get
            Return list2
        End Get
        Set(value As C1FlexGrid)
            list2 = value
        End Set
    End Property

    Friend Property rbSimplified As RadioButton
        Get
            Return radVereinfacht
        End Get
        Set(value As RadioButton)
            radVereinfacht = value
        End Set
    End Property

    Private _midRow As Integer

    Friend Shared Function GetMainGrid(ByVal target As Object) As Object
        Return DirectCast(target, Trasub1).glsys
    End Function

    Friend Shared Function GetResultGrid(ByVal target As Object) As Object
        Return DirectCast(target, Trasub1).list2
    End Function

    Friend Shared Function GetGridContextMenu(ByVal target As Object) As Object
        Return DirectCast(target, Trasub1).ContextMenuStrip1
    End Function

End Class
End Namespace
