' Windows form that loads one of three preset data sets into parallel one-based Single arrays and
' shows them in two FlexGrid tables, glsys for the inputs and ergeb for the results. Each scenario
' menu handler calls LoadScenario, which fills the arrays and _columnCount and then calls
' InitializeGridLayout to size and fill both grids from that shared state. The constructor also
' adds an extra menu item wired to ShowHelp.
Namespace PMT
    Partial Public Class MainForm2
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Each array has slots 0 to 10. Data uses slots 1 to _columnCount, so slot r shows in grid
        ''' row r and up to ten entries fit.
        ''' </summary>
        Private _floatSeriesOne(10) As Single
        Private _floatSeriesTwo(10) As Single
        Private _baseValues(10) As Single
        Private _baseValues2(10) As Single
        Private _divisorValues(10) As Single
        Private _floatSeriesSix(10) As Single
        Private _floatSeriesSeven(10) As Single
        Private _balanceSteps(10) As Single
        Private _floatSeriesNine(10) As Single

        Public Sub New()
            InitializeComponent()
            Try
                Dim helpItem As New ToolStripMenuItem()
                With helpItem
                    .Text = ""
                    ' The font is two points larger than the item's default font, keeping name,
                    ' style and unit.
                    .Font = New Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                    AddHandler helpItem.Click, AddressOf ShowHelp
                End With
                ' Inserting at Count - 1 puts the item before the last existing menu entry. With
                ' an empty strip the index is -1, Insert throws, and the catch leaves the form
                ' without the item.
                MenuStrip1.Items.Insert(MenuStrip1.Items.Count - 1, helpItem)
            Catch ex As Exception
            End Try
        End Sub

        Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
            Me.Close()
        End Sub

        Private Sub InitializeGridLayout()
            Dim row As Integer
            Dim resultHeader As C1.Win.C1FlexGrid.CellRange
            Dim systemHeader As C1.Win.C1FlexGrid.CellRange

            ' Row 0 is the header, so both grids get one row per entry plus one.
            Me.glsys.Rows.Count = _columnCount + 1
            Me.ergeb.Rows.Count = _columnCount + 1
            ' Drops styles left from an earlier load before the header style is set again.
            Me.ergeb.Clear(C1.Win.C1FlexGrid.ClearFlags.Style)

            Me.glsys.SetData(0, 0, "")
            Me.glsys.SetData(0, 1, "")
            Me.glsys.SetData(0, 2, "")
            Me.glsys.SetData(0, 3, "")
            Me.glsys.SetData(0, 4, "")

            For row = 1 To _columnCount
                Me.glsys.SetData(row, 0, Format(row, ""))
            Next

            Me.ergeb.SetData(0, 0, "")

            ' Columns 1 to 4 of glsys show _floatSeriesOne, _baseValues, _baseValues2 and
            ' _divisorValues for each row. Str adds a leading space to non-negative numbers.
            For row = 1 To _columnCount
                Me.glsys.SetData(row, 0, Format(row, ""))
                Me.glsys.SetData(row, 1, Str(_floatSeriesOne(row)))
                Me.glsys.SetData(row, 2, Str(_baseValues(row)))
                Me.glsys.SetData(row, 3, Format(_baseValues2(row), ""))
                Me.glsys.SetData(row, 4, Str(_divisorValues(row)))
                Me.ergeb.SetData(row, 0, Format(row, ""))
            Next

            With Me.ergeb
                ' The range covers all of row 0, so the header colours reach every column.
                resultHeader = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                resultHeader.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                resultHeader.StyleNew.ForeColor = Color.Blue
            End With

            With Me.glsys
                systemHeader = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                systemHeader.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                systemHeader.StyleNew.ForeColor = Color.Blue
            End With
        End Sub

        ''' <summary>
        ''' Numbers other than 1 to 3 change no data but still redraw the grids. Slots above the new
        ''' _columnCount keep older values: loading scenario 3 (five entries) and then scenario 1
        ''' (three) leaves slots 4 and 5 holding scenario 3's numbers, hidden because the grids then
        ''' have only four rows.
        ''' </summary>
        Private Sub LoadScenario(ByVal scenario As Integer)
            If scenario = 1 Then
                _columnCount = 3
                _floatSeriesOne(1) = 1
                _floatSeriesOne(2) = 2
                _floatSeriesOne(3) = 2
                _baseValues(1) = 10
                _baseValues(2) = 12
                _baseValues(3) = 8
                _baseValues2(1) = 1
                _baseValues2(2) = 2
                _baseValues2(3) = 1
                _divisorValues(1) = 30
                _divisorValues(2) = 50
                _divisorValues(3) = 40
            End If

            If scenario = 2 Then
                _columnCount = 4
                _floatSeriesOne(1) = 3000
                _floatSeriesOne(2) = 2000
                _floatSeriesOne(3) = 5000
                _floatSeriesOne(4) = 1000
                _baseValues(1) = 10000
                _baseValues(2) = 5000
                _baseValues(3) = 50000
                _baseValues(4) = 10000
                _baseValues2(1) = 0.001
                _baseValues2(2) = 0.002
                _baseValues2(3) = 0.005
                _baseValues2(4) = 0.003
                _divisorValues(1) = 1000
                _divisorValues(2) = 1000
                _divisorValues(3) = 2000
                _divisorValues(4) = 2000
            End If

            If scenario = 3 Then
                _columnCount = 5
                _floatSeriesOne(1) = 20
                _floatSeriesOne(2) = 40
                _floatSeriesOne(3) = 28
                _floatSeriesOne(4) = 60
                _floatSeriesOne(5) = 16
                _baseValues(1) = 100
                _baseValues(2) = 400
                _baseValues(3) = 350
                _baseValues(4) = 200
                _baseValues(5) = 100
                _baseValues2(1) = 0
                _baseValues2(2) = 0
                _baseValues2(3) = 0
                _baseValues2(4) = 0
                _baseValues2(5) = 0
                _divisorValues(1) = 40
                _divisorValues(2) = 25
                _divisorValues(3) = 30
                _divisorValues(4) = 27
                _divisorValues(5) = 80
            End If

            ' Moves both cursors to the top-left cell before the row counts change, so the
            ' selection lies inside the grid at any size.
            Me.glsys.Select(0, 0)
            Me.ergeb.Select(0, 0)
            InitializeGridLayout()
            ' Shows the entry count; _denominator goes back to 0 and Combo1 is hidden for each new
            ' load.
            NPbox.Text = Format(_columnCount, "")
            _denominator = 0
            Combo1.Visible = False
        End Sub

        Private Sub OnScenarioOneClick(sender As Object, e As EventArgs) Handles Beispiel1ToolStripMenuItem.Click
            LoadScenario(1)
        End Sub

        Private Sub OnScenarioTwoClick(sender As Object, e As EventArgs) Handles Beispiel2ToolStripMenuItem.Click
            LoadScenario(2)
        End Sub

        Private Sub OnScenarioThreeClick(sender As Object, e As EventArgs) Handles Beispiel3ToolStripMenuItem.Click
            LoadScenario(3)
        End Sub

    End Class
End Namespace
