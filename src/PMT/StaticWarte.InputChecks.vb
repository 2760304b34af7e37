' Filters keystrokes for numeric entry in a text control and in a grid's cell editor, and
' redistributes column widths across three grids whenever the form is resized. Both filters accept
' digits, control keys and the character in Geometry.UiDefaults.DefaultValue if the text lacks it
' yet; any other key is swallowed and flagged through ErrorProvider1.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class StaticWarte
    Inherits System.Windows.Forms.Form

    Public Sub Numein(sender As Object, e As KeyPressEventArgs)
        ' Clearing first lets an accepted key remove an earlier error on this control.
        Me.ErrorProvider1.SetError(DirectCast(sender, Control), "")
        ' IndexOf = -1 admits that character only while the text does not already contain it, so a
        ' second one is rejected.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = Geometry.UiDefaults.DefaultValue And sender.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
            Me.ErrorProvider1.SetError(DirectCast(sender, Control), Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

    Public Sub NumeinFG(sender As Object, e As KeyPressEditEventArgs)
        ' Same rule as Numein, but checked against the grid's active editor rather than the
        ' sender.
        Me.ErrorProvider1.SetError(Me.GridTableListenElementMitIDs.Editor, "")
        If Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or
                    (e.KeyChar = Geometry.UiDefaults.DefaultValue And Me.GridTableListenElementMitIDs.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1) Then
        Else
            Me.ErrorProvider1.SetError(Me.GridTableListenElementMitIDs.Editor, Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

    Private Sub AutoSizeGridColumns(sender As Object, e As EventArgs) Handles MyBase.Resize

        Dim i As Integer

        With Me.GridProtokoll
            ' With 4 periods the grid gets 7 columns, and columns 1 to 6 each take a sixth of the
            ' width; column 0 keeps its width.
            .Cols.Count = _periodCount + 3
            For i = 1 To .Cols.Count - 1
                .Cols(i).Width = .Size.Width / (.Cols.Count - 1)
                .Cols(i).TextAlign = TextAlignEnum.CenterCenter
            Next i
        End With

        With Me.GridTableListenElementMitIDs
            .AutoSizeCols()
            .Cols(0).Width = 150
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            For i = 1 To .Cols.Count - 1
                ' Column 0 stays at 150, and the rest share what is left: a 750-wide grid with 4
                ' columns gives (750 - 150) / 3 = 200 each.
                .Cols(i).Width = (.Size.Width - .Cols(0).Width) / (.Cols.Count - 1)
                .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                .Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
            Next i
        End With

        With Me.GridTransLagerAuftragspositionen
            .AutoSizeCols()
            ' Past 20 columns each gets a twentieth of the width, so the columns together grow
            ' wider than the grid; otherwise they fill it exactly.
            If .Cols.Count > 20 Then
                For i = 0 To .Cols.Count - 1
                    .Cols(i).Width = .Size.Width / 20
                    .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
                Next i
            Else
                For i = 0 To .Cols.Count - 1
                    .Cols(i).Width = .Size.Width / .Cols.Count
                    .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
                Next i
            End If
        End With

    End Sub

End Class
End Namespace
