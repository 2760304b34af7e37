' Lets the user choose an XML file, reads its order and machine counts, a value table and
' per-column factors into form state, and then rebuilds the grid from that state. OpenXMLFile
' fills _fixedRows (orders), _rowCount (machines), Values, ColumnFactors, LoadSucceeded and
' HasLoadError. mataufbau reads all of them, so it has to run after a load. OpenFileClick chains
' the two: it shows the dialog, loads the file and, unless HasLoadError is set, redraws the grid
' and resets the Gantt view.
Imports C1.Win.C1FlexGrid
Imports System.Xml

Namespace PMT
    Partial Public Class GanttChartForm
        Inherits Form

        Private Sub OpenFileClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _openMenuItem.Click

            Dim dialog As OpenFileDialog
            Dim fileName As String

            dialog = DirectCast(GetOpenFileDialog(Me), OpenFileDialog)

            SetFileDialogDefaultExt(dialog, GetLookupItem(25320))
            SetFileDialogFilter(dialog, GetLookupItem(203056))
            SetFileDialogTitle(dialog, Localization.SharedState.FileFilter)

            ' With no earlier path the dialog proposes a default name; otherwise it reopens at the
            ' last chosen file.
            If FilePath = "" Then
                SetFileDialogFileName(dialog, GetLookupItem(203530))
            Else
                SetFileDialogFileName(dialog, FilePath)
            End If

            If ShowDialogWithOwner(dialog, Me) = DialogResult.OK Then

                fileName = DirectCast(GetFileDialogFileName(dialog), String)

                FilePath = fileName
                ' The chosen path is also stored as the third part of the form caption built on
                ' the next line.
                Geometry.UiDefaults.NullValue = FilePath

                SetFormText(Me, ConcatThreeStrings(Geometry.UiDefaults.EmptyValue, GetLookupItem(2414), Geometry.UiDefaults.NullValue))

                OpenXMLFile(fileName)
            End If

            ' HasLoadError is set only by a failure while reading the value and factor sections,
            ' so the grid is rebuilt after a cancelled dialog and after a rejected file as well.
            If Not HasLoadError Then
                ' Ausgabe
                mataufbau()
            End If

        End Sub

        Public Sub OpenXMLFile(ByVal Pfaddateiname As String)

            Dim xmlDoc As XmlDocument
            Dim xnode As XmlNode
            Dim jnode As XmlNode
            Dim knode As XmlNode
            Dim column As Integer
            Dim row As Integer
            Dim hasFactors As Boolean
            Dim nodeName As String
            Dim factorName As String
            ' The counts held before are kept so that they can be put back when the file is
            ' rejected.
            Dim previousOrders As Integer = _fixedRows
            Dim previousMachines As Integer = _rowCount

            xmlDoc = New XmlDocument()

            xnode = Nothing
            jnode = Nothing
            knode = Nothing

            HasLoadError = False
            hasFactors = False

            Try
            LoadXmlDocument(xmlDoc, Pfaddateiname)

            ' The document's child at position 1 and that node's own child at position 1 must both
            ' carry the expected names. Otherwise the message is shown and no state is changed.
            If GetXmlNodeName(GetXmlNodeAt(GetChildNodes(xmlDoc), 1)) <> GetLookupItem(26306) Then
                ShowMessageBox(GetLookupItem(26370), MsgBoxStyle.Critical, GetFormText(Me))
                Exit Sub
            End If

            If GetXmlNodeName(GetXmlNodeAt(GetChildNodes(GetXmlNodeAt(GetChildNodes(xmlDoc), 1)), 1)) <> GetLookupItem(202834) Then
                ShowMessageBox(GetLookupItem(26370), MsgBoxStyle.Critical, GetFormText(Me))
                Exit Sub
            End If

            ' Spaltenzahl herausfinden
            xnode = DirectCast(SelectXmlNode(GetDocumentElement(xmlDoc), GetLookupItem(203552)), XmlNode)
            ' The counts are read outside the inner Try, so a missing node or unparsable text here
            ' is handled by the outer Catch.
            _fixedRows = ParseStringToInt(GetXmlNodeInnerText(xnode))
            ' The count boxes are filled as soon as each count is read. After a rejection they can
            ' show the file's number while the restored field holds the old one.
            SetTextBoxText(GetOrdersControl(Me), IntToText(_fixedRows))

            ' Zeilenzahl herausfinden
            xnode = DirectCast(SelectXmlNode(GetDocumentElement(xmlDoc), GetLookupItem(203656)), XmlNode)
            _rowCount = ParseStringToInt(GetXmlNodeInnerText(xnode))
            SetTextBoxText(GetMachinesControl(Me), IntToText(_rowCount))

            ' Values and ColumnFactors hold at most 10 machines and 20 orders, as the count boxes
            ' allow. A file with more is rejected like one of another kind, and the counts held
            ' before are put back.
            If _rowCount > 10 Or _fixedRows > 20 Then
                _fixedRows = previousOrders
                _rowCount = previousMachines
                ShowMessageBox(GetLookupItem(26370), MsgBoxStyle.Critical, GetFormText(Me))
                Exit Sub
            End If
            Catch ex As Exception
                ' A file that is not XML of this kind, or whose counts are missing or not numbers,
                ' is rejected the same way.
                _fixedRows = previousOrders
                _rowCount = previousMachines
                ShowMessageBox(GetLookupItem(26370), MsgBoxStyle.Critical, GetFormText(Me))
                Exit Sub
            End Try

            ' Failures from here on set HasLoadError and do not restore anything. Cells written
            ' before the failure keep their new values.
            Try

                ' Werte Tabelle
                For Each xnode In SelectXmlNode(GetDocumentElement(xmlDoc), GetLookupItem(203762))

                    ' Children are read in document order. The row and column elements set the
                    ' indices that a later value element writes to, so each value must come after
                    ' its row and column. An index missing from a node keeps its value from the
                    ' previous node.
                    For Each jnode In GetChildNodes(xnode)

                        nodeName = DirectCast(GetXmlNodeName(jnode), String)

                        If nodeName = GetLookupItem(120838) Then
                            row = ParseInt(GetXmlNodeInnerText(jnode))
                        ElseIf nodeName = GetLookupItem(101486) Then
                            column = ParseInt(GetXmlNodeInnerText(jnode))
                        ElseIf nodeName = GetLookupItem(26668) Then
                            ' The text goes through InvokeExternalHelper before it is parsed as a
                            ' float.
                            Values(row, column) = ParseFloat(InvokeExternalHelper(GetXmlNodeInnerText(jnode)))
                        End If

                    Next

                Next

                For Each xnode In SelectXmlNode(GetDocumentElement(xmlDoc), GetLookupItem(203864))

                    ' The same column index is reused for the factor section, so each factor
                    ' element must follow its column element.
                    For Each knode In GetChildNodes(xnode)

                        factorName = DirectCast(GetXmlNodeName(knode), String)

                        If factorName = GetLookupItem(101486) Then
                            column = ParseInt(GetXmlNodeInnerText(knode))
                        ElseIf factorName = GetLookupItem(111604) Then
                            ColumnFactors(column) = ParseFloat(InvokeExternalHelper(GetXmlNodeInnerText(knode)))
                            ' One positive factor is enough to mark the load as having factors.
                            ' Zero or negative factors are stored but do not count.
                            If ColumnFactors(column) > 0.0F Then
                                hasFactors = True
                            End If
                        End If

                    Next

                Next

                ' LoadSucceeded is only ever set to True here. When no factor is positive, it
                ' keeps whatever value it had before.
                If hasFactors Then
                    LoadSucceeded = True
                End If

            Catch ex As Exception
                HasLoadError = True
            End Try

        End Sub

        ''' <summary>
        ''' Rebuilds the grid as a header row, one row per machine and a final factor row, with one
        ''' column per order plus the label column. Example: 3 machines and 5 orders give 5 rows and
        ''' 6 columns, with the factor row at index 4.
        ''' </summary>
        Public Sub mataufbau()

            ' ***************** Tabelle allgemein aufsetzen *********************************************************************************************************
            Dim x As Integer
            Dim y As Integer
            Dim headerRow As CellRange
            Dim headerColumn As CellRange
            Dim grid As C1FlexGrid

            SetTextBoxText(GetOrdersControl(Me), FormatValue(_fixedRows, GetLookupItem(2254)))
            SetTextBoxText(GetMachinesControl(Me), FormatValue(_rowCount, GetLookupItem(2254)))

            SetControlEnabled(GetFirstButton(Me), True)
            SetButtonText(GetFirstButton(Me), GetLookupItem(32438))

            ' Clears every cell and style before resizing, so no values from a larger previous
            ' layout remain.
            ClearGridWithFlags(GetGlsys(Me), ClearFlags.All)
            SetToolStripItemText(GetToolStripStatusLabel1(Me), "")

            SetRowCount(GetGridRows(GetGlsys(Me)), _rowCount + 2)

            SetGridCell(GetGlsys(Me), 0, 0, Localization.SharedState.CornerText)

            For x = 1 To _rowCount
                ' Machine labels go in column 0, rows 1 to _rowCount, built from a shared label, a
                ' lookup separator and the row number.
                SetGridCell(GetGlsys(Me), x, 0, ConcatThreeStrings(Localization.SharedState.RowLabel, GetLookupItem(2248), FormatValue(x, "")))
            Next

            SetColumnCount(GetGridColumns(GetGlsys(Me)), _fixedRows + 1)

            For x = 1 To _fixedRows
                SetGridCell(GetGlsys(Me), 0, x, x.ToString())
            Next

            For x = 1 To _rowCount
                For y = 1 To _fixedRows
                    ' Values is read from index 1 in both dimensions, so row 0 and column 0 of the
                    ' array never reach the grid.
                    SetGridCell(GetGlsys(Me), x, y, FormatValue(Values(x, y), GetLookupItem(59302)))
                Next
            Next

            ' The factor row shows ColumnFactors only after a load that had a positive factor.
            ' Otherwise its label and cells are blanked.
            If LoadSucceeded Then

                SetGridCell(GetGlsys(Me), _rowCount + 1, 0, Localization.SharedState.FactorRowText)

                For x = 1 To _fixedRows
                    SetGridCell(GetGlsys(Me), _rowCount + 1, x, ColumnFactors(x))
                Next

            Else

                SetGridCell(GetGlsys(Me), _rowCount + 1, 0, "")

                For x = 1 To _fixedRows
                    SetGridCell(GetGlsys(Me), _rowCount + 1, x, "")
                Next

            End If

            ' Alles formatieren
            grid = DirectCast(GetGlsys(Me), C1FlexGrid)

            SetTextAlign(GetColumn(GetGridColumns(grid), 0), TextAlignEnum.LeftCenter)
            SetTextAlign(GetColumn(GetGridColumns(grid), 0), TextAlignEnum.CenterCenter)
            SetTextAlignFixed(GetColumn(GetGridColumns(grid), 0), TextAlignEnum.CenterCenter)

            For x = 1 To GetColumnCount(GetGridColumns(grid)) - 1
                SetTextAlign(GetColumn(GetGridColumns(grid), x), TextAlignEnum.CenterCenter)
                SetTextAlignFixed(GetColumn(GetGridColumns(grid), x), TextAlignEnum.CenterCenter)
            Next

            grid = DirectCast(GetGlsys(Me), C1FlexGrid)

            ' The header row range spans columns 0 to the last column. The header column range
            ' spans rows 0 to the last row, so the factor row label is coloured too.
            headerRow = GetCellRangeBox(GetGlsys(Me), 0, 0, 0, GetColumnCount(GetGridColumns(grid)) - 1)
            SetCellBackColor(headerRow.StyleNew, Helpers.FlexGridHelpers.AccentColor)
            SetCellForeColor(headerRow.StyleNew, BlueColor())

            headerColumn = GetCellRangeBox(GetGlsys(Me), 0, 0, GetRowCount(GetGridRows(grid)) - 1, 0)
            SetCellBackColor(headerColumn.StyleNew, Helpers.FlexGridHelpers.AccentColor)
            SetCellForeColor(headerColumn.StyleNew, BlueColor())

            ' The list control loses all rows but gets one column per order plus one, matching the
            ' grid width.
            SetRowCount(GetGridRows(GetListControl(Me)), 0)
            SetColumnCount(GetGridColumns(GetListControl(Me)), _fixedRows + 1)

            ' The Gantt chart is reset and redrawn so that it no longer shows bars from the
            ' previous data.
            ResetGantt(GetPomGantt(Me))
            RefreshGantt(GetPomGantt(Me))

            ' The selection index is set to -1 so no earlier selection carries over to the new
            ' data.
            SelectedIndex = -1

            ' Column widths are fitted last, after all cell texts and alignments are in place.
            FitGridColumns(Nothing, Nothing)

        End Sub

    End Class
End Namespace
