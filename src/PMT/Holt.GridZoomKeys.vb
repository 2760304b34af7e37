Namespace PMT
Partial Class Holt
    Inherits System.Windows.Forms.Form

    Private Sub OnGridKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        'Declaring: Temporary numeric value used for the font size
        Dim tmpnum As Single
        'Declaring: Char variable
        Dim intAsc As Char
        'Declaring: Flexgrid Format changer variable
        Dim flxGrdUp1 As C1.Win.C1FlexGrid.C1FlexGrid, flxGrdUp2 As C1.Win.C1FlexGrid.C1FlexGrid, flxGrdDown1 As C1.Win.C1FlexGrid.C1FlexGrid, flxGrdDown2 As C1.Win.C1FlexGrid.C1FlexGrid

        'Checked: If escape is pressed
        If e.KeyChar = ChrW(Keys.Escape) Then Exit Sub

        'Checked: If the option is switched off
        If Not Geometry.UiDefaults.showHelpHints Then Exit Sub

        'Assigns character inputed by user
        intAsc = e.KeyChar

        ' Any other key leaves Handled False and reaches the grid as usual.
        Select Case intAsc
            'Checked: If plus or hash is pressed
            Case "+"c, "#"c

                'Assigns: Sets flxGrdUp1 to the first grid
                flxGrdUp1 = DirectCast(GetList1(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                tmpnum = flxGrdUp1.Font.Size
                ' The product is a Double, so CSng narrows it to Single for the Font constructor;
                ' 10 pt becomes 11 pt.
                tmpnum = CSng(tmpnum * 1.1)
                'Sets the font to the C1flexgrid
                flxGrdUp1.Font = New Font(flxGrdUp1.Font.Name, tmpnum, flxGrdUp1.Font.Style, flxGrdUp1.Font.Unit)
                ' Marking the key handled keeps the grid from taking it as typed input.
                e.Handled = True
                flxGrdUp1 = Nothing

                'Assigns: Sets flxGrdUp2 to the second grid
                flxGrdUp2 = DirectCast(GetList2(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                ' Each grid scales from its own current size, so grids of different sizes keep
                ' their proportion.
                tmpnum = flxGrdUp2.Font.Size
                tmpnum = CSng(tmpnum * 1.1)
                'Sets the font to the C1flexgrid
                flxGrdUp2.Font = New Font(flxGrdUp2.Font.Name, tmpnum, flxGrdUp2.Font.Style, flxGrdUp2.Font.Unit)
                e.Handled = True
                flxGrdUp2 = Nothing

            'Checked: If minus or apostrophe is pressed
            Case "-"c, "'"c

                'Assigns: Sets flxGrdDown1 to the first grid
                flxGrdDown1 = DirectCast(GetList1(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                tmpnum = flxGrdDown1.Font.Size
                ' Dividing by 1.1 rather than multiplying by 0.9 makes one shrink undo one grow:
                ' 10 becomes 11, then 11 returns to 10, up to Single rounding.
                tmpnum = CSng(tmpnum / 1.1)
                'Sets the font to the C1flexgrid
                flxGrdDown1.Font = New Font(flxGrdDown1.Font.Name, tmpnum, flxGrdDown1.Font.Style, flxGrdDown1.Font.Unit)
                e.Handled = True
                flxGrdDown1 = Nothing

                'Assigns: Sets flxGrdDown2 to the second grid
                flxGrdDown2 = DirectCast(GetList2(Me), C1.Win.C1FlexGrid.C1FlexGrid)
                tmpnum = flxGrdDown2.Font.Size
                tmpnum = CSng(tmpnum / 1.1)
                'Sets the font to the C1flexgrid
                flxGrdDown2.Font = New Font(flxGrdDown2.Font.Name, tmpnum, flxGrdDown2.Font.Style, flxGrdDown2.Font.Unit)
                e.Handled = True
                flxGrdDown2 = Nothing

        End Select
    End Sub
End Class
End Namespace
