' Loads one of four built-in distance tables into the form's shared state so that the rest of the
' form can work on it. LoadExample first resets SystemGrid, AddFlow1, IsRunning, NbBox and Rounds.
' It then writes CityCount, the count shown in NaBox and the 1-based Distances matrix for the
' chosen example. FillGrid and ListGrid are handled only after those writes, and the key handlers
' for the grid and the panel's text boxes are attached last.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class TspForm
    Inherits Form

    ''' <summary>
    ''' WSH picks the example: 1 gives 14 cities and 5 rounds, 2 gives 6 cities, 3 gives 5, and 4
    ''' ends with 9. Any other value skips every block, so CityCount, NaBox and Distances keep their
    ''' previous contents, while the resets and the calls after the blocks still run.
    ''' </summary>
    Private Sub LoadExample(ByVal WSH As Integer)
        ' Declared as Control so the loop at the end can visit every child of the panel and test
        ' each one with TypeOf.
        Dim b As Control
        ' Clearing SystemGrid and calling DeleteAll on AddFlow1 before anything else means nothing
        ' from the previously loaded example is left in either one when FillGrid runs.
        SystemGrid.Clear()
        AddFlow1.DeleteAll()
        IsRunning = False
        NbBox.Text = ""
        ' Rounds defaults to 1 for every example; only example 1 raises it to 5.
        Rounds = 1
        If WSH = 1 Then
            ' CStr turns the city count into the text NaBox shows, so example 1 puts "14" in the
            ' box.
            NaBox.Text = CStr(14)
            Rounds = 5
            NbBox.Text = ""
            ' CityCount bounds the part of Distances an example fills. Entries beyond it are not
            ' cleared and keep whatever an earlier load wrote, e.g. rows 7 to 14 after switching
            ' from example 1 to example 2.
            CityCount = 14
            ' Example 1 is written column by column. In column 1 every row is 32 except rows 1 and
            ' 11, which are 0. Column 11 repeats the same pattern, so cities 1 and 11 are 0 apart
            ' in both directions.
            Distances(1, 1) = 0
            Distances(2, 1) = 32
            Distances(3, 1) = 32
            Distances(4, 1) = 32
            Distances(5, 1) = 32
            Distances(6, 1) = 32
            Distances(7, 1) = 32
            Distances(8, 1) = 32
            Distances(9, 1) = 32
            Distances(10, 1) = 32
            Distances(11, 1) = 0
            Distances(12, 1) = 32
            Distances(13, 1) = 32
            Distances(14, 1) = 32
            ' Columns 2, 3, 6, 7, 10 and 12 hold 33 for every row outside the group 2, 3, 6, 7,
            ' 10, 12 and values from 0 to 8 inside it. The pairs 2 and 12, 3 and 10, and 6 and 7
            ' are 0 apart in both directions.
            Distances(1, 2) = 33
            Distances(2, 2) = 0
            Distances(3, 2) = 2
            Distances(4, 2) = 33
            Distances(5, 2) = 33
            Distances(6, 2) = 7
            Distances(7, 2) = 7
            Distances(8, 2) = 33
            Distances(9, 2) = 33
            Distances(10, 2) = 2
            Distances(11, 2) = 33
            Distances(12, 2) = 0
            Distances(13, 2) = 33
            Distances(14, 2) = 33
            Distances(1, 3) = 33
            Distances(2, 3) = 5
            Distances(3, 3) = 0
            Distances(4, 3) = 33
            Distances(5, 3) = 33
            Distances(6, 3) = 5
            Distances(7, 3) = 5
            Distances(8, 3) = 33
            Distances(9, 3) = 33
            Distances(10, 3) = 0
            Distances(11, 3) = 33
            Distances(12, 3) = 5
            Distances(13, 3) = 33
            Distances(14, 3) = 33
            ' Columns 4 and 13 are 34 in every row except two: the diagonal and the partner city
            ' (13 for column 4, 4 for column 13), which are 0.
            Distances(1, 4) = 34
            Distances(2, 4) = 34
            Distances(3, 4) = 34
            Distances(4, 4) = 0
            Distances(5, 4) = 34
            Distances(6, 4) = 34
            Distances(7, 4) = 34
            Distances(8, 4) = 34
            Distances(9, 4) = 34
            Distances(10, 4) = 34
            Distances(11, 4) = 34
            Distances(12, 4) = 34
            Distances(13, 4) = 0
            Distances(14, 4) = 34
            ' Columns 5, 8, 9 and 14 hold 481 for every row outside the group 5, 8, 9, 14 and
            ' values from 0 to 5 inside it, e.g. Distances(8,5) = 3 and Distances(5,8) = 2. The
            ' pair 5 and 14 is 0 in both directions.
            Distances(1, 5) = 481
            Distances(2, 5) = 481
            Distances(3, 5) = 481
            Distances(4, 5) = 481
            Distances(5, 5) = 0
            Distances(6, 5) = 481
            Distances(7, 5) = 481
            Distances(8, 5) = 3
            Distances(9, 5) = 3
            Distances(10, 5) = 481
            Distances(11, 5) = 481
            Distances(12, 5) = 481
            Distances(13, 5) = 481
            Distances(14, 5) = 0
            Distances(1, 6) = 33
            Distances(2, 6) = 4
            Distances(3, 6) = 4
            Distances(4, 6) = 33
            Distances(5, 6) = 33
            Distances(6, 6) = 0
            Distances(7, 6) = 0
            Distances(8, 6) = 33
            Distances(9, 6) = 33
            Distances(10, 6) = 4
            Distances(11, 6) = 33
            Distances(12, 6) = 4
            Distances(13, 6) = 33
            Distances(14, 6) = 33
            Distances(1, 7) = 33
            Distances(2, 7) = 5
            Distances(3, 7) = 5
            Distances(4, 7) = 33
            Distances(5, 7) = 33
            Distances(6, 7) = 0
            Distances(7, 7) = 0
            Distances(8, 7) = 33
            Distances(9, 7) = 33
            Distances(10, 7) = 5
            Distances(11, 7) = 33
            Distances(12, 7) = 5
            Distances(13, 7) = 33
            Distances(14, 7) = 33
            Distances(1, 8) = 481
            Distances(2, 8) = 481
            Distances(3, 8) = 481
            Distances(4, 8) = 481
            Distances(5, 8) = 2
            Distances(6, 8) = 481
            Distances(7, 8) = 481
            Distances(8, 8) = 0
            Distances(9, 8) = 5
            Distances(10, 8) = 481
            Distances(11, 8) = 481
            Distances(12, 8) = 481
            Distances(13, 8) = 481
            Distances(14, 8) = 2
            Distances(1, 9) = 481
            Distances(2, 9) = 481
            Distances(3, 9) = 481
            Distances(4, 9) = 481
            Distances(5, 9) = 3
            Distances(6, 9) = 481
            Distances(7, 9) = 481
            Distances(8, 9) = 3
            Distances(9, 9) = 0
            Distances(10, 9) = 481
            Distances(11, 9) = 481
            Distances(12, 9) = 481
            Distances(13, 9) = 481
            Distances(14, 9) = 3
            Distances(1, 10) = 33
            Distances(2, 10) = 6
            Distances(3, 10) = 0
            Distances(4, 10) = 33
            Distances(5, 10) = 33
            Distances(6, 10) = 6
            Distances(7, 10) = 6
            Distances(8, 10) = 33
            Distances(9, 10) = 33
            Distances(10, 10) = 0
            Distances(11, 10) = 33
            Distances(12, 10) = 6
            Distances(13, 10) = 33
            Distances(14, 10) = 33
            Distances(1, 11) = 0
            Distances(2, 11) = 32
            Distances(3, 11) = 32
            Distances(4, 11) = 32
            Distances(5, 11) = 32
            Distances(6, 11) = 32
            Distances(7, 11) = 32
            Distances(8, 11) = 32
            Distances(9, 11) = 32
            Distances(10, 11) = 32
            Distances(11, 11) = 0
            Distances(12, 11) = 32
            Distances(13, 11) = 32
            Distances(14, 11) = 32
            Distances(1, 12) = 33
            Distances(2, 12) = 0
            Distances(3, 12) = 3
            Distances(4, 12) = 33
            Distances(5, 12) = 33
            Distances(6, 12) = 8
            Distances(7, 12) = 8
            Distances(8, 12) = 33
            Distances(9, 12) = 33
            Distances(10, 12) = 3
            Distances(11, 12) = 33
            Distances(12, 12) = 0
            Distances(13, 12) = 33
            Distances(14, 12) = 33
            Distances(1, 13) = 34
            Distances(2, 13) = 34
            Distances(3, 13) = 34
            Distances(4, 13) = 0
            Distances(5, 13) = 34
            Distances(6, 13) = 34
            Distances(7, 13) = 34
            Distances(8, 13) = 34
            Distances(9, 13) = 34
            Distances(10, 13) = 34
            Distances(11, 13) = 34
            Distances(12, 13) = 34
            Distances(13, 13) = 0
            Distances(14, 13) = 34
            Distances(1, 14) = 481
            Distances(2, 14) = 481
            Distances(3, 14) = 481
            Distances(4, 14) = 481
            Distances(5, 14) = 0
            Distances(6, 14) = 481
            Distances(7, 14) = 481
            Distances(8, 14) = 4
            Distances(9, 14) = 4
            Distances(10, 14) = 481
            Distances(11, 14) = 481
            Distances(12, 14) = 481
            Distances(13, 14) = 481
            Distances(14, 14) = 0
        End If
        ' Example 2 has six cities, written row by row. The matrix is not symmetric:
        ' Distances(1,2) = 3 while Distances(2,1) = 2, so code reading it must keep the index
        ' order.
        If WSH = 2 Then
            NaBox.Text = CStr(6)
            CityCount = 6
            Distances(1, 1) = 0
            Distances(1, 2) = 3
            Distances(1, 3) = 5
            Distances(1, 4) = 2
            Distances(1, 5) = 6
            Distances(1, 6) = 4
            Distances(2, 1) = 2
            Distances(2, 2) = 0
            Distances(2, 3) = 7
            Distances(2, 4) = 5
            Distances(2, 5) = 1
            Distances(2, 6) = 3
            Distances(3, 1) = 2
            Distances(3, 2) = 4
            Distances(3, 3) = 0
            Distances(3, 4) = 3
            Distances(3, 5) = 2
            Distances(3, 6) = 1
            Distances(4, 1) = 5
            Distances(4, 2) = 3
            Distances(4, 3) = 6
            Distances(4, 4) = 0
            Distances(4, 5) = 4
            Distances(4, 6) = 4
            Distances(5, 1) = 1
            Distances(5, 2) = 4
            Distances(5, 3) = 5
            Distances(5, 4) = 2
            Distances(5, 5) = 0
            Distances(5, 6) = 6
            Distances(6, 1) = 2
            Distances(6, 2) = 5
            Distances(6, 3) = 7
            Distances(6, 4) = 3
            Distances(6, 5) = 3
            Distances(6, 6) = 0
        End If
        ' Example 3 has five cities. Where an entry is written twice, as Distances(2,1) is, the
        ' later value 0 is what stays. Column 1 therefore ends as 0 in rows 2 to 5, while row 1
        ' holds 11, 28, 24 and 26 in columns 2 to 5.
        If WSH = 3 Then
            NaBox.Text = CStr(5)
            CityCount = 5
            Distances(1, 1) = 0
            Distances(1, 2) = 11
            Distances(1, 3) = 28
            Distances(1, 4) = 24
            Distances(1, 5) = 26
            Distances(2, 1) = 7
            Distances(2, 1) = 0
            Distances(2, 2) = 0
            Distances(2, 3) = 29
            Distances(2, 4) = 25
            Distances(2, 5) = 27
            Distances(3, 1) = 26
            Distances(3, 1) = 0
            Distances(3, 2) = 31
            Distances(3, 3) = 0
            Distances(3, 4) = 4
            Distances(3, 5) = 6
            Distances(4, 1) = 26
            Distances(4, 1) = 0
            Distances(4, 2) = 31
            Distances(4, 3) = 8
            Distances(4, 4) = 0
            Distances(4, 5) = 6
            Distances(5, 1) = 27
            Distances(5, 1) = 0
            Distances(5, 2) = 32
            Distances(5, 3) = 29
            Distances(5, 4) = 5
            Distances(5, 5) = 0
        End If
        ' The first table in this branch is a symmetric 6-city matrix, e.g. Distances(3,5) =
        ' Distances(5,3) = 4.
        If WSH = 4 Then
            NaBox.Text = CStr(6)
            CityCount = 6
            Distances(1, 1) = 0
            Distances(1, 2) = 15
            Distances(1, 3) = 10
            Distances(1, 4) = 11
            Distances(1, 5) = 14
            Distances(1, 6) = 17
            Distances(2, 1) = 15
            Distances(2, 2) = 0
            Distances(2, 3) = 14
            Distances(2, 4) = 19
            Distances(2, 5) = 10
            Distances(2, 6) = 7
            Distances(3, 1) = 10
            Distances(3, 2) = 14
            Distances(3, 3) = 0
            Distances(3, 4) = 5
            Distances(3, 5) = 4
            Distances(3, 6) = 7
            Distances(4, 1) = 11
            Distances(4, 2) = 19
            Distances(4, 3) = 5
            Distances(4, 4) = 0
            Distances(4, 5) = 9
            Distances(4, 6) = 12
            Distances(5, 1) = 14
            Distances(5, 2) = 10
            Distances(5, 3) = 4
            Distances(5, 4) = 9
            Distances(5, 5) = 0
            Distances(5, 6) = 3
            Distances(6, 1) = 17
            Distances(6, 2) = 7
            Distances(6, 3) = 7
            Distances(6, 4) = 12
            Distances(6, 5) = 3
            Distances(6, 6) = 0
            ' From here CityCount becomes 9 and every entry from (1,1) to (9,9) is written. This
            ' 9-city table, not the 6-city one above, is what remains when the branch ends.
            NaBox.Text = CStr(9)
            CityCount = 9
            Distances(1, 1) = 0
            Distances(1, 2) = 21
            Distances(1, 3) = 21
            Distances(1, 4) = 21
            Distances(1, 5) = 42
            Distances(1, 6) = 26
            Distances(1, 7) = 21
            Distances(1, 8) = 21
            Distances(1, 9) = 29
            ' In the 9-city table column 1 is 0 in every row, and rows 2, 4 and 7 hold the same
            ' nine values: 0, 0, 9, 0, 24, 14, 0, 9, 17.
            Distances(2, 1) = 0
            Distances(2, 2) = 0
            Distances(2, 3) = 9
            Distances(2, 4) = 0
            Distances(2, 5) = 24
            Distances(2, 6) = 14
            Distances(2, 7) = 0
            Distances(2, 8) = 9
            Distances(2, 9) = 17
            Distances(3, 1) = 0
            Distances(3, 2) = 9
            Distances(3, 3) = 0
            Distances(3, 4) = 9
            Distances(3, 5) = 30
            Distances(3, 6) = 14
            Distances(3, 7) = 9
            Distances(3, 8) = 9
            Distances(3, 9) = 17
            Distances(4, 1) = 0
            Distances(4, 2) = 0
            Distances(4, 3) = 9
            Distances(4, 4) = 0
            Distances(4, 5) = 24
            Distances(4, 6) = 14
            Distances(4, 7) = 0
            Distances(4, 8) = 9
            Distances(4, 9) = 17
            Distances(5, 1) = 0
            Distances(5, 2) = 3
            Distances(5, 3) = 9
            Distances(5, 4) = 3
            Distances(5, 5) = 0
            Distances(5, 6) = 14
            Distances(5, 7) = 3
            Distances(5, 8) = 9
            Distances(5, 9) = 9
            Distances(6, 1) = 0
            Distances(6, 2) = 9
            Distances(6, 3) = 9
            Distances(6, 4) = 9
            Distances(6, 5) = 30
            Distances(6, 6) = 0
            Distances(6, 7) = 9
            Distances(6, 8) = 9
            Distances(6, 9) = 17
            Distances(7, 1) = 0
            Distances(7, 2) = 0
            Distances(7, 3) = 9
            Distances(7, 4) = 0
            Distances(7, 5) = 24
            Distances(7, 6) = 14
            Distances(7, 7) = 0
            Distances(7, 8) = 9
            Distances(7, 9) = 17
            Distances(8, 1) = 0
            Distances(8, 2) = 9
            Distances(8, 3) = 9
            Distances(8, 4) = 9
            Distances(8, 5) = 30
            Distances(8, 6) = 14
            Distances(8, 7) = 9
            Distances(8, 8) = 0
            Distances(8, 9) = 17
            Distances(9, 1) = 0
            Distances(9, 2) = 9
            Distances(9, 3) = 9
            Distances(9, 4) = 9
            Distances(9, 5) = 22
            Distances(9, 6) = 14
            Distances(9, 7) = 9
            Distances(9, 8) = 9
            Distances(9, 9) = 0
        End If
        ' Called after the example branch, so any use it makes of CityCount and Distances sees the
        ' example just loaded, not the previous one.
        FillGrid()
        ' Setting Rows.Count to 1 drops every row of ListGrid beyond the first.
        ListGrid.Rows.Count = 1
        ' AddHandler adds a new subscription each time LoadExample runs and does not replace one
        ' added by an earlier call, so the number of times NumeinFG is attached grows with the
        ' number of loads.
        AddHandler SystemGrid.KeyPressEdit, AddressOf NumeinFG
        ' Only direct children of TableLayoutPanel1 are visited. A TextBox nested inside another
        ' container within the panel gets no handler.
        For Each b In TableLayoutPanel1.Controls
            If TypeOf b Is TextBox Then
                ' KeyPress is declared on Control, so the handler attaches through b without a
                ' cast. As with the grid handler, each call of LoadExample attaches NumeinInt
                ' again to every matching box.
                AddHandler b.KeyPress, AddressOf NumeinInt
            End If
        Next
    End Sub
End Class
End Namespace
