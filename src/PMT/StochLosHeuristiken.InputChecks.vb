' Filters keystrokes so that only digits, control keys and at most one
' Geometry.UiDefaults.DefaultValue character reach a text box or the fg3 and fg1 cell editors, and
' shows Localization.SharedState.OkOnly2 through ErrorProvider1 when a key is refused. On every
' form resize it also spreads the widths of both grids' columns across their client areas.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class StochLosHeuristiken
    Inherits System.Windows.Forms.Form

#Region "Numeric Textboxes"

    ''' <summary>
    ''' sender is used late-bound as the edited control, so it must expose Text. Clearing the error
    ''' first removes an earlier warning once a valid key arrives.
    ''' </summary>
    Public Sub Numein(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        ErrorProvider1.SetError(sender, "")
        ' Control characters such as backspace pass so editing still works. The special character
        ' is refused when IndexOf finds it already in the text.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = Geometry.UiDefaults.DefaultValue And sender.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(sender, Localization.SharedState.OkOnly2)
            ' Marking the key handled discards it.
            e.Handled = True
        End If
    End Sub

    Public Sub NumeinFG(sender As Object, e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
        ErrorProvider1.SetError(fg3.Editor, "")
        ' Same rule, but the text is read from fg3.Editor rather than sender.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = Geometry.UiDefaults.DefaultValue And fg3.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(fg3.Editor, Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

    Public Sub NumeinFG1(sender As Object, e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
        ErrorProvider1.SetError(fg1.Editor, "")
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = Geometry.UiDefaults.DefaultValue And fg1.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(fg1.Editor, Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

#End Region

#Region "Berechnungen"

    Private Sub AutoSizeGridColumns(sender As Object, e As EventArgs) Handles MyBase.Resize
        Dim i As Integer
        Dim currentgrid As C1FlexGrid
        Dim secondgrid As C1FlexGrid
        currentgrid = fg3
        currentgrid.Refresh()
        currentgrid.Cols(0).Width = 150
        For i = 0 To currentgrid.Cols.Count - 1
            ' Column 0 keeps 150 px and the others share the rest, e.g. 750 px with 5 columns
            ' gives (750-150)/4 = 150 each.
            If i > 0 Then currentgrid.Cols(i).Width = CInt((currentgrid.ClientSize.Width - currentgrid.Cols(0).Width) / (currentgrid.Cols.Count - 1))
            currentgrid.Cols(i).TextAlign = TextAlignEnum.CenterCenter
            currentgrid.Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
        Next
        currentgrid = Nothing
        secondgrid = fg1
        secondgrid.Refresh()
        For i = 0 To secondgrid.Cols.Count - 1
            ' fg1 splits its full width evenly, e.g. 600 px over 4 columns gives 150 each.
            secondgrid.Cols(i).Width = CInt(secondgrid.ClientSize.Width / secondgrid.Cols.Count)
            secondgrid.Cols(i).TextAlign = TextAlignEnum.CenterCenter
            secondgrid.Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
        Next
        secondgrid = Nothing
    End Sub

#End Region

End Class

End Namespace
