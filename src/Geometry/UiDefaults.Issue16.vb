Namespace Geometry
Partial Module UiDefaults
    ''' <summary>
    ''' Title and file path of the data file a screen last opened (TRPROB), the screen's own title
    ''' text (a screen clears it on load), and the row index the transportation problem's penalty step is working on.
    ''' </summary>
    Public CurrentFilePath As String = ""
    Public TitleText As String = ""
    Public CurrentTitle As String = ""
    Public CurrentRow As Integer
    ' Incoming links of each node of the shortest-route network: LinkTargets(node, k) is the
    ' k-th node with a link into node (shortrt; Durations holds their count).
    Public LinkTargets As Object = New Integer(30, 30) {}
End Module
End Namespace
