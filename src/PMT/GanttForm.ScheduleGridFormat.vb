' Builds the planning grids for the Gantt form by resetting and filling two C1FlexGrid controls.
' Glsys gets centered, equal-width columns, localized headers, and per-row data from
' Geometry.UiDefaults, Levels, RawValues and FillRatios. Its level and activity cells are colored
' from a shared palette. Ergeb is forced to six columns and gets only headers and row labels here.
' Clearing styles comes first so that the colors applied later are not wiped.
Namespace PMT
    Partial Class GanttForm
        Inherits System.Windows.Forms.Form

        'Forma el grid de la Planificación
        Private Sub InitializeGridContent()
            Dim i As Integer

            ' Styles must be cleared before the palette colors are applied further down, or those
            ' colors would be removed too.
            Glsys.Clear(C1.Win.C1FlexGrid.ClearFlags.Style)
            With Glsys
                For i = 0 To .Cols.Count - 1
                    .Cols(i).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Cols(i).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    ' CInt rounds the fractional share, so a 605-pixel client area with 6 columns
                    ' gives 101 each. With zero columns the loop never runs, so there is no
                    ' division.
                    .Cols(i).Width = CInt(.ClientSize.Width / .Cols.Count)
                Next
            End With

            Glsys(0, 0) = Localization.SharedState.HeaderText0
            Glsys(0, 1) = Localization.SharedState.GlsysHeader1 & GetResourceObject(54544)
            Glsys(0, 2) = Localization.SharedState.GlsysHeader2 & GetResourceObject(180750)
            Glsys(0, 3) = Localization.SharedState.GlsysHeader3 & GetResourceObject(180764)
            Glsys(0, 4) = Localization.SharedState.GlsysHeader4 & GetResourceObject(180782)
            Glsys(0, 5) = Localization.SharedState.GlsysHeader5 & GetResourceObject(180782)

            ' Arrays are read from index 1 to match grid rows, since row 0 holds the headers.
            For i = 1 To RowCount
                Glsys(i, 0) = Geometry.UiDefaults.LabelTexts(i)
                Glsys(i, 1) = Format(Geometry.UiDefaults.Factors(i))
            Next

            Ergeb.Cols.Count = 6
            Ergeb.Clear(C1.Win.C1FlexGrid.ClearFlags.Style)
            Ergeb(0, 0) = Localization.SharedState.HeaderText0
            Ergeb(0, 1) = Localization.SharedState.ErgebHeader1 & GetResourceObject(175842)
            Ergeb(0, 2) = Localization.SharedState.ErgebHeader2 & GetResourceObject(175842)
            Ergeb(0, 3) = Localization.SharedState.ErgebHeader3 & GetResourceObject(175842)
            Ergeb(0, 4) = Localization.SharedState.ErgebHeader4 & GetResourceObject(175842)
            Ergeb(0, 5) = Localization.SharedState.ErgebHeader5 & GetResourceObject(175842)

            For i = 1 To RowCount
                Ergeb(i, 0) = Geometry.UiDefaults.LabelTexts(i)
            Next

            With Ergeb
                .Cols(0).Width = CInt(.ClientSize.Width / 6)
                .Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                For i = 1 To 5
                    ' Each column copies its left neighbour, so all six end up with column 0's
                    ' width.
                    .Cols(i).Width = .Cols(i - 1).Width
                    .Cols(i).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Cols(i).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                Next
            End With

            For i = 1 To RowCount
                ' Str puts a leading space before non-negative numbers.
                Glsys(i, 2) = Str(Levels(i))
                Dim levelRange As C1.Win.C1FlexGrid.CellRange = Glsys.GetCellRange(i, 2, i, 2)
                ' The level value itself picks the palette color, so rows with equal levels share
                ' a color.
                levelRange.StyleNew.BackColor = Helpers.FlexGridHelpers.Palette(Levels(i))
            Next

            For i = 1 To RowCount
                Glsys(i, 3) = RawValues(i).ToString()
            Next

            ' Activity columns run to _activityCount rather than RowCount, and each row is colored
            ' by its own index.
            For i = 1 To _activityCount
                Glsys(i, 4) = i.ToString()
                Dim activityRange As C1.Win.C1FlexGrid.CellRange = Glsys.GetCellRange(i, 4, i, 4)
                activityRange.StyleNew.BackColor = Helpers.FlexGridHelpers.Palette(i)
            Next

            For i = 1 To _activityCount
                Glsys(i, 5) = FillRatios(i).ToString()
            Next

            Button1.Focus()
        End Sub

    End Class
End Namespace
