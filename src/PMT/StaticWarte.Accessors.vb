Imports C1.Win.C1FlexGrid

Namespace PMT
''' <summary>
''' Accessors of StaticWarte. The designer piece and the code name some controls in
''' English; the field list uses the German names. Each such name is a property over the field of the
''' same control, so the designer's assignment fills the field (and its WithEvents wiring).
''' </summary>
Partial Public Class StaticWarte

    ''' <summary>Fixed-point format with six decimals for the plan's values.</summary>
    Private StrF6 As String = "F6"

#Region "Designer and code names"
    Friend Property SaveWmfMenuItem As ToolStripMenuItem
        Get
            Return BildSpeichernImWMFFormatToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildSpeichernImWMFFormatToolStripMenuItem = value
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

    Friend Property PrintImageMenuItem As ToolStripMenuItem
        Get
            Return BildDruckenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildDruckenToolStripMenuItem = value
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

    Friend Property NumericUpDnEventHandlers As DeviceCtrlLibrary.NumericUpDnWithUpDnBtnEventHandlers
        Get
            Return NumericUpDnWithUpDnBtnEventHandlers1
        End Get
        Set(value As DeviceCtrlLibrary.NumericUpDnWithUpDnBtnEventHandlers)
            NumericUpDnWithUpDnBtnEventHandlers1 = value
        End Set
    End Property

    Friend Property IsolatedNumericUp As NumericUpDown
        Get
            Return NumericUpIsoliert
        End Get
        Set(value As NumericUpDown)
            NumericUpIsoliert = value
        End Set
    End Property

    Friend Property IsolatedNumericDown As NumericUpDown
        Get
            Return NumericDownIsoliert
        End Get
        Set(value As NumericUpDown)
            NumericDownIsoliert = value
        End Set
    End Property

    Friend Property Grid3 As C1FlexGrid
        Get
            Return MainGrid
        End Get
        Set(value As C1FlexGrid)
            MainGrid = value
        End Set
    End Property

    Friend Property ProtGrid As C1FlexGrid
        Get
            Return fgProt
        End Get
        Set(value As C1FlexGrid)
            fgProt = value
        End Set
    End Property

    Friend Property Grid1 As C1FlexGrid
        Get
            Return DetailGrid
        End Get
        Set(value As C1FlexGrid)
            DetailGrid = value
        End Set
    End Property

    Friend ReadOnly Property TabControlMain As TabControl
        Get
            Return TabControl1
        End Get
    End Property

    Friend ReadOnly Property GridTableListenElementMitIDs As C1FlexGrid
        Get
            Return MainGrid
        End Get
    End Property

    Friend ReadOnly Property GridProtokoll As C1FlexGrid
        Get
            Return fgProt
        End Get
    End Property

    Friend ReadOnly Property GridTransLagerAuftragspositionen As C1FlexGrid
        Get
            Return DetailGrid
        End Get
    End Property

#End Region

#Region "Accessors"
    Friend Shared Function GetProtGrid(f As StaticWarte) As C1FlexGrid
        Return f.fgProt
    End Function
    Friend Shared Function GetGrid3(f As StaticWarte) As C1FlexGrid
        Return f.MainGrid
    End Function
    Friend Shared Function GetGrid1(f As StaticWarte) As C1FlexGrid
        Return f.DetailGrid
    End Function
    Friend Shared Function GetSaveFileDialog(f As StaticWarte) As SaveFileDialog
        Return f.SaveFileDialog1
    End Function
#End Region

    ''' <summary>The standard normal first-order loss function G(z) (FlexGridHelpers.StandardNormalLoss).</summary>
    Friend Shared Function ComputeStandardNormalLoss(z As Double) As Double
        Return Helpers.FlexGridHelpers.StandardNormalLoss(z)
    End Function

    ''' <summary>Prints the grid (pomall.fgDrucken).</summary>
    Friend Shared Sub PrintGrid(grid As Object, title As Object)
        PMT.pomall.fgDrucken(grid, title)
    End Sub

End Class
End Namespace
