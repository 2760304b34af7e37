' Fills the form with one of three built-in sample data sets when the matching menu item is
' clicked, each click handler passing a fixed number to one loader. The loader clears the shared
' per-period arrays and writes fixed values into them and into the input text boxes. It then
' derives a 0/1 flag for each period, resizes and clears the grids, and writes the period data
' into the header and rows of Grid3. _periodCount is assigned inside the case, and every later
' loop and grid size depends on it. The per-period arrays are used from index 1 to the period
' count, and slot 0 is never written.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class StaticWarte
    Inherits Form

#Region "WZ"

    ''' <summary>
    ''' Number of periods in the loaded example, used for every per-period loop and grid size below.
    ''' </summary>
    Private _periodCount As Integer
    ''' <summary>
    ''' Factor applied to FirstColumnValues to get SecondColumnValues in example 1; examples 2 and 3
    ''' also set it to 0.3 but write the products out directly.
    ''' </summary>
    Private _bestCost As Single

#End Region

#Region "WZ"

    ''' <summary>
    ''' An index outside 1 to 3 matches no case: the arrays are still cleared and the grids rebuilt,
    ''' but _periodCount keeps its previous value.
    ''' </summary>
    Private Sub LoadExample(ByVal index As Integer)
        Dim row As Integer
        Dim grid As C1FlexGrid
        Dim range As CellRange

        ' Only these three arrays are cleared; FirstColumnValues and SecondColumnValues keep any
        ' entries beyond the new period count.
        Array.Clear(_bufferLevels, 0, _bufferLevels.Length)
        Array.Clear(ThirdColumnCodes, 0, ThirdColumnCodes.Length)
        Array.Clear(LastColumnValues, 0, LastColumnValues.Length)
        TabControl1.SelectedIndex = 0

        Select Case index
            Case 1
                NPbox.Text = GetResourceObject(2194)
                Betaziel.Text = Format(0.95, GetResourceObject(5492))
                CVBox.Text = Format(0.3, GetResourceObject(5492))
                _bestCost = 0.3
                _periodCount = 8
                FirstColumnValues(1) = 100
                FirstColumnValues(2) = 100
                FirstColumnValues(3) = 100
                FirstColumnValues(4) = 100
                FirstColumnValues(5) = 100
                FirstColumnValues(6) = 100
                FirstColumnValues(7) = 100
                FirstColumnValues(8) = 100
                ' The parameter index is reused as the loop counter, which is harmless because
                ' Select Case has already read it. With 100 in every period and a factor of 0.3,
                ' each SecondColumnValues entry becomes 30.
                For index = 1 To _periodCount
                    SecondColumnValues(index) = _bestCost * FirstColumnValues(index)
                Next index
                Array.Clear(LastColumnValues, 0, LastColumnValues.Length)
                LastColumnValues(1) = 200
                LastColumnValues(5) = 200
                LastColumnValues(7) = 400
                ' These flags match the ones the loop after the Select derives from
                ' LastColumnValues, and that loop overwrites them anyway.
                ThirdColumnCodes(1) = 1
                ThirdColumnCodes(5) = 1
                ThirdColumnCodes(7) = 1
                Sbox.Text = GetResourceObject(50762)
                Hbox.Text = GetResourceObject(28086)

            Case 2
                NPbox.Text = GetResourceObject(2200)
                Betaziel.Text = Format(0.95, GetResourceObject(5492))
                CVBox.Text = Format(0.3, GetResourceObject(5492))
                _periodCount = 10
                _bestCost = 0.3
                FirstColumnValues(1) = 200
                FirstColumnValues(2) = 50
                FirstColumnValues(3) = 100
                FirstColumnValues(4) = 300
                FirstColumnValues(5) = 150
                FirstColumnValues(6) = 200
                FirstColumnValues(7) = 100
                FirstColumnValues(8) = 50
                FirstColumnValues(9) = 200
                FirstColumnValues(10) = 150
                ' Each value is 0.3 times the matching FirstColumnValues entry: for example, 200
                ' gives 60 and 50 gives 15.
                SecondColumnValues(1) = 60
                SecondColumnValues(2) = 15
                SecondColumnValues(3) = 30
                SecondColumnValues(4) = 90
                SecondColumnValues(5) = 45
                SecondColumnValues(6) = 60
                SecondColumnValues(7) = 30
                SecondColumnValues(8) = 15
                SecondColumnValues(9) = 60
                SecondColumnValues(10) = 45
                ' Only period 1 gets a positive last-column value, so after the flag loop only
                ' ThirdColumnCodes(1) is 1.
                LastColumnValues(1) = 1000
                Sbox.Text = GetResourceObject(288738)
                Hbox.Text = GetResourceObject(28086)

            Case 3
                NPbox.Text = GetResourceObject(2200)
                ' Same data as example 2 except for this lower target ratio and a second positive
                ' last-column value in period 5, which makes periods 1 and 5 flagged.
                Betaziel.Text = Format(0.6, GetResourceObject(5492))
                CVBox.Text = Format(0.3, GetResourceObject(5492))
                _periodCount = 10
                _bestCost = 0.3
                FirstColumnValues(1) = 200
                FirstColumnValues(2) = 50
                FirstColumnValues(3) = 100
                FirstColumnValues(4) = 300
                FirstColumnValues(5) = 150
                FirstColumnValues(6) = 200
                FirstColumnValues(7) = 100
                FirstColumnValues(8) = 50
                FirstColumnValues(9) = 200
                FirstColumnValues(10) = 150
                SecondColumnValues(1) = 60
                SecondColumnValues(2) = 15
                SecondColumnValues(3) = 30
                SecondColumnValues(4) = 90
                SecondColumnValues(5) = 45
                SecondColumnValues(6) = 60
                SecondColumnValues(7) = 30
                SecondColumnValues(8) = 15
                SecondColumnValues(9) = 60
                SecondColumnValues(10) = 45
                LastColumnValues(1) = 1000
                LastColumnValues(5) = 1000
                Sbox.Text = GetResourceObject(119426)
                Hbox.Text = GetResourceObject(28086)
        End Select

        ' Derives each flag from the last-column value: 1 where it is positive and 0 otherwise,
        ' for periods 1 through _periodCount.
        For index = 1 To _periodCount
            If LastColumnValues(index) > 0 Then
                ThirdColumnCodes(index) = 1
            Else
                ThirdColumnCodes(index) = 0
            End If
        Next index

        RepBox.Visible = False
        LblReplikationen.Visible = False
        RepBox.Text = GetResourceObject(76324)

        ' Grid1 ends with 7 columns and _periodCount + 10 rows, which is 20 rows for the 10-period
        ' examples.
        Grid1.Clear()
        Grid1.Cols.Count = 7
        Grid1.Rows.Count = _periodCount + 10
        ToolStripStatusLabel1.Text = ""

        Grid3.Clear()
        Grid3.Cols.Count = 11
        Grid3.Rows.Count = 10 * _periodCount + 10
        ' The second clear and resize set the final shape: 11 columns and one header row plus one
        ' row per period, which is 11 rows for 10 periods.
        Grid3.Clear()
        Grid3.Cols.Count = 11
        Grid3.Rows.Count = _periodCount + 1

        Grid1.Clear()
        Grid1.Cols.Count = 7
        Grid1.Rows.Count = _periodCount + 10

        ' ProtGrid gets _periodCount + 3 columns and _periodCount + 1 rows, which is 13 by 11 for
        ' ten periods.
        ProtGrid.Clear()
        ProtGrid.Cols.Count = _periodCount + 3
        ProtGrid.Rows.Count = _periodCount + 1
        ToolStripStatusLabel1.Text = Nothing

        AutoSizeGridColumns(Nothing, Nothing)

        ' Row 0 of Grid3 holds the column captions, some of them built by appending resource text
        ' to shared localized strings.
        Grid3(0, 0) = GetResourceObject(7742)
        Grid3(0, 1) = GetResourceObject(288750)
        Grid3(0, 2) = Localization.SharedState.ErrorText & GetResourceObject(292498)
        Grid3(0, 3) = Localization.SharedState.EmptyGridMessage
        Grid3(0, 4) = GetResourceObject(288784)
        Grid3(0, 5) = Localization.SharedState.ErrorText & GetResourceObject(292514)
        Grid3(0, 6) = Localization.SharedState.Caption1 & GetResourceObject(294000)
        Grid3(0, 7) = GetResourceObject(288830)
        Grid3(0, 8) = GetResourceObject(289220)
        Grid3(0, 9) = GetResourceObject(294014)
        Grid3(0, 10) = Localization.SharedState.Caption2

        ' Each row fills only columns 0 to 3 and column 6; columns 4, 5 and 7 to 10 stay empty
        ' after the clear.
        For row = 1 To _periodCount
            Grid3(row, 0) = Format(row, GetResourceObject(2254))
            Grid3(row, 1) = Format(FirstColumnValues(row), GetResourceObject(2254))
            Grid3(row, 2) = Format(SecondColumnValues(row), GetResourceObject(5492))
            Grid3(row, 3) = Format(ThirdColumnCodes(row), GetResourceObject(2254))
            Grid3(row, 6) = Format(LastColumnValues(row), GetResourceObject(2254))
        Next row

        grid = Grid3
        ' The style applies only to header row 0, across all 11 columns.
        range = grid.GetCellRange(0, 0, 0, grid.Cols.Count - 1)
        range.StyleNew.BackColor = Color.Yellow
        range.StyleNew.ForeColor = Color.Blue
        grid = Nothing

    End Sub

    ''' <summary>
    ''' Each menu handler passes its fixed example number to LoadExample.
    ''' </summary>
    Private Sub OnExample1Click(ByVal sender As Object, ByVal e As EventArgs) Handles Beispiel1ToolStripMenuItem.Click
        LoadExample(1)
    End Sub

    Private Sub OnExample2Click(ByVal sender As Object, ByVal e As EventArgs) Handles Beispiel2ToolStripMenuItem.Click
        LoadExample(2)
    End Sub

    Private Sub OnExample3Click(ByVal sender As Object, ByVal e As EventArgs) Handles Beispiel3ToolStripMenuItem.Click
        LoadExample(3)
    End Sub

#End Region

End Class
End Namespace
