Namespace Geometry
Partial Module UiDefaults
    Public CurrentRow As Integer
    ' Incoming links of each node of the shortest-route network: LinkTargets(node, k) is the
    ' k-th node with a link into node (shortrt; Durations holds their count).
    Public LinkTargets As Object = New Integer(30, 30) {}
    ' The discrete location network (MainForm4): each node's kind (0 a demand point, 1 a possible
    ' location), a mark per node, the sorted node order, node positions, and whether the picture
    ' is being printed.
    Public Kinds As Object = New Integer(30) {}
    Public NodeFlags As Object = New Integer(30) {}
    Public SortOrder As Object = New Integer(30) {}
    Public Positions As Object = New Integer(30) {}
    Public IsPrintMode As Boolean
End Module
End Namespace
