' Explains single cells of the result grid Ergeb: a click on a cell in columns 2 to 5 fills
' ComboBox1 with the inputs behind that cell, highlights the source cells and drops the list open.
' The explanations read the shared arrays _seriesValues, Divisors, AltValues and ExtraValues,
' along with WindowSize, PointCount and PeriodCount, so these must already be filled for the
' clicked row. ScrollOffset controls whether cells may be edited. A validated edit in column 1
' writes straight into _seriesValues before bild0 is called.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class ZeitReih
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each click first clears and hides the list, so a click that fails a guard leaves no old
    ''' breakdown on screen. Only rows 1 to PointCount and columns 2 to 5 are explained, and nothing
    ''' is shown while ScrollOffset is 0.
    ''' </summary>
    Private Sub HandleGridMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Ergeb.MouseClick
        Dim row As Integer
        Dim col As Integer
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim pos As Integer
        Dim eintrag As String
        Dim summe As Single

        row = Ergeb.Row
        col = Ergeb.Col
        ComboBox1.Items.Clear()
        ComboBox1.Visible = False
        If col < 2 Then Exit Sub
        If row > PointCount Or col > 5 Or row = 0 Or col = 0 Then Exit Sub
        If ScrollOffset = 0 Then Exit Sub

        ' Column 2 lists the window around the row. It shows the value at row - WindowSize/2, then
        ' every value strictly inside, then the value at row + WindowSize/2 with the window size
        ' and the cell text. Rows within half a window of either end have no full window and are
        ' skipped; with WindowSize 4 and PointCount 20, only rows 3 to 18 qualify.
        If col = 2 Then
            If row <= WindowSize / 2 Then Exit Sub
            If row > PointCount - WindowSize / 2 Then Exit Sub
            eintrag = "<s309692>" & Format(Ergeb.Row, "") & "<s57464>"
            ComboBox1.Items.Add(eintrag)
            eintrag = "<s309738>" & Format(_seriesValues(CInt(row - WindowSize / 2)), "<s5492>")
            ComboBox1.Items.Add(eintrag)
            For i = CInt(row - WindowSize / 2 + 1) To CInt(row + WindowSize / 2 - 1)
                eintrag = "<s50796>" & Format(_seriesValues(i), "<s5492>")
                ComboBox1.Items.Add(eintrag)
            Next
            ' The clicked cell gets the info colour and the column 1 cells of the whole window
            ' turn pink. Nothing here resets styles, so earlier highlights stay.
            _selectedRange = Ergeb.GetCellRange(row, 2)
            _selectedRange.StyleNew.BackColor = SystemColors.Info
            _selectedRange = Ergeb.GetCellRange(CInt(row - WindowSize / 2), 1, CInt(row + WindowSize / 2), 1)
            _selectedRange.StyleNew.BackColor = Color.HotPink
            eintrag = "<s309752>" & Format(_seriesValues(CInt(row + WindowSize / 2)), "<s5492>")
            eintrag = eintrag & "<s57710>" & Format(WindowSize, "<s2254>")
            eintrag = (eintrag & "<s44742>") + Ergeb(row, Ergeb.Col)
            ComboBox1.Items.Add(eintrag)
            ComboBox1.SelectedIndex = 0
        End If

        ' When _selectedIndex is 0 the method returns before the list is made visible, and this
        ' also applies to the column 2 items just added.
        If _selectedIndex = 0 Then Exit Sub

        ' Column 3 keeps the same interior-row limits as column 2. It shows the row's series value
        ' beside its Divisors and AltValues entries, marks columns 1 and 2 pink and gives the
        ' clicked cell the info colour.
        If col = 3 Then
            If row <= WindowSize / 2 Then Exit Sub
            If row > PointCount - WindowSize / 2 Then Exit Sub
            eintrag = "<s309766>" & Format(Ergeb.Row, "") & "<s57464>"
            ComboBox1.Items.Add(eintrag)
            eintrag = Format(_seriesValues(row), "<s5492>") & "<s7656>" & Format(Divisors(row), "<s5492>") & "<s44742>" & Format(AltValues(row), "<s6982>")
            ComboBox1.Items.Add(eintrag)
            ComboBox1.SelectedIndex = 0
            _selectedRange = Ergeb.GetCellRange(row, 1, row, 2)
            _selectedRange.StyleNew.BackColor = Color.HotPink
            _selectedRange = Ergeb.GetCellRange(row, 3)
            _selectedRange.StyleNew.BackColor = SystemColors.Info
        End If

        ' Column 4 needs more than two windows of data. j is the row's position within its period,
        ' from 1 to WindowSize: with WindowSize 4, row 8 gives j 4 and row 9 gives j 1.
        If col = 4 Then
            If WindowSize >= PointCount / 2 Then Exit Sub
            j = row Mod WindowSize
            If j = 0 Then j = WindowSize
            eintrag = "<s309802>" & Format(row, "") & "<s309856>" & Format(j, "") & "<s57464>"
            ComboBox1.Items.Add(eintrag)
            k = 0
            summe = 0
            ' Visits the same position in each later period and sums its AltValues. A step past
            ' PointCount - WindowSize/2 wraps to position j of the first period and is tagged like
            ' the last entry. For example, WindowSize 4, PointCount 20 and row 7 give j 3 and i
            ' values 7, 11, 15, 19; 19 exceeds 18, so AltValues(3) is used instead.
            For i = WindowSize + j To PointCount - WindowSize + j Step WindowSize
                pos = i
                k = 0
                If i > PointCount - WindowSize / 2 Then pos = j : k = -1
                If pos = WindowSize + j Then
                    eintrag = "<s309870>" & Format(pos, "<s2254>") & "<s309882>" & Format(AltValues(pos), "<s6982>")
                ElseIf pos = PointCount - WindowSize + j Or k = -1 Then
                    eintrag = "<s309894>" & Format(pos, "<s2254>") & "<s309882>" & Format(AltValues(pos), "<s6982>") & "<s5740>"
                Else
                    eintrag = "<s309894>" & Format(pos, "<s2254>") & "<s309882>" & Format(AltValues(pos), "<s6982>")
                End If
                summe += AltValues(pos)
                ComboBox1.Items.Add(eintrag)
            Next
            ' The closing line combines PeriodCount - 1, the accumulated sum and the grid cell
            ' text.
            eintrag = ("<s7656>" & Format(PeriodCount - 1, "<s2254>") & "<s44742>" & Format(summe, "<s6982>") & "<s7656>" & Format(PeriodCount - 1, "<s2254>") & "<s44742>") + Ergeb(row, Ergeb.Col)
            ComboBox1.Items.Add(eintrag)
            ComboBox1.SelectedIndex = 0
        End If

        ' Column 5 has no boundary check. It pairs the row's series value and ExtraValues entry
        ' with the seasonal factor at position j, read as a Single array from
        ' AppResources.FontDefaults.SeasonalFactors.
        If col = 5 Then
            j = row Mod WindowSize
            If j = 0 Then j = WindowSize
            eintrag = "<s309906>" & Format(Ergeb.Row, "") & "<s57464>"
            ComboBox1.Items.Add(eintrag)
            eintrag = Format(_seriesValues(row), "<s5492>") & "<s7656>" & Format(DirectCast(AppResources.FontDefaults.SeasonalFactors, Single())(j), "<s6982>") & "<s44742>" & Format(ExtraValues(row), "<s5492>")
            ComboBox1.Items.Add(eintrag)
            eintrag = "<s309964>" & Format(j, "<s2254>") & "<s5690>" & Format(DirectCast(AppResources.FontDefaults.SeasonalFactors, Single())(j), "<s6982>")
            ComboBox1.Items.Add(eintrag)
            ComboBox1.SelectedIndex = 0
        End If

        ComboBox1.DroppedDown = True
        ComboBox1.Visible = True
    End Sub


    Private Sub HandleMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub


    ''' <summary>
    ''' Editing is turned off while ScrollOffset is -1 and allowed for any other value, and this is
    ''' decided again before each edit starts.
    ''' </summary>
    Private Sub OnGridBeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Ergeb.BeforeEdit
        If ScrollOffset = -1 Then
            Ergeb.AllowEditing = False
        Else
            Ergeb.AllowEditing = True
        End If
    End Sub


    ''' <summary>
    ''' Column 0 stays 50 pixels wide and the rest of the client width is split evenly over columns
    ''' 1 to 5; a 550 pixel client area gives each of them 100.
    ''' </summary>
    Private Sub FormatGridColumns(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer

        With Ergeb
            .Cols(0).Width = 50
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            For i = 1 To 5
                .Cols(i).Width = CInt((.ClientSize.Width - 50) / 5)
                .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                .Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
        End With
    End Sub


    Private Sub HandleValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles Ergeb.ValidateEdit
        Try
            ' Only column 1 edits in rows below PointCount are checked here.
            If Ergeb.Col = 1 And Ergeb.Row < PointCount Then
                Dim wert_num As Single

                ' A non-negative number is stored in _seriesValues at the edited row, followed by
                ' a call to bild0. Any other input shows an error and cancels the edit.
                If IsNumeric(Ergeb.Editor.Text) Then
                    wert_num = CSng(Ergeb.Editor.Text)
                    If wert_num >= 0 Then
                        _seriesValues(Ergeb.Row) = wert_num
                        bild0()
                        Exit Sub
                    End If
                End If
                MsgBox("ungültige Eingabe!", MsgBoxStyle.Critical, Me.Text)
                e.Cancel = True
            End If
        Catch ex As Exception
        End Try
    End Sub


    Private Sub HandleCloseClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub

End Class
End Namespace
