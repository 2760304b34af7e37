' Restricts keyboard input to digits, control keys and one occurrence of UiDefaults.DefaultValue,
' both for ordinary controls (Numein) and for the FGRendVar cell editor (NumeinFG), showing
' SharedState.OkOnly2 through ErrorProvider1 when a key is rejected. Each time the form is
' resized, the grids FGRendVar, FGNumFab and FGDimFab get new column widths that fill their client
' width, and their text is centred.
Imports c1.win.c1flexgrid
Imports Geometry
Imports Localization

Namespace PMT
Partial Public Class StaticDynamic
    Inherits System.Windows.Forms.Form

    Public Sub Numein(ByVal sender As Object, ByVal e As  _
            System.Windows.Forms.KeyPressEventArgs)
        ' Controlo che sia un carattere numerico o backspace o cancella con mouse
        Me.ErrorProvider1.SetError(CType(sender, System.Windows.Forms.Control), "")
        ' Control characters such as backspace always pass. UiDefaults.DefaultValue passes only
        ' while the text does not yet contain it, so at most one can be typed.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or _
                (e.KeyChar = UiDefaults.DefaultValue And _
                sender.Text.IndexOf(UiDefaults.DefaultValue) = -1)) Then
            Me.ErrorProvider1.SetError(CType(sender, System.Windows.Forms.Control), SharedState.OkOnly2)
            ' Marking the event handled drops the key, so it never reaches the control's text.
            e.Handled = True
        End If
    End Sub
    Public Sub NumeinFG(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
        ' This is the same rule as Numein, but the text and the error icon belong to the grid's
        ' active cell editor rather than to the sender.
        Me.ErrorProvider1.SetError(Me.FGRendVar.Editor, "")
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or _
                (e.KeyChar = UiDefaults.DefaultValue And _
                Me.FGRendVar.Editor.Text.IndexOf(UiDefaults.DefaultValue) = -1)) Then
            Me.ErrorProvider1.SetError(Me.FGRendVar.Editor, SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

    Private Sub DistributeColumnWidths(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Dim col As Integer

        Dim C1FlexGridVar As C1.Win.C1FlexGrid.C1FlexGrid = CType(Me.FGRendVar, C1.Win.C1FlexGrid.C1FlexGrid)
        ' BeginUpdate and EndUpdate hold back repainting until every column has been resized.
        C1FlexGridVar.BeginUpdate()
        ' The first column gets half of an equal share. For example, a client width of 600 with 4
        ' columns gives 600 / 4 / 2 = 75.
        C1FlexGridVar.Cols(0).Width = CInt(C1FlexGridVar.ClientSize.Width / C1FlexGridVar.Cols.Count / 2)
        C1FlexGridVar.Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        C1FlexGridVar.Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        For col = 1 To C1FlexGridVar.Cols.Count - 1
            ' The other columns split what is left evenly: (600 - 75) / 3 = 175 each. Because CInt
            ' rounds, the total can differ slightly from the client width.
            C1FlexGridVar.Cols(col).Width = _
                CInt((C1FlexGridVar.ClientSize.Width - C1FlexGridVar.Cols(0).Width) / (C1FlexGridVar.Cols.Count - 1))
            C1FlexGridVar.Cols(col).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            C1FlexGridVar.Cols(col).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Next
        C1FlexGridVar.EndUpdate()
        C1FlexGridVar = Nothing

        Dim C1FlexGridNF As C1.Win.C1FlexGrid.C1FlexGrid = CType(Me.FGNumFab, C1.Win.C1FlexGrid.C1FlexGrid)
        C1FlexGridNF.BeginUpdate()
        For col = 0 To C1FlexGridNF.Cols.Count - 1
            ' Every column gets an equal share. For example, a width of 600 with 3 columns gives
            ' 200 each.
            C1FlexGridNF.Cols(col).Width = CInt(C1FlexGridNF.ClientSize.Width / C1FlexGridNF.Cols.Count)
            C1FlexGridNF.Cols(col).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            C1FlexGridNF.Cols(col).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Next
        C1FlexGridNF.EndUpdate()
        C1FlexGridNF = Nothing

        Dim C1FlexGridDF As C1.Win.C1FlexGrid.C1FlexGrid = CType(Me.FGDimFab, C1.Win.C1FlexGrid.C1FlexGrid)
        C1FlexGridDF.BeginUpdate()
        For col = 0 To C1FlexGridDF.Cols.Count - 1
            C1FlexGridDF.Cols(col).Width = CInt(C1FlexGridDF.ClientSize.Width / C1FlexGridDF.Cols.Count)
            C1FlexGridDF.Cols(col).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            C1FlexGridDF.Cols(col).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Next
        C1FlexGridDF.EndUpdate()
        C1FlexGridDF = Nothing
    End Sub

End Class
End Namespace
