' Zooms grid fonts from the keyboard. Plus or # scales the font by 1.1, and minus or apostrophe
' divides it by 1.1. The change goes to the focused grid and also to ListGrid, which is scaled
' only once when it has focus. Afterwards, a sizer row is set from the focused grid's first row
' height. Escape, or a false showHelpHints, ends the handler before anything changes.
Namespace PMT
Partial Public Class GanttChartForm3
    Inherits System.Windows.Forms.Form

    Private Sub GridKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        Dim myAsc As Char
        Dim zoomfont As Single
        Dim zflexgrid As C1.Win.C1FlexGrid.C1FlexGrid
        Dim zflexgrid1 As C1.Win.C1FlexGrid.C1FlexGrid
        Dim zflexgrid2 As C1.Win.C1FlexGrid.C1FlexGrid
        Dim zflexgrid3 As C1.Win.C1FlexGrid.C1FlexGrid

        ' Character code 27 is Escape.
        If AscW(e.KeyChar) = 27 Then
            Exit Sub
        ElseIf Not Geometry.UiDefaults.showHelpHints Then
            Exit Sub
        End If

        myAsc = e.KeyChar

        Select Case myAsc
            Case "+"c, "#"c                                                                         'Plus  : Font Zoom In
                zflexgrid = CType(Me.ActiveControl, C1.Win.C1FlexGrid.C1FlexGrid)
                ' The size is read in points and a new Font is built, keeping name, style and
                ' unit, because a Font's size cannot be changed in place; for example, 10 pt
                ' becomes 11 pt.
                zoomfont = zflexgrid.Font.SizeInPoints
                zoomfont = zoomfont * 1.1
                zflexgrid.Font = New Font(zflexgrid.Font.Name, zoomfont, zflexgrid.Font.Style, zflexgrid.Font.Unit)
                ' Marking the key handled stops the character from being typed into the grid.
                e.Handled = True
                zflexgrid = Nothing
                ' ListGrid is scaled too, unless it is the active grid already scaled above.
                If Me.ActiveControl IsNot Me.ListGrid Then
                    zflexgrid1 = Me.ListGrid
                    zoomfont = zflexgrid1.Font.SizeInPoints
                    zoomfont = zoomfont * 1.1
                    zflexgrid1.Font = New Font(zflexgrid1.Font.Name, zoomfont, zflexgrid1.Font.Style, zflexgrid1.Font.Unit)
                    e.Handled = True
                    zflexgrid1 = Nothing
                End If
            Case "-"c, "'"c                                                                         'Minus  : Font Zoom Out
                zflexgrid2 = CType(Me.ActiveControl, C1.Win.C1FlexGrid.C1FlexGrid)
                zoomfont = zflexgrid2.Font.SizeInPoints
                ' Dividing by the same 1.1 factor means one minus undoes one plus, so 11 pt
                ' returns to 10 pt.
                zoomfont = zoomfont / 1.1
                zflexgrid2.Font = New Font(zflexgrid2.Font.Name, zoomfont, zflexgrid2.Font.Style, zflexgrid2.Font.Unit)
                e.Handled = True
                zflexgrid2 = Nothing
                ' ListGrid is scaled too, unless it is the active grid already scaled above.
                If Me.ActiveControl IsNot Me.ListGrid Then
                    zflexgrid3 = Me.ListGrid
                    zoomfont = zflexgrid3.Font.SizeInPoints
                    zoomfont = zoomfont / 1.1
                    zflexgrid3.Font = New Font(zflexgrid3.Font.Name, zoomfont, zflexgrid3.Font.Style, zflexgrid3.Font.Unit)
                    e.Handled = True
                    zflexgrid3 = Nothing
                End If
        End Select

        ' Runs after every key that got past the early exits, zoom key or not. It sets sizer row 1
        ' to three times the focused grid's row 0 height, so a 20-pixel row gives 60.
        Me.C1Sizer1.Grid.Rows(1).Size = CType(Me.ActiveControl, C1.Win.C1FlexGrid.C1FlexGrid).Rows(0).HeightDisplay * 3
    End Sub

End Class
End Namespace
