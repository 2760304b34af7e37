' Fills three FlexGrid controls on the form from the class's arrays, and the mode chooses what is
' rebuilt. Mode 0 rebuilds two grids. Glsys becomes a matrix with a numbered header row, one row
' per product and a bottom VectorC row. Costs becomes a per-product table of Thresholds, Values,
' VectorB and WeightsC. Mode 1 and any other value only reset the header rows of the Results grid.
' Every mode ends by shading the Glsys body cells and ending updates on Glsys and Results.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Class ABCLOT
        Inherits System.Windows.Forms.Form


        Private Sub PopulateGrid(ByVal mode As Integer)
            Dim b As Integer
            Dim e As Integer
            Dim y As String

            ' Results gets one row per product plus a header, but only mode 0 keeps this count
            ' because the other branches reset it.
            Me.Results.Rows.Count = _productCount + 1

            Select Case mode
                Case 0
                    Me.Glsys.Cols.Count = _columnCount + 1
                    Me.Glsys.Rows.Count = _productCount + 2
                    Me.Costs.Rows.Count = _productCount + 2
                    Me.Costs.Cols.Count = 5
                    Me.Glsys.BeginUpdate()
                    Me.Results.BeginUpdate()
                    Me.Glsys.Clear()
                    Me.Results.Clear()
                    Me.Costs.Clear()

                    Dim rowHeight As Object
                    rowHeight = Me.Glsys.Rows(0).HeightDisplay
                    ' Sizer row 1 is fitted to the full Glsys height: a 20-pixel row with 3
                    ' products gives 20*5+3 = 103 pixels.
                    Me.C1Sizer1.Grid.Rows(1).Size = CInt(CSng(rowHeight) * (_productCount + 2) + 3)
                    AutoFitColumns(Nothing, Nothing)

                    Me.Glsys(0, 0) = ""
                    For b = 1 To _columnCount
                        Me.Glsys(0, b) = "" & Format(b, "")
                    Next

                    ' Costs column 0 gets the labels here, but the loop further down overwrites
                    ' them with row numbers.
                    For b = 1 To _productCount
                        Me.Glsys(b, 0) = Labels(b)
                        Me.Costs(b, 0) = Labels(b)
                    Next

                    Me.Glsys.Rows.Count = _productCount + 2
                    Me.Glsys(_productCount + 1, 0) = ""
                    ' Row _productCount+1 is the extra bottom row holding VectorC per column,
                    ' which is why Glsys and Costs are sized _productCount+2.
                    For b = 1 To _columnCount
                        Me.Glsys(_productCount + 1, b) = Format(VectorC(b), "")
                    Next

                    With Me.Costs
                        .Cols(0).Width = 200
                        ' The four data columns share equally the width left after the 200-pixel
                        ' first column: a 600-pixel client area gives (600-200)/4 = 100 each.
                        .Cols(1).Width = CInt((.ClientSize.Width - .Cols(0).Width) / (.Cols.Count - 1))
                        .Cols(2).Width = CInt((.ClientSize.Width - .Cols(0).Width) / (.Cols.Count - 1))
                        .Cols(3).Width = CInt((.ClientSize.Width - .Cols(0).Width) / (.Cols.Count - 1))
                        .Cols(4).Width = CInt((.ClientSize.Width - .Cols(0).Width) / (.Cols.Count - 1))
                        Me.Costs(0, 0) = "No."
                        Me.Costs(0, 1) = "Giải pháp"
                        Me.Costs(0, 2) = "Hoàn thành"
                        Me.Costs(0, 3) = ""
                        Me.Costs(0, 4) = ""
                    End With

                    ' Each Costs row pairs its index with Thresholds, Values, VectorB and WeightsC
                    ' at the same index, so all four arrays are read from 1 to _productCount.
                    For b = 1 To _productCount
                        Me.Costs(b, 0) = Format(b, "")
                        Me.Costs(b, 1) = Format(Thresholds(b), "")
                        Me.Costs(b, 2) = Format(Values(b), "")
                        Me.Costs(b, 3) = Format(VectorB(b), "")
                        Me.Costs(b, 4) = Format(WeightsC(b), "")
                    Next

                    ' The WeightsC column is highlighted across every product row.
                    Dim weightRange As CellRange = Me.Costs.GetCellRange(1, 4, _productCount, 4)
                    weightRange.StyleNew.BackColor = Color.LightCoral

                    ' Body cells come from the two-dimensional _cellValues, indexed by row and
                    ' then column, both starting at 1.
                    For b = 1 To _productCount
                        For e = 1 To _columnCount
                            Me.Glsys(b, e) = Format(_cellValues(b, e), "")
                        Next
                    Next

                Case 1
                    ' Only content is cleared, so existing cell styles on Results survive, and the
                    ' grid keeps a single header row numbering columns 1 to _columnCount.
                    Me.Results.Clear(ClearFlags.Content)
                    Me.Results.Rows.Count = 1
                    Me.Results.Cols.Count = _columnCount + 1
                    AutoFitColumns(Nothing, Nothing)
                    For b = 1 To _columnCount
                        Me.Results(0, b) = "" & Format(b, "")
                    Next

                Case Else
                    Me.Results.Clear(ClearFlags.Content)
                    ' With zero rows, AddItem puts the localized row at index 0, so Rows.Count - 1
                    ' below points at that new row.
                    Me.Results.Rows.Count = 0
                    Me.Results.Cols.Count = _columnCount + 1
                    AutoFitColumns(Nothing, Nothing)
                    y = CStr(Localization.SharedState.FirstRowText)
                    Me.Results.AddItem(y)
                    ' The first cell of this row is kept in the _costRange field and left-aligned.
                    _costRange = Me.Results.GetCellRange(Me.Results.Rows.Count - 1, 0)
                    _costRange.StyleNew.TextAlign = TextAlignEnum.LeftCenter

                    With Me.Results
                        Dim headerRange As CellRange = .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1)
                        headerRange.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                        headerRange.StyleNew.ForeColor = Color.Blue
                    End With

                    ' A second row is appended, built from the column numbers joined into one
                    ' string.
                    y = ""
                    For b = 1 To _columnCount
                        y = y & "" & Format(b, "")
                    Next
                    Me.Results.AddItem(y)
            End Select

            ' This runs for every mode and shades the product rows of Glsys across all data
            ' columns. The header, the label column and the VectorC row stay unshaded.
            Dim rowRange As CellRange
            For b = 1 To _productCount
                rowRange = Me.Glsys.GetCellRange(b, 1, b, _columnCount)
                rowRange.StyleNew.BackColor = Color.AliceBlue
            Next

            Me.Glsys.EndUpdate()
            Me.Results.EndUpdate()
        End Sub

    End Class
End Namespace
