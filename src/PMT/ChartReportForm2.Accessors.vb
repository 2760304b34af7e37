Namespace PMT
''' <summary>
''' Accessors of ChartReportForm2. The designer piece names some controls differently
''' from the field list; each such name is a property over the field of the same control, so the
''' designer's assignment fills the field (and its WithEvents wiring).
''' </summary>
Partial Public Class ChartReportForm2

    Friend Property LotGrid As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return List2
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            List2 = value
        End Set
    End Property

    ''' <summary>The lot-size grid under the name the zoom keys use.</summary>
    Friend ReadOnly Property GridLosKon As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return List2
        End Get
    End Property

    ''' <summary>The production rate P.</summary>
    Friend Property PValue As TextBox
        Get
            Return PrimaryTextBox
        End Get
        Set(value As TextBox)
            PrimaryTextBox = value
        End Set
    End Property

    Friend Property LblRuestkostensatz As Label
        Get
            Return lblRüstkostensatz
        End Get
        Set(value As Label)
            lblRüstkostensatz = value
        End Set
    End Property

    ''' <summary>The charts' menu (save, copy, print picture).</summary>
    Friend Property GridContextMenu As ContextMenuStrip
        Get
            Return ContextMenuStrip2
        End Get
        Set(value As ContextMenuStrip)
            ContextMenuStrip2 = value
        End Set
    End Property

End Class
End Namespace
