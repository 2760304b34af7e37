' Computes a cheapest path over nodes 1 to IterationCount+1. Edges run only from a lower node to a
' higher one, and each edge's price is worked out on the fly. Dijkstra keeps Distances and Parents
' as shared class arrays. For each candidate edge it marks the current node's ancestor chain,
' fills Capacities and Breakpoints from that chain, calls FindProduktionsPlan, then prices the
' edge from Costs, Increment and AverageValue. When ShowDetails is set, every step is also written
' as rows to the fg1 grid, and two menu handlers call Optimieren and save through a file dialog to
' SaveXMLFile.
Namespace PMT
Partial Public Class StochLosHeuristiken
    Inherits Form

    ''' <summary>
    ''' Flat amount added to an edge's price once for each marked node below the target.
    ''' </summary>
    Private Increment As Single
    ''' <summary>
    ''' Multiplier applied to every Costs entry below the target when pricing an edge.
    ''' </summary>
    Private AverageValue As Single
    ''' <summary>
    ''' Overwritten for each edge with the number of marked nodes, which is the number of
    ''' Breakpoints entries before the target.
    ''' </summary>
    Private Iterations As Integer
    ''' <summary>
    ''' Offered as the suggested name in the save dialog.
    ''' </summary>
    Private FileName As String
    Private ShowDetails As Boolean

    ''' <summary>
    ''' Expects start to lie in 1..nodeCount, and nodeCount to be at most 51, the top index of
    ''' openNodes. A node is open while openNodes holds its own index. Because only higher-numbered
    ''' targets are relaxed, a node may be reopened when a cheaper path reaches it.
    ''' </summary>
    Public Sub Dijkstra(start As Integer)
        Dim openNodes(51) As Integer
        Dim idx, pos, target, current, nodeCount, found As Integer
        Dim minDistance, cost As Single
        Dim line As String

        nodeCount = IterationCount + 1
        For idx = 1 To nodeCount
            openNodes(idx) = 0
            ' 1e8 serves as infinity, so a node still holding it after the loop was never reached.
            Distances(idx) = 100000000.0F
            Parents(idx) = 0
        Next
        openNodes(start) = start
        Distances(start) = 0
        Array.Clear(Marked, 0, Marked.Length)
        If ShowDetails Then
            fg1.Rows.Count = 0
            fg1.Cols.Count = 21
            AutoSizeGridColumns(Nothing, Nothing)
        End If

        ' Repeats until no node is open.
        Do
            For idx = 1 To nodeCount
                If openNodes(idx) > 0 Then
                    found = 1
                    Exit For
                Else
                    found = 0
                End If
            Next
            If found = 0 Then Exit Do

            ' Picks the open node with the smallest distance; on a tie the lowest index wins,
            ' since only a strictly smaller value replaces it.
            minDistance = 100000000.0F
            For idx = 1 To nodeCount
                If openNodes(idx) > 0 Then
                    If Distances(idx) < minDistance Then
                        minDistance = Distances(idx)
                        current = idx
                    End If
                End If
            Next

            If ShowDetails Then
                line = "" & Format(current, "") & "" & Format(current, "") & ""
                fg1.AddItem(line)
            End If

            For target = current + 1 To nodeCount
                If ShowDetails Then
                    line = "" & Format(target, "") & "" & Format(target - 1, "") & ""
                    fg1.AddItem(line)
                End If

                ' Walks Parents from current up to 0 (Parents(start) is 0) and then marks current
                ' itself, so Marked describes the path ending at current.
                Array.Clear(Marked, 0, Marked.Length)
                pos = Parents(current)
                Do While pos <> 0
                    Marked(pos) = 1
                    pos = Parents(pos)
                Loop
                Marked(current) = 1

                ' Example with nodes 1 and 3 marked and target 5: Capacities(1)=BaseValues(1),
                ' (2)=BaseValues(1)+BaseValues(2), (3)=BaseValues(3),
                ' (4)=BaseValues(3)+BaseValues(4). A marked node restarts the running sum, and the
                ' cleared Capacities(0) supplies 0 for index 1.
                Array.Clear(Capacities, 0, Capacities.Length)
                For idx = 1 To target - 1
                    If Marked(idx) = 0 Then
                        Capacities(idx) = Capacities(idx - 1) + BaseValues(idx)
                    Else
                        Capacities(idx) = BaseValues(idx)
                    End If
                Next

                If ShowDetails Then
                    line = ""
                    fg1.AddItem(line)
                    line = Format(Capacities(1), "")
                    For idx = 2 To target - 1
                        line = line & "" & Format(Capacities(idx), "")
                    Next
                    fg1.AddItem(line)
                End If

                ' Lists the marked nodes in ascending order followed by target; in the example
                ' above that gives 1, 3, 5, with Iterations set to 2.
                Array.Clear(Breakpoints, 0, Breakpoints.Length)
                idx = 0
                Iterations = 0
                For pos = 1 To current
                    If Marked(pos) = 1 Then
                        idx = idx + 1
                        Breakpoints(idx) = pos
                        Iterations = Iterations + 1
                    End If
                Next
                idx = idx + 1
                Breakpoints(idx) = target

                If ShowDetails Then
                    line = "" & Format(current, "")
                    fg1.AddItem(line)
                    line = Nothing
                    For pos = 1 To current
                        If Marked(pos) = 1 Then
                            line = line & Format(pos, "") & ""
                        End If
                    Next
                    fg1.AddItem(line)
                End If

                ' Runs only after Marked, Capacities, Breakpoints and Iterations are set for this
                ' edge, and the price below reads Costs after it returns.
                FindProduktionsPlan()

                ' Price of edge current→target: with nodes 1 and 3 marked and target 4, cost =
                ' 2*Increment + AverageValue*(Costs(1)+Costs(2)+Costs(3)).
                cost = 0
                For pos = 1 To target - 1
                    If Marked(pos) = 1 Then
                        cost += Increment
                    End If
                    cost += AverageValue * Costs(pos)
                Next
                _costMatrix(current, target) = cost

                If ShowDetails Then
                    line = "" & Format(target, "") & "" & Format(Distances(target), "")
                    fg1.AddItem(line)
                    line = ""
                    line = line & "" & Format(1, "")
                    For idx = 2 To target - 1
                        line = line & "" & Format(idx, "")
                    Next
                    fg1.AddItem(line)
                    line = ""
                    line = line & "" & Format(Buffer(1), "")
                    For idx = 2 To target - 1
                        line = line & "" & Format(Buffer(idx), "")
                    Next
                    fg1.AddItem(line)
                    line = ""
                    line = line
                    For idx = 1 To target - 1
                        line = line & "" & Format(Parents(idx), "")
                    Next
                    fg1.AddItem(line)
                    line = ""
                    line = line & "" & Format(Costs(1), "")
                    For idx = 2 To target - 1
                        line = line & "" & Format(Costs(idx), "")
                    Next
                    fg1.AddItem(line)
                    line = "" & Format(target, "") & "" & Format(cost, "")
                    fg1.AddItem(line)
                End If

                ' A zero or negative price never relaxes the target. Otherwise a cheaper price
                ' updates Distances and Parents and reopens the target.
                If _costMatrix(current, target) > 0 Then
                    If Distances(target) > _costMatrix(current, target) Then
                        Distances(target) = _costMatrix(current, target)
                        Parents(target) = current
                        openNodes(target) = target
                        If ShowDetails Then
                            line = "" & Format(target, "") & "" & Format(Distances(target), "")
                            fg1.AddItem(line)
                        End If
                    End If
                End If
            Next

            ' Closed only after every higher target has been tried from it.
            openNodes(current) = 0
        Loop
    End Sub

    Private Sub OnOptimizeClick(sender As Object, e As EventArgs) Handles OptimierenToolStripMenuItem.Click
        Optimieren()
    End Sub

    Private Sub OnSaveClick(sender As Object, e As EventArgs) Handles SpeichernToolStripMenuItem.Click

        Dim SpeicherPfad As String
        Dim SFD As SaveFileDialog

        SFD = SaveFileDialog1
        SFD.DefaultExt = "xml"
        SFD.Filter = "XML-File (*.xml)|*.xml|All files (*.*)|*.*"
        SFD.Title = Localization.SharedState.XmlFilter

        ' With no FileName the dialog's name field is blank; otherwise the stored name is
        ' suggested.
        If FileName = "" Then
            SFD.FileName = ""
        Else
            SFD.FileName = FileName
        End If

        ' Writes only when the dialog is confirmed; cancelling saves nothing.
        If SFD.ShowDialog(Me) = DialogResult.OK Then
            SpeicherPfad = SFD.FileName
            SaveXMLFile(SpeicherPfad)
        End If

    End Sub


End Class
End Namespace
