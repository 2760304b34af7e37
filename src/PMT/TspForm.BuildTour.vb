' Solves a route over the cities and shows the result in two ways: as a cost listing with coloured
' cells in SystemGrid, and as a drawing on AddFlow1. Clicking the button copies the grid's cell
' values into Distances, runs FillGrid and Solve, then walks Path to list each leg and colour the
' start, the legs and the end. BuildGraph then places the cities on the canvas and chains them
' with links in Path order. Solve must fill Path before either part runs, and IsRunning must be
' set or BuildGraph exits.
Imports Lassalle.Flow

Namespace PMT
Partial Public Class TspForm
    Inherits Form

    Private Sub SolveButtonClick(sender As Object, e As EventArgs) Handles Button1.Click
        Dim sum As Single
        Dim rng As C1.Win.C1FlexGrid.CellRange

        If Button1.Text = "" Then
            For Iteration = 1 To CityCount
                For Candidate = 1 To CityCount
                    ' Val reads the leading number in each cell and CInt rounds it, so row is the
                    ' "from" city and column the "to" city.
                    Distances(Iteration, Candidate) = CInt(Val(SystemGrid(Iteration, Candidate)))
                Next
            Next
            FillGrid()
            ' Path(1..CityCount) is read from here on as the visiting order.
            Solve()
            sum = 0
            ListGrid.AddItem("" & CStr(Path(1)))
            ' Grid rows and columns are city numbers, so column 0 of the start city's row is its
            ' header cell.
            rng = SystemGrid.GetCellRange(Path(1), 0, Path(1), 0)
            rng.StyleNew.BackColor = Color.LightGreen
            rng = SystemGrid.GetCellRange(Path(1), Path(2), Path(1), Path(2))
            rng.StyleNew.BackColor = Color.LightYellow
            ' Candidate is reused to hold the previous city, so each leg's cell is (previous,
            ' current).
            Candidate = Path(1)
            For Iteration = 2 To CityCount
                ' For Path 3,1,2 with Distances(3,1)=4 and Distances(1,2)=6, sum is 10. No leg
                ' back to the start is added.
                sum += Distances(Path(Iteration - 1), Path(Iteration))
                ListGrid.AddItem("" & CStr(Path(Iteration)) & " of cost " & CStr(Distances(Path(Iteration - 1), Path(Iteration))))
                rng = SystemGrid.GetCellRange(Candidate, Path(Iteration), Candidate, Path(Iteration))
                rng.StyleNew.BackColor = Color.LightYellow
                Candidate = Path(Iteration)
            Next
            rng = SystemGrid.GetCellRange(Path(CityCount - 1), Path(CityCount), Path(CityCount - 1), Path(CityCount))
            rng.StyleNew.BackColor = Color.LightYellow
            ' Row 0 at the end city's column is coloured to match the end node's colour in
            ' BuildGraph.
            rng = SystemGrid.GetCellRange(0, Path(CityCount), 0, Path(CityCount))
            rng.StyleNew.BackColor = Color.OrangeRed
            ListGrid.AddItem("Tour: " & Format(sum, ""))
            IsRunning = True
        End If
        ' This is set on both branches, so BuildGraph always runs after a click.
        IsRunning = True
        BuildGraph()
    End Sub

    Public Sub BuildGraph()

        Dim var As Single
        Dim yref As Single
        Dim head As Single
        Dim D As Single
        Dim xmin As Single
        Dim xmax As Single
        Dim ymin As Single
        Dim ymax As Single
        Dim xpar As Single
        Dim par As Single
        Dim ORsize As Single
        Dim border As Single
        Dim bottomBorder As Single
        Dim leftBorder As Single
        Dim rightBorder As Single
        Dim vspace As Single
        Dim hspace As Single
        Dim rest As Integer
        Dim half As Integer
        Dim firstRight As Integer
        Dim offset As Integer
        Dim nodeL, nodeR As Node
        Dim edge As Link
        Dim nodes As List(Of Node)

        If Not IsRunning Then
            Exit Sub
        End If

        border = 5
        bottomBorder = 10
        leftBorder = 5
        rightBorder = 10
        ' Three bands result: y = border at the top, border + vspace in the middle and border +
        ' 2*vspace at the bottom.
        vspace = (AddFlow1.Height - border - bottomBorder) / 2
        hspace = CSng((AddFlow1.Width - leftBorder - rightBorder) / (CityCount / 2))
        rest = CityCount Mod 2
        ' With 6 cities, half=3 and firstRight=5, and city 4 sits alone mid-height at the right
        ' end. With 7 cities, half=4 and firstRight=5.
        If rest = 0 Then
            half = CInt(CityCount / 2)
            firstRight = half + 2
        Else
            half = CInt(CityCount / 2 + 0.5)
            firstRight = half + 1
        End If

        Geometry.UiDefaults.Sizes(1, 1) = CInt(leftBorder)
        Geometry.UiDefaults.Sizes(1, 2) = CInt(border + vspace)
        ' City 1 sits mid-height at the left edge, and cities 2..half run left to right along the
        ' top. From 7 cities up, odd-numbered ones drop 0.3*vspace to stagger the row.
        For Iteration = 2 To half
            offset = Iteration Mod 2
            If CityCount < 7 Then
                offset = 0
            End If
            Geometry.UiDefaults.Sizes(Iteration, 2) = CInt(border + vspace * 0.3 * offset)
            Geometry.UiDefaults.Sizes(Iteration, 1) = CInt(leftBorder + (Iteration - 1) * hspace)
        Next

        If rest = 0 Then
            Iteration = CInt(CityCount / 2 + 1)
            Geometry.UiDefaults.Sizes(Iteration, 2) = CInt(border + 1 * vspace)
            Geometry.UiDefaults.Sizes(Iteration, 1) = CInt(leftBorder + (CityCount - Iteration + 1) * hspace)
        End If

        ' The bottom row runs back right to left. With 6 cities, city 5 lands at x = 5 + 2*hspace
        ' and city 6 at 5 + hspace.
        For Iteration = firstRight To CityCount
            offset = Iteration Mod 2
            If CityCount < 7 Then
                offset = 0
            End If
            Geometry.UiDefaults.Sizes(Iteration, 2) = CInt(border + 2 * vspace - vspace * 0.3 * offset)
            Geometry.UiDefaults.Sizes(Iteration, 1) = CInt(leftBorder + (CityCount - Iteration + 1) * hspace)
        Next

        Geometry.UiDefaults.LayoutValue = 12536271L
        For Iteration = 1 To CityCount
            ' Rnd adds between 0 and 200 to each coordinate, so the layout differs on each draw.
            Geometry.UiDefaults.Sizes(Iteration, 1) = CInt(Geometry.UiDefaults.Sizes(Iteration, 1) + Rnd() * 200)
            Geometry.UiDefaults.Sizes(Iteration, 2) = CInt(Geometry.UiDefaults.Sizes(Iteration, 2) + Rnd() * 200)
        Next

        AddFlow1.Clear()

        head = 30
        D = 30
        ORsize = 40
        xpar = 1
        par = 1
        xmax = -1
        xmin = 99999
        ymax = -1
        ymin = 99999

        For Iteration = 1 To CityCount
            If Geometry.UiDefaults.Sizes(Iteration, 1) < xmin Then
                xmin = Geometry.UiDefaults.Sizes(Iteration, 1)
            End If
            If Geometry.UiDefaults.Sizes(Iteration, 1) > xmax Then
                xmax = Geometry.UiDefaults.Sizes(Iteration, 1)
            End If
            If Geometry.UiDefaults.Sizes(Iteration, 2) < ymin Then
                ymin = Geometry.UiDefaults.Sizes(Iteration, 2)
            End If
            If Geometry.UiDefaults.Sizes(Iteration, 2) > ymax Then
                ymax = Geometry.UiDefaults.Sizes(Iteration, 2)
            End If
        Next

        ' The x spread is scaled to the canvas width less ORsize so the nodes fit. When all x
        ' values are equal, the scale stays 1 to avoid dividing by zero.
        If xmax - xmin > 0 Then
            AddFlow1.Refresh()
            xpar = (AddFlow1.Width - 1 * ORsize) / (xmax - xmin)
        Else
            xpar = 1
        End If

        If ymax - ymin > 0 Then
            AddFlow1.Refresh()
            par = (AddFlow1.Height - 1 * ORsize) / (ymax - ymin)
        Else
            par = 1
        End If

        With AddFlow1
            .GridStyle = GridStyle.DottedLines
            .BackColor = SystemColors.Window
            .NodeModel.ShapeFamily = ShapeFamily.Ellipse
        End With

        For Iteration = 1 To CityCount
            var = (Geometry.UiDefaults.Sizes(Iteration, 1) - xmin) * xpar + 0 * ORsize
            yref = (Geometry.UiDefaults.Sizes(Iteration, 2) - ymin) * par + 0 * ORsize
            nodeL = New Node(var, yref, head, D, "Nodo", AddFlow1)
            nodeL.Text = Iteration.ToString()
            AddFlow1.AddNode(nodeL)
            ' If the start and end city are the same, the end colour wins because it is applied
            ' second.
            If Iteration = Path(1) Then
                nodeL.FillColor = Color.LightGreen
            End If
            If Iteration = Path(CityCount) Then
                nodeL.FillColor = Color.OrangeRed
            End If
            nodeL.XMoveable = True
            nodeL.YMoveable = True
        Next

        ' Node i-1 of this list is taken as city i, which relies on Items keeping the order the
        ' nodes were added in.
        nodes = AddFlow1.Items.OfType(Of Node)().ToList()
        nodeL = nodes(Path(1) - 1)
        ' This draws CityCount-1 links along Path and leaves the tour open, like the summed cost.
        For Iteration = 1 To CityCount - 1
            nodeR = nodes(Path(Iteration + 1) - 1)
            edge = New Link(nodeL, nodeR, "", AddFlow1)
            AddFlow1.AddLink(edge)
            nodeL = nodes(Path(Iteration + 1) - 1)
        Next
    End Sub

End Class
End Namespace
