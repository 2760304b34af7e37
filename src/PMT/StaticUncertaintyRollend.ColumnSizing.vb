' On each form resize, the handler fits the columns of both result grids to their current client
' width and centers their text.
Namespace PMT
Partial Class StaticUncertaintyRollend
    Inherits System.Windows.Forms.Form

    Private Sub ResizeGridColumns(ByVal a As System.Object, ByVal b As System.EventArgs) Handles MyBase.Resize
        Dim j As Integer

        With Me.GrdFlxRes
            .Refresh()
            .Cols(0).Width = 150
            For j = 0 To .Cols.Count - 1
                If j > 0 Then
                    ' Column 0 stays at 150 pixels and the other columns share the rest evenly: a
                    ' client width of 750 with 5 columns gives (750 - 150) / 4 = 150 each.
                    .Cols(j).Width = CInt((.ClientSize.Width - .Cols(0).Width) / (.Cols.Count - 1))
                End If
                .Cols(j).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(j).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Next
        End With

        With Me.GrdLevRes
            .Refresh()
            For j = 0 To .Cols.Count - 1
                ' Every column gets an equal share, e.g. 600 / 4 = 150; with no columns the loop
                ' never runs, so nothing is divided by zero.
                .Cols(j).Width = CInt(.ClientSize.Width / .Cols.Count)
                .Cols(j).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(j).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Next
        End With

    End Sub

End Class
End Namespace
