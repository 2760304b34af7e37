' Handles the Open menu command. A shared format flag decides the path: either the user picks an
' XML file, which OpenXMLFile loads, or the user picks a delimited text file, which is parsed
' here. The text file holds a header with two counts, then one record per row, one per column, and
' a matrix of cell values. Those values go into the form's arrays and the shared
' Geometry.UiDefaults tables, after which the grids and picture are rebuilt. The chosen path is
' kept in FilePath and the window title, and FilePath seeds the next dialog.
Imports System.IO
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class MainForm4
        Inherits System.Windows.Forms.Form

#Region "Class Fields"
#End Region

        Private Sub OnOpenClick(sender As Object, e As EventArgs) Handles ÖffnenToolStripMenuItem.Click
            Dim row, col, i As Integer
            Dim parts() As String
            Dim textDialog As OpenFileDialog
            Dim fileName As String
            Dim xmlDialog As OpenFileDialog

            If Helpers.FlexGridHelpers.UseXmlFormat Then
                xmlDialog = OpenFileDialog1
                xmlDialog.DefaultExt = ResolveLocalizedText(25320)
                xmlDialog.Filter = ResolveLocalizedText(268678)
                xmlDialog.Title = Localization.SharedState.FileFilter
                ' An empty FilePath gets a default file name from resources; otherwise the last
                ' opened path is offered again.
                If FilePath = "" Then
                    xmlDialog.FileName = ResolveLocalizedText(268748)
                Else
                    xmlDialog.FileName = FilePath
                End If

                ' Only on OK is anything loaded. IsLoaded is cleared so earlier calculation
                ' results no longer count as current.
                If xmlDialog.ShowDialog(Me) = DialogResult.OK Then
                    fileName = xmlDialog.FileName
                    FilePath = fileName
                    OpenXMLFile(fileName)
                    Geometry.UiDefaults.NullValue = FilePath
                    Me.Text = Geometry.UiDefaults.EmptyValue & ResolveLocalizedText(2414) & Geometry.UiDefaults.NullValue
                    IsLoaded = False
                    Button1.Text = Localization.SharedState.CalculateCaption
                    NetzBild()
                End If
            Else
                ReDim parts(20)
                textDialog = OpenFileDialog1
                textDialog.DefaultExt = ResolveLocalizedText(268528)
                textDialog.Filter = ResolveLocalizedText(268538)
                textDialog.Title = Localization.SharedState.FileFilter
                If FilePath = "" Then
                    textDialog.FileName = ResolveLocalizedText(268588)
                Else
                    textDialog.FileName = FilePath
                End If

                If textDialog.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                If Len(textDialog.FileName) = 0 Then Exit Sub

                FilePath = textDialog.FileName
                ' Redraw of both grids is suspended while the arrays are refilled and resumed by
                ' the EndUpdate calls further down.
                glsys.BeginUpdate()
                ergeb.BeginUpdate()
                Geometry.UiDefaults.NullValue = FilePath
                Me.Text = Geometry.UiDefaults.EmptyValue & ResolveLocalizedText(2414) & Geometry.UiDefaults.NullValue

                Dim reader As StreamReader = Nothing
                Try
                    reader = New StreamReader(FilePath)
                    Dim firstLine As String = reader.ReadLine()
                    ' The delimiter is detected from the header alone. If the header contains the
                    ' first candidate, that delimiter is used for every later line; otherwise the
                    ' second candidate is used.
                    If InStr(firstLine, ResolveLocalizedText(5734)) > 0 Then
                        Geometry.UiDefaults.delimiter = ResolveLocalizedText(5734)
                    Else
                        Geometry.UiDefaults.delimiter = ResolveLocalizedText(6976)
                    End If
                    parts = Split(firstLine, Geometry.UiDefaults.delimiter)
                    ' The header gives the row count first and the column count second, so a
                    ' header of 3 and 4 means three row records, four column records and a 3-by-4
                    ' matrix.
                    _rowCount = CInt(parts(0))
                    _columnCount = CInt(parts(1))
                    NaBox.Text = Format(_rowCount, ResolveLocalizedText(2254))
                    NbBox.Text = Format(_columnCount, ResolveLocalizedText(2254))

                    For row = 1 To _rowCount
                        parts = Split(reader.ReadLine(), Geometry.UiDefaults.delimiter)
                        ColumnWidths2(row) = CInt(parts(0))
                        ColumnValues(row) = CInt(parts(1))
                        ' A missing or empty label field falls back to a resource prefix plus the
                        ' row number. Row labels take indices 1 to _rowCount of LabelTexts.
                        If parts.Length > 2 AndAlso parts(2) <> "" Then
                            Geometry.UiDefaults.LabelTexts(row) = parts(2)
                        Else
                            Geometry.UiDefaults.LabelTexts(row) = ResolveLocalizedText(5336) & row.ToString()
                        End If
                        _labels(row) = CStr(Geometry.UiDefaults.LabelTexts(row))
                    Next

                    For row = 1 To _columnCount
                        parts = Split(reader.ReadLine(), Geometry.UiDefaults.delimiter)
                        ColumnIndices(row) = CInt(parts(0))
                        If parts.Length > 1 AndAlso parts(1) <> "" Then
                            ' Column labels follow the row labels in LabelTexts. With 3 rows,
                            ' column 2's label sits at index 5.
                            Geometry.UiDefaults.LabelTexts(_rowCount + row) = parts(1)
                        Else
                            Geometry.UiDefaults.LabelTexts(_rowCount + row) = ResolveLocalizedText(29246) & row.ToString()
                        End If
                        _columnLabels(row) = CStr(Geometry.UiDefaults.LabelTexts(_rowCount + row))
                    Next

                    ' Slots is zeroed so that entries from a previously loaded, larger file do not
                    ' remain.
                    Array.Clear(Geometry.UiDefaults.Slots, 0, Geometry.UiDefaults.Slots.Length)

                    For row = 1 To _rowCount
                        parts = Split(reader.ReadLine(), Geometry.UiDefaults.delimiter)
                        For col = 1 To _columnCount
                            ' Each matrix line must supply at least _columnCount fields. Cell
                            ' (row, col) is also copied into Slots at column _rowCount + col, so
                            ' with 3 rows, cell (2,1) lands in Slots(2,4).
                            _cellValues(row, col) = CInt(parts(col - 1))
                            Geometry.UiDefaults.Slots(row, _rowCount + col) = _cellValues(row, col)
                        Next
                    Next
                    reader.Close()
                Catch ex As Exception
                    ' Any read or conversion failure shows a message, and the rest of the method
                    ' still runs with whatever was read before the failure.
                    MsgBox(ResolveLocalizedText(268602), MsgBoxStyle.Information, Me.Text)
                Finally
                    If reader IsNot Nothing Then reader.Close()
                End Try

                ' The counts are copied into the form state that the grid and matrix routines
                ' read.
                _maxColumn = _columnCount
                HasErrors = False
                BaseOffset = _rowCount
                ItemCount = _columnCount
                glsys.Clear(ClearFlags.All)
                PopulateGrid()
                ' list2 is cut back to a single row, dropping the rows listed from the previous
                ' file.
                list2.Rows.Count = 1
                ResetMatrix()
                Button1.Text = Localization.SharedState.CalculateCaption
                glsys.EndUpdate()
                ergeb.EndUpdate()
                IsLoaded = False
                ' Layout and the drawing are recomputed from the newly loaded arrays.
                ComputeLayout()
                Bild()
                glsys.EndUpdate()
                ergeb.EndUpdate()
                FileClose(i)
            End If

            ' Runs on both format paths, including after the XML dialog is cancelled.
            PopulateGrid(Nothing, Nothing)
        End Sub

    End Class
End Namespace
