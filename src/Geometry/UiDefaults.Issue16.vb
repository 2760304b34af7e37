Namespace Geometry
Partial Module UiDefaults
    Public CurrentRow As Integer
    ' Incoming links of each node of the shortest-route network: LinkTargets(node, k) is the
    ' k-th node with a link into node (shortrt; Durations holds their count).
    Public LinkTargets As Object = New Integer(30, 30) {}
End Module
End Namespace
