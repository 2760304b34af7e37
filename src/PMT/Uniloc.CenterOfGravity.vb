' Computes a weighted center of gravity from up to ten entered locations plus a base point, then
' writes the total weight and the resulting coordinates into the List1 grid. _locationCount is
' reset to 0 on entry and set to -1 when input is missing, unparsable or has a non-positive total
' weight. After a successful calculation, the inputs are locked and BuildLayout(0) runs. The
' splitter and resize handlers give the grid three equal columns and rebuild the layout for the
' page after _currentPage.
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Sizer

Namespace PMT
Partial Public Class Uniloc
    Inherits System.Windows.Forms.Form


    Private Sub CalculateCenterOfGravity()
        Dim a, b, e, g As Single
        Dim i As Integer
        Dim j As Control
        _locationCount = 0
        ' Cuts the grid back to its first row so earlier results are cleared before new lines are
        ' added.
        List1.Rows.Count = 1
        If Xpk.Text = "" Then GoTo DatoErrado
        If Ypk.Text = "" Then GoTo DatoErrado
        If Llk.Text = "" Then GoTo DatoErrado
        If C2k.Text = "" Then GoTo DatoErrado
        If C3k.Text = "" Then GoTo DatoErrado
        ' From here, any text that CSng or CInt cannot convert jumps to DatoErrado. Rows 1 to 3
        ' are always read, while rows 4 to 10 are read only when _columnCount reaches them.
        On Error GoTo DatoErrado
        _baseline(1) = CSng(Xpk.Text)
        _baseline(2) = CSng(Ypk.Text)
        _columnCount = CInt(Llk.Text)
        _baselineFactor = CSng(C2k.Text)
        _baseScale = CSng(C3k.Text)
        _gridValues(1, 1) = CSng(TextBox1.Text)
        _gridValues(1, 2) = CSng(TextBox11.Text)
        _weights(1) = CSng(TextBox21.Text)
        _gridValues(2, 1) = CSng(TextBox2.Text)
        _gridValues(2, 2) = CSng(TextBox12.Text)
        _weights(2) = CSng(TextBox22.Text)
        _gridValues(3, 1) = CSng(TextBox3.Text)
        _gridValues(3, 2) = CSng(TextBox13.Text)
        _weights(3) = CSng(TextBox23.Text)
        If _columnCount >= 4 Then
            _gridValues(4, 1) = CSng(TextBox4.Text)
            _gridValues(4, 2) = CSng(TextBox14.Text)
            _weights(4) = CSng(TextBox24.Text)
        End If
        If _columnCount >= 5 Then
            _gridValues(5, 1) = CSng(TextBox5.Text)
            _gridValues(5, 2) = CSng(TextBox15.Text)
            _weights(5) = CSng(TextBox25.Text)
        End If
        If _columnCount >= 6 Then
            _gridValues(6, 1) = CSng(TextBox6.Text)
            _gridValues(6, 2) = CSng(TextBox16.Text)
            _weights(6) = CSng(TextBox26.Text)
        End If
        If _columnCount >= 7 Then
            _gridValues(7, 1) = CSng(TextBox7.Text)
            _gridValues(7, 2) = CSng(TextBox17.Text)
            _weights(7) = CSng(TextBox27.Text)
        End If
        If _columnCount >= 8 Then
            _gridValues(8, 1) = CSng(TextBox8.Text)
            _gridValues(8, 2) = CSng(TextBox18.Text)
            _weights(8) = CSng(TextBox28.Text)
        End If
        If _columnCount >= 9 Then
            _gridValues(9, 1) = CSng(TextBox9.Text)
            _gridValues(9, 2) = CSng(TextBox19.Text)
            _weights(9) = CSng(TextBox29.Text)
        End If
        If _columnCount >= 10 Then
            _gridValues(10, 1) = CSng(TextBox10.Text)
            _gridValues(10, 2) = CSng(TextBox20.Text)
            _weights(10) = CSng(TextBox30.Text)
        End If
        ' Restores default error handling, so later faults are raised instead of being reported as
        ' bad input.
        On Error GoTo 0
        _accumulator = 0
        For i = 1 To _columnCount
            _accumulator = _accumulator + _weights(i)
        Next
        ' A zero or negative total weight is treated as invalid input, and nothing is added to the
        ' grid.
        If _accumulator <= 0 Then GoTo DatoErrado
        List1.AddItem(Localization.SharedState.TotalCaption & "" & Format(_accumulator, ""))
        b = 0
        e = 0
        a = 0
        g = 0
        ' Each location's weight is scaled by _baseScale, and the base point then gets weight
        ' _baselineFactor times the total. For example, points (0,0) and (10,0) with weight 1
        ' each, _baseScale 1, _baselineFactor 0.5 and base (0,10) give a=3, b=10, e=10, so the
        ' result is about (3.33, 3.33).
        For i = 1 To _columnCount
            g = _baseScale * _weights(i)
            b = b + g * _gridValues(i, 1)
            e = e + g * _gridValues(i, 2)
            a = a + g
        Next
        g = _baselineFactor * _accumulator
        b = b + g * _baseline(1)
        e = e + g * _baseline(2)
        a = a + g
        _demands(1) = b / a
        _demands(2) = e / a
        List1.AddItem(Localization.SharedState.ResultCaption & "" & Format(_demands(1), "") & "" & Format(_demands(2), ""))
        ' Reached only on success, this locks every input so the shown result stays tied to the
        ' values that produced it.
        Xpk.Enabled = False
        Ypk.Enabled = False
        C2k.Enabled = False
        C3k.Enabled = False
        Button1.Text = "" & Localization.SharedState.ButtonCaption
        Llk.Enabled = False
        For Each j In TableLayoutPanel1.Controls
            If TypeOf j Is TextBox Then
                j.Enabled = False
            End If
        Next
        BuildLayout(0)
        Exit Sub
' Reached only through GoTo. The value -1 tells callers the calculation failed, and the grid keeps
' only its first row.
DatoErrado:
        _locationCount = -1
    End Sub

    Private Sub OnSplitterMoved(sender As Object, e As C1SizerEventArgs) Handles C1Sizer1.SplitterMoved
        With List1
            .AllowMerging = AllowMergingEnum.Spill
            .Cols.Count = 3
            .Cols.Fixed = 0
            ' Splits the client width evenly across the three columns.
            .Cols(0).Width = CInt(.ClientSize.Width / 3)
            .Cols(1).Width = CInt(.ClientSize.Width / 3)
            .Cols(2).Width = CInt(.ClientSize.Width / 3)
        End With
        ' Reuses the resize handler to clear the star widths and rebuild the layout.
        OnFormResize(Nothing, Nothing)
    End Sub

    Private Sub OnFormResize(sender As Object, e As EventArgs) Handles Me.Resize
        With List1
            ' Empty star widths keep the columns at the fixed widths set in the splitter handler.
            .Cols(0).StarWidth = ""
            .Cols(1).StarWidth = ""
            .Cols(2).StarWidth = ""
        End With
        ' Exceptions from BuildLayout are caught and ignored, so a resize never raises from this
        ' handler.
        Try
            BuildLayout(_currentPage + 1)
        Catch ex As Exception
        End Try
    End Sub
End Class
End Namespace
