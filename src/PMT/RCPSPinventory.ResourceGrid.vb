' Fills and sizes the grids of a resource scheduling form and reads the user's input grid back
' into arrays. ApplyGridLayout is an event handler that sizes the columns of the three grids to
' their client widths and then calls bild3(0). FillResourceGrid writes headers and row labels from
' shared localization and UI defaults, colours resource rows from a palette, and ends by calling
' BuildGrid. ReadInputData copies the input grid into _precedenceMatrix, ActivityDurations and
' ActivityDemands. All three rely on _activityCount and _resourceCount, and the arrays and grid
' rows must be sized to them before the calls.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class RCPSPinventory
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Indexed from 1 to _activityCount by ReadInputData, so it must already be allocated with
        ''' at least that upper bound.
        ''' </summary>
        Private ActivityDemands As Integer()

        Private Sub ApplyGridLayout(sender As Object, e As EventArgs)
            ' Four columns are forced first. The widths of 15, 15, 20 and 20 percent leave 30
            ' percent of the client width unassigned. At 400 pixels the columns are 60, 60, 80 and
            ' 80.
            GranttableShow.Cols.Count = 4
            With GranttableShow
                For i As Integer = 0 To .Cols.Count - 1
                    .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
                    .Cols(0).Width = CInt(.ClientSize.Width * 0.15)
                    .Cols(1).Width = CInt(.ClientSize.Width * 0.15)
                    .Cols(2).Width = CInt(.ClientSize.Width * 0.2)
                    .Cols(3).Width = CInt(.ClientSize.Width * 0.2)
                Next
                .Refresh()
            End With

            With RCPSPinv
                For i As Integer = 0 To .Cols.Count - 1
                    .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
                    ' Each column gets an equal share. With 6 columns and a width of 600 pixels,
                    ' each column is 100 pixels.
                    .Cols(i).Width = CInt(.ClientSize.Width / .Cols.Count)
                Next
            End With

            ListGrid.Cols(0).Width = ListGrid.ClientSize.Width
            bild3(0)
        End Sub

        Private Sub FillResourceGrid()
            ' Only cell contents are cleared, so the column count and earlier cell styles stay.
            GranttableShow.Clear(ClearFlags.Content)
            With GranttableShow
                For i As Integer = 0 To .Cols.Count - 1
                    .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
                    ' These equal widths replace the proportional ones from ApplyGridLayout until
                    ' that handler runs again.
                    .Cols(i).Width = CInt(.ClientSize.Width / .Cols.Count)
                Next
            End With

            GranttableShow.SetData(0, 0, Localization.SharedState.CornerHeader)
            GranttableShow.SetData(0, 1, Localization.SharedState.SystemHeader1 & "")
            GranttableShow.SetData(0, 2, Localization.SharedState.SystemHeader2 & "")
            GranttableShow.SetData(0, 3, Localization.SharedState.SystemHeader3 & "")

            ' Row 0 holds the headers, so activity i goes in row i.
            For i As Integer = 1 To _activityCount
                GranttableShow.SetData(i, 0, Geometry.UiDefaults.LabelTexts(i))
                GranttableShow.SetData(i, 1, Format(Geometry.UiDefaults.Factors(i), ""))
            Next

            ' The count is set before the header row is written, so columns 1 to 5 exist for the
            ' five result headers.
            RCPSPinv.Cols.Count = 6
            RCPSPinv.Clear(ClearFlags.Content)
            RCPSPinv.SetData(0, 0, Localization.SharedState.CornerHeader)
            RCPSPinv.SetData(0, 1, Localization.SharedState.ResultHeader1 & "")
            RCPSPinv.SetData(0, 2, Localization.SharedState.ResultHeader2 & "")
            RCPSPinv.SetData(0, 3, Localization.SharedState.ResultHeader3 & "")
            RCPSPinv.SetData(0, 4, Localization.SharedState.ResultHeader4 & "")
            RCPSPinv.SetData(0, 5, Localization.SharedState.ResultHeader5 & "")

            For i As Integer = 1 To _activityCount
                RCPSPinv.SetData(i, 0, Geometry.UiDefaults.LabelTexts(i))
            Next

            With RCPSPinv
                .Cols(0).Width = CInt(.ClientSize.Width / 6)
                .Cols(0).TextAlign = TextAlignEnum.CenterCenter
                .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
                For i As Integer = 1 To 5
                    ' Each column copies the previous one, so all six end up at one sixth of the
                    ' client width.
                    .Cols(i).Width = .Cols(i - 1).Width
                    .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
                Next
            End With

            ' Column 2 numbers resources 1 to _resourceCount and gives each number its own palette
            ' colour.
            For i As Integer = 1 To _resourceCount
                GranttableShow.SetData(i, 2, i)
                Dim rng As CellRange = GranttableShow.GetCellRange(i, 2, i, 2)
                rng.StyleNew.BackColor = Helpers.FlexGridHelpers.Palette(i)
            Next

            For i As Integer = 1 To _resourceCount
                GranttableShow.SetData(i, 3, ActivityStarts(i).ToString())
            Next

            ' With data present, the row after the last resource acts as a total row: a
            ' highlighted empty cell and the ScheduleHorizon value.
            If _hasData Then
                GranttableShow.SetData(_resourceCount + 1, 2, "")
                GranttableShow.SetData(_resourceCount + 1, 3, ScheduleHorizon.ToString())
                Dim totalRange As CellRange = GranttableShow.GetCellRange(_resourceCount + 1, 2, _resourceCount + 1, 2)
                totalRange.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                totalRange.StyleNew.ForeColor = Color.Blue
            End If

            BuildGrid()
            Button1.Focus()
        End Sub

        Public Sub ReadInputData()
            ' Any failed conversion, such as non-numeric text, ends the read and is passed on to
            ' the caller. Entries already read stay filled and the remaining ones keep their old values.
            Try
                For a As Integer = 1 To _activityCount
                    For b As Integer = 1 To _resourceCount
                        ' Row a and column b of the input grid map directly to
                        ' _precedenceMatrix(a, b), because row 0 and column 0 of the grid are
                        ' headers.
                        _precedenceMatrix(a, b) = CInt(InputGrid.GetData(a, b))
                    Next
                Next

                ' Duration and demand always come from the last two columns, whatever the resource
                ' count. With 8 columns, these are columns 6 and 7.
                Dim durationCol As Integer = InputGrid.Cols.Count - 2
                Dim demandCol As Integer = InputGrid.Cols.Count - 1
                For a As Integer = 1 To _activityCount
                    ActivityDurations(a) = CInt(InputGrid.GetData(a, durationCol))
                    ActivityDemands(a) = CInt(InputGrid.GetData(a, demandCol))
                Next
            Catch ex As Exception
                ' Throw without an argument keeps the original stack trace.
                Throw
            End Try
        End Sub
    End Class
End Namespace
