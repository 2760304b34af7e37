Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class GridEditorForm

    ' The designer and some pieces name the form's controls differently from the field
    ' declarations; these names reach the same fields.
    Friend Property N3ncolCad As C1FlexGrid
        Get
            Return List1
        End Get
        Set(value As C1FlexGrid)
            List1 = value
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

    Friend Property BeispieleMenuItem As ToolStripMenuItem
        Get
            Return BeispieleToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BeispieleToolStripMenuItem = value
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

    Friend Property CopyMenuItem As ToolStripMenuItem
        Get
            Return KopierenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            KopierenToolStripMenuItem = value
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

    Friend Property ExcelSaveMenuItem As ToolStripMenuItem
        Get
            Return ExcelDateiSpeichernToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            ExcelDateiSpeichernToolStripMenuItem = value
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

    Friend Property PrintMenuItem As ToolStripMenuItem
        Get
            Return DruckenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            DruckenToolStripMenuItem = value
        End Set
    End Property

    Friend Property SaveImageMenuItem As ToolStripMenuItem
        Get
            Return BildSpeichernToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildSpeichernToolStripMenuItem = value
        End Set
    End Property

    Friend Property TexFormatClipboardMenuItem As ToolStripMenuItem
        Get
            Return TeXFormatInsClipboardToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            TeXFormatInsClipboardToolStripMenuItem = value
        End Set
    End Property

    Friend Shared Function GetList1(ByVal target As Object) As Object
        Return DirectCast(target, GridEditorForm).List1
    End Function

    Friend Shared Function GetGlsys(ByVal target As Object) As Object
        Return DirectCast(target, GridEditorForm).glsys
    End Function

    Friend Shared Function GetToolStripStatusLabel1(ByVal target As Object) As Object
        Return DirectCast(target, GridEditorForm).ToolStripStatusLabel1
    End Function

    Friend Shared Function GetNPbox(ByVal target As Object) As Object
        Return DirectCast(target, GridEditorForm).NPbox
    End Function

    Friend Shared Function GetFlexChart1(ByVal target As Object) As Object
        Return DirectCast(target, GridEditorForm).FlexChart1
    End Function

    Friend Shared Function GetChartContextMenu(ByVal target As Object) As Object
        Return DirectCast(target, GridEditorForm).ContextMenuStrip2
    End Function

    Friend Shared Function GetErrorProvider(ByVal target As Object) As Object
        Return DirectCast(target, GridEditorForm).ErrorProvider1
    End Function

End Class
End Namespace
