Namespace Geometry
''' <summary>Settings the lot-sizing and MRP screens read.</summary>
Partial Module UiDefaults
    Public StatusText As String = ""
    ''' <summary>The Gozinto graph is scaled to fill its view (Talteno.bild3).</summary>
    Public FitToView As Boolean = True
    ''' <summary>Predecessors of each node of the graph, in file order (IncomingLinkTable(node, k)).</summary>
    Public IncomingLinkTable As Object = New Integer(30, 30) {}
    ''' <summary>Talteno's name for IncomingLinkTable.</summary>
    Public Property LinkSources As Object
        Get
            Return IncomingLinkTable
        End Get
        Set(value As Object)
            IncomingLinkTable = value
        End Set
    End Property
    ''' <summary>Number of each node of the graph (the editor's node property), by node.</summary>
    Public NodeNumbers As Object = New Integer(30) {}
    ''' <summary>Number of periods of the last MRP run (DISPOSTF), offered again at the next start.</summary>
    Public EntryCount As Integer
    ''' <summary>Net requirements by item and period of the MRP screen (CellTable(item, period)).</summary>
    Public CellTable As Object = New Double(30, 31) {}
    ''' <summary>Number of periods of the multi-level lot sizing screen (NIPPA).</summary>
    Public ColumnLimit As Integer
    ''' <summary>Demand by item and period kept across the graph editor (NIPPA).</summary>
    Public Coefficients As Object = New Single(30, 20) {}
    Public HeaderText As String = ""
    ''' <summary>The PLSP Gantt chart draws its periods in alternating colours.</summary>
    Public UseAlternateColors As Boolean = True
    Public ContextText As String = ""
End Module
End Namespace
