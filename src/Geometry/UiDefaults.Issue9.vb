Namespace Geometry
''' <summary>Settings the lot-sizing and MRP screens (issue 9) read.</summary>
Partial Module UiDefaults
    Public StatusText As String = ""
    Public HeaderText As String = ""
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
End Module
End Namespace
