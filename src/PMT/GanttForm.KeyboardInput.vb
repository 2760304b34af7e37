' Keyboard handling for the grids and flow diagram on GanttForm. One key-press handler scales the
' fonts of Glsys, Ergeb and List2, or the zoom of AddFlow1, up or down by a factor of 1.1. It then
' makes sure NumeinFG is attached once to Glsys edit key presses. NumeinFG and NumeinFGKont filter
' keys typed into Glsys cell editors and show an ErrorProvider message when they reject a key.
Namespace PMT
Partial Class GanttForm
    Inherits System.Windows.Forms.Form

    Private Sub AdjustFontSizeOnKeyPress(sender As Object, e As KeyPressEventArgs)

        Dim i As C1.Win.C1FlexGrid.C1FlexGrid
        Dim j As C1.Win.C1FlexGrid.C1FlexGrid
        Dim k As C1.Win.C1FlexGrid.C1FlexGrid
        Dim n, o, p As C1.Win.C1FlexGrid.C1FlexGrid
        Dim i1 As Single

        ' Escape returns before the final handler re-wiring, as does a cleared showHelpHints flag
        ' on the next line.
        If e.KeyChar = Chr(Keys.Escape) Then Exit Sub
        If Not Geometry.UiDefaults.showHelpHints Then Exit Sub

        Select Case e.KeyChar
            ' Each grid gets a new Font built from its current one with only the size changed. For
            ' example, 10pt becomes 11pt, and "-" then divides back to 10pt.
            Case "+", "#"
                i = CType(Glsys, C1.Win.C1FlexGrid.C1FlexGrid)
                i1 = i.Font.Size
                i1 *= 1.1
                i.Font = New Font(i.Font.Name, i1, i.Font.Style, i.Font.Unit)
                e.Handled = True
                i = Nothing
                j = CType(Ergeb, C1.Win.C1FlexGrid.C1FlexGrid)
                i1 = j.Font.Size
                i1 *= 1.1
                j.Font = New Font(j.Font.Name, i1, j.Font.Style, j.Font.Unit)
                e.Handled = True
                j = Nothing
                k = CType(List2, C1.Win.C1FlexGrid.C1FlexGrid)
                i1 = k.Font.Size
                i1 *= 1.1
                k.Font = New Font(k.Font.Name, i1, k.Font.Style, k.Font.Unit)
                e.Handled = True
                k = Nothing
            Case "-", "'"
                n = CType(Glsys, C1.Win.C1FlexGrid.C1FlexGrid)
                i1 = n.Font.Size
                i1 /= 1.1
                n.Font = New Font(n.Font.Name, i1, n.Font.Style, n.Font.Unit)
                e.Handled = True
                n = Nothing
                o = CType(Ergeb, C1.Win.C1FlexGrid.C1FlexGrid)
                i1 = o.Font.Size
                i1 /= 1.1
                o.Font = New Font(o.Font.Name, i1, o.Font.Style, o.Font.Unit)
                e.Handled = True
                o = Nothing
                p = CType(List2, C1.Win.C1FlexGrid.C1FlexGrid)
                i1 = p.Font.Size
                i1 /= 1.1
                p.Font = New Font(p.Font.Name, i1, p.Font.Style, p.Font.Unit)
                e.Handled = True
                p = Nothing
            Case "("
                With AddFlow1
                    ' Zoom is multiplied or divided by the same 1.1 factor as the fonts, so "("
                    ' followed by ")" restores the previous zoom.
                    .Zoom = .Zoom * 1.1
                    .Refresh()
                End With
                e.Handled = True
            Case ")"
                With AddFlow1
                    .Zoom = .Zoom / 1.1
                    .Refresh()
                End With
                e.Handled = True
        End Select

        ' Removing before adding keeps exactly one NumeinFG subscription, however many keys reach
        ' this point.
        RemoveHandler Glsys.KeyPressEdit, AddressOf NumeinFG
        AddHandler Glsys.KeyPressEdit, AddressOf NumeinFG
    End Sub

    Public Sub NumeinFG(sender As Object, e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
        ' Any earlier error is cleared first, so a message stays only for the key just rejected.
        ErrorProvider1.SetError(Glsys.Editor, "")
        ' Row 0 and column 0 are not filtered.
        If Not (e.Col > 0 And e.Row > 0) Then Exit Sub
        If Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Then Exit Sub
        ErrorProvider1.SetError(Glsys.Editor, Localization.SharedState.OkOnly2)
        e.Handled = True
    End Sub

    Public Sub NumeinFGKont(sender As Object, e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
        ErrorProvider1.SetError(Glsys.Editor, "")
        If e.Col > 0 Then
            ' And binds tighter than Or, so the DefaultValue character is accepted only while the
            ' editor text does not already contain it. Digits and control keys always pass.
            If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And Glsys.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1) Then
                ErrorProvider1.SetError(Glsys.Editor, Localization.SharedState.OkOnly2)
                e.Handled = True
            End If
        End If
    End Sub

End Class
End Namespace
