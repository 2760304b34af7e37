' Sizes the detail grid's columns to share its width evenly and centre their text, then stretches
' the main grid's first column across its width.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class MainForm6
    Inherits Form

#Region "FLEXGRID EVENTS"

    Private Sub ArrangeGridLayout(sender As Object, e As EventArgs)

        For i As Integer = 0 To Me.LoadGridSubDetails.Cols.Count - 1
            ' CInt rounds each share, so 500 px over 3 columns gives 167 each, totalling 501.
            Me.LoadGridSubDetails.Cols(i).Width = CInt(Me.LoadGridSubDetails.ClientSize.Width / Me.LoadGridSubDetails.Cols.Count)
            Me.LoadGridSubDetails.Cols(i).TextAlign = TextAlignEnum.CenterCenter
            Me.LoadGridSubDetails.Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
        Next

        Me.LoadGridSubDetails.EndUpdate()
        Me.LoadGridSubDetails.Refresh()

        ' Only column 0 is resized.
        Me.MainGrid.Cols(0).Width = Me.MainGrid.ClientSize.Width

        Me.bild3(0)

    End Sub

#End Region

End Class
End Namespace
