Namespace Global.C1.Win.C1FlexGrid

    ''' <summary>
    ''' A block of cells of a grid (from GetCellRange or Selection). r1/c1 and r2/c2 are two
    ''' opposite corners; TopRow/BottomRow/LeftCol/RightCol give the normalised edges.
    ''' </summary>
    Public Structure CellRange
        Public r1 As Integer
        Public c1 As Integer
        Public r2 As Integer
        Public c2 As Integer
        Friend _grid As C1FlexGridBase

        Friend Sub New(grid As C1FlexGridBase, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer)
            _grid = grid
            r1 = row1 : c1 = col1 : r2 = row2 : c2 = col2
        End Sub

        Public ReadOnly Property TopRow As Integer
            Get
                Return Math.Min(r1, r2)
            End Get
        End Property

        Public ReadOnly Property BottomRow As Integer
            Get
                Return Math.Max(r1, r2)
            End Get
        End Property

        Public ReadOnly Property LeftCol As Integer
            Get
                Return Math.Min(c1, c2)
            End Get
        End Property

        Public ReadOnly Property RightCol As Integer
            Get
                Return Math.Max(c1, c2)
            End Get
        End Property

        Public ReadOnly Property IsSingleCell As Boolean
            Get
                Return r1 = r2 AndAlso c1 = c2
            End Get
        End Property

        ''' <summary>True when the range lies inside its grid.</summary>
        Public ReadOnly Property IsValid As Boolean
            Get
                If _grid Is Nothing Then Return False
                Return TopRow >= 0 AndAlso LeftCol >= 0 AndAlso BottomRow < _grid.Rows.Count AndAlso RightCol < _grid.Cols.Count
            End Get
        End Property

        Public Sub Normalize()
            Dim t = TopRow, b = BottomRow, l = LeftCol, r = RightCol
            r1 = t : r2 = b : c1 = l : c2 = r
        End Sub

        Public Function Contains(row As Integer, col As Integer) As Boolean
            Return ContainsRow(row) AndAlso ContainsCol(col)
        End Function

        Public Function ContainsRow(row As Integer) As Boolean
            Return row >= TopRow AndAlso row <= BottomRow
        End Function

        Public Function ContainsCol(col As Integer) As Boolean
            Return col >= LeftCol AndAlso col <= RightCol
        End Function

        Private Function Grid() As C1FlexGridBase
            If _grid Is Nothing Then Throw New InvalidOperationException("The CellRange does not belong to a grid.")
            Return _grid
        End Function

        ''' <summary>Iterates the cells of the range that lie inside the grid.</summary>
        Friend Iterator Function Cells() As IEnumerable(Of Drawing.Point)
            Dim g = Grid()
            Dim rb = Math.Min(BottomRow, g.Rows.Count - 1)
            Dim cr = Math.Min(RightCol, g.Cols.Count - 1)
            For r = Math.Max(0, TopRow) To rb
                For c = Math.Max(0, LeftCol) To cr
                    Yield New Drawing.Point(c, r)
                Next
            Next
        End Function

        ''' <summary>Value of the top-left cell; setting assigns the value to every cell.</summary>
        Public Property Data As Object
            Get
                Return Grid().GetData(TopRow, LeftCol)
            End Get
            Set(value As Object)
                Dim g = Grid()
                g.BeginUpdate()
                Try
                    For Each p In Cells()
                        g.SetData(p.Y, p.X, value)
                    Next
                Finally
                    g.EndUpdate()
                End Try
            End Set
        End Property

        ''' <summary>Tab/new-line separated text of the range.</summary>
        Public Property Clip As String
            Get
                Return Grid().GetClip(Me)
            End Get
            Set(value As String)
                Grid().SetClip(Me, value, True)
            End Set
        End Property

        ''' <summary>The custom style shared by all cells of the range (Nothing if they differ or have none).</summary>
        Public Property Style As CellStyle
            Get
                Dim g = Grid()
                Dim first = True
                Dim result As CellStyle = Nothing
                For Each p In Cells()
                    Dim s = g.GetCellStyle(p.Y, p.X)
                    If first Then
                        result = s
                        first = False
                    ElseIf s IsNot result Then
                        Return Nothing
                    End If
                Next
                Return result
            End Get
            Set(value As CellStyle)
                Dim g = Grid()
                For Each p In Cells()
                    g.SetCellStyleSilently(p.Y, p.X, value)
                Next
                g.InvalidateGrid()
            End Set
        End Property

        ''' <summary>
        ''' The range's custom style, to change the look of these cells: the style the cells share
        ''' when no cell outside the range uses it, otherwise a new style (a copy of the shared one,
        ''' if any) that is assigned to the range.
        ''' </summary>
        Public ReadOnly Property StyleNew As CellStyle
            Get
                Dim s = Style
                If s Is Nothing OrElse s._cellRefs > CellCount() Then
                    Dim n = Grid().Styles.AddUnique()
                    If s IsNot Nothing Then n.CopyFrom(s)
                    Style = n
                    s = n
                End If
                Return s
            End Get
        End Property

        Private Function CellCount() As Integer
            Dim g = Grid()
            Dim rows = Math.Min(BottomRow, g.Rows.Count - 1) - Math.Max(0, TopRow) + 1
            Dim cols = Math.Min(RightCol, g.Cols.Count - 1) - Math.Max(0, LeftCol) + 1
            Return Math.Max(0, rows) * Math.Max(0, cols)
        End Function

        ''' <summary>Check box state of the top-left cell; setting applies it to every cell.</summary>
        Public Property Checkbox As CheckEnum
            Get
                Return Grid().GetCellCheck(TopRow, LeftCol)
            End Get
            Set(value As CheckEnum)
                Dim g = Grid()
                For Each p In Cells()
                    g.SetCellCheck(p.Y, p.X, value)
                Next
            End Set
        End Property

        Public Sub Clear(flags As ClearFlags)
            Grid().Clear(flags, Me)
        End Sub

        Public Overrides Function ToString() As String
            Return String.Format("({0},{1})-({2},{3})", r1, c1, r2, c2)
        End Function
    End Structure

End Namespace
