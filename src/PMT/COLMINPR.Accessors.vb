Namespace PMT
''' <summary>
''' Accessors of COLMINPR. The designer piece and the code pieces name the form's controls
''' differently from its field list; each other name is a property over the field of the same
''' control, so the designer's assignment fills the field (and its WithEvents wiring).
''' </summary>
Partial Public Class COLMINPR

    Friend Property PmatGrid As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return Pmat
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            Pmat = value
        End Set
    End Property

    Friend Property PeriodCountLabel As System.Windows.Forms.Label
        Get
            Return lblAnzahlPerioden
        End Get
        Set(value As System.Windows.Forms.Label)
            lblAnzahlPerioden = value
        End Set
    End Property

    Friend Property InputTextBox As System.Windows.Forms.TextBox
        Get
            Return NTbox
        End Get
        Set(value As System.Windows.Forms.TextBox)
            NTbox = value
        End Set
    End Property

    Friend Property TeXFormatMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return TeXFormatInsClipboardToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            TeXFormatInsClipboardToolStripMenuItem = value
        End Set
    End Property

    Friend Property PrintMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return DruckenToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            DruckenToolStripMenuItem = value
        End Set
    End Property

    Friend Property ExcelExportMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return ExcelDateiSpeichernToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            ExcelDateiSpeichernToolStripMenuItem = value
        End Set
    End Property

    Friend Property EndeMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return EndeToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            EndeToolStripMenuItem = value
        End Set
    End Property

    Friend Property CopyMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return KopierenToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            KopierenToolStripMenuItem = value
        End Set
    End Property

    Friend Property ErrorProvider As System.Windows.Forms.ErrorProvider
        Get
            Return ErrorProvider1
        End Get
        Set(value As System.Windows.Forms.ErrorProvider)
            ErrorProvider1 = value
        End Set
    End Property

    Friend ReadOnly Property txtInput As System.Windows.Forms.TextBox
        Get
            Return NTbox
        End Get
    End Property


#Region "Accessors"
    Friend Shared Function GetPmatGrid(f As COLMINPR) As C1.Win.C1FlexGrid.C1FlexGrid
        Return f.Pmat
    End Function

    Friend Shared Function GetComboBox1(f As COLMINPR) As ComboBox
        Return f.ComboBox1
    End Function

    Friend Shared Function GetButton1(f As COLMINPR) As Button
        Return f.Button1
    End Function

    Friend Shared Function GetContextMenuStrip1(f As COLMINPR) As ContextMenuStrip
        Return f.ContextMenuStrip1
    End Function

    Friend Shared Function GetInputTextBox(f As COLMINPR) As TextBox
        Return f.NTbox
    End Function
#End Region

End Class
End Namespace
