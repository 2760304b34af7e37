' Sizes and exports the form's two list grids and its chart. Form resizes and splitter moves both
' run ArrangeGridColumns, which fits each grid's columns to its client width. A client-size change
' runs UpdateChartBounds through a wrapper, which places the chart and first list in sizer cells
' chosen by orientation. Context-menu handlers find the grid that opened the menu and pass it to
' shared print, Excel and copy routines, while the image menu items route to the chart's save,
' clipboard and print methods.
Imports C1.Win.C1Sizer
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class tspol
    Inherits Form

    ''' <summary>
    ''' Both grids get the same treatment. A two-column grid is split 60/40 of its client width, so
    ''' a width of 500 gives columns of 300 and 200, both left-aligned. Any other column count puts
    ''' the whole width on column 0 only. The sender and e arguments are never read, so other
    ''' handlers may pass Nothing.
    ''' </summary>
    Private Sub ArrangeGridColumns(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Dim firstGrid As C1FlexGrid = DirectCast(GetFirstListControl(Me), C1FlexGrid)
        If GetColumnCount(GetGridCols(firstGrid)) = 2 Then
            SetColumnWidth(GetColumnByIndex(GetGridCols(firstGrid), 0), CInt(RoundValue(GetControlClientSize(firstGrid).Width * 0.6)))
            SetColumnWidth(GetColumnByIndex(GetGridCols(firstGrid), 1), CInt(RoundValue(GetControlClientSize(firstGrid).Width * 0.4)))
            SetCellTextAlign(GetColumnByIndex(GetGridCols(firstGrid), 0), C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter)
            SetCellTextAlign(GetColumnByIndex(GetGridCols(firstGrid), 1), C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter)
        Else
            SetColumnWidth(GetColumnByIndex(GetGridCols(firstGrid), 0), GetControlClientSize(firstGrid).Width)
        End If

        Dim secondGrid As C1FlexGrid = DirectCast(GetSecondListControl(Me), C1FlexGrid)
        If GetColumnCount(GetGridCols(secondGrid)) = 2 Then
            SetColumnWidth(GetColumnByIndex(GetGridCols(secondGrid), 0), CInt(RoundValue(GetControlClientSize(secondGrid).Width * 0.6)))
            SetColumnWidth(GetColumnByIndex(GetGridCols(secondGrid), 1), CInt(RoundValue(GetControlClientSize(secondGrid).Width * 0.4)))
            SetCellTextAlign(GetColumnByIndex(GetGridCols(secondGrid), 0), C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter)
            SetCellTextAlign(GetColumnByIndex(GetGridCols(secondGrid), 1), C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter)
        Else
            SetColumnWidth(GetColumnByIndex(GetGridCols(secondGrid), 0), GetControlClientSize(secondGrid).Width)
        End If
    End Sub

    ''' <summary>
    ''' Moving the splitter changes grid widths without a form resize, so the column layout is
    ''' recomputed here.
    ''' </summary>
    Private Sub OnSplitterMoved(ByVal sender As System.Object, ByVal e As C1SizerEventArgs) Handles C1Sizer1.SplitterMoved
        Me.ArrangeGridColumns(Nothing, Nothing)
    End Sub

    Private Sub UpdateControlVisibility(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CycleCheckBox.CheckedChanged
        ' The chart is rebuilt before either branch runs, so it is refreshed whether the box was
        ' checked or cleared.
        BuildDistributionChart()
        If IsCheckBoxChecked(GetCycleCheckBox(Me)) Then
            SetControlVisible(GetCycleTextBox(Me), True)
            SetButtonText(GetButtonControl(Me), ConcatStrings(GetLocalizedObject(5418), Localization.SharedState.ButtonTextSuffix))
            ' Checking the box cuts both grids to a single row.
            SetRowCount(GetGridRows(GetFirstListControl(Me)), 1)
            SetRowCount(GetGridRows(GetSecondListControl(Me)), 1)
            SetTextBoxReadOnly(GetCycleTextBox(Me), False)
            FocusControl(GetCycleTextBox(Me))
            ' In cycle mode the hold and setup fields are locked, and the cycle text box becomes
            ' editable and takes focus.
            SetControlEnabled(GetHoldField(Me), False)
            SetControlEnabled(GetSetupField(Me), False)
            SetControlEnabled(GetEvR(Me), True)
            SetControlEnabled(GetSvRField(Me), True)
            SetControlEnabled(GetLeadtimeEvField(Me), True)
        Else
            ' Clearing the box makes the cycle text box read-only, but it stays visible. All five
            ' fields are enabled again; EvR, SvR and lead time are enabled in both branches.
            SetTextBoxReadOnly(GetCycleTextBox(Me), True)
            SetControlEnabled(GetHoldField(Me), True)
            SetControlEnabled(GetSetupField(Me), True)
            SetControlEnabled(GetEvR(Me), True)
            SetControlEnabled(GetSvRField(Me), True)
            SetControlEnabled(GetLeadtimeEvField(Me), True)
        End If
    End Sub

    Private Sub RefreshChartState(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SvRTextBox.Leave
        ' Val yields 0 for empty or non-numeric text, so "abc" and "" both take the else branch,
        ' just as "0" does.
        If Val(GetTextBoxText(GetSvRField(Me))) <> 0 Then
            BuildDistributionChart()
        Else
            ' A zero SvR is written back as 0 and focus returns to the field, so the chart is not
            ' rebuilt with it.
            WriteHelperSingle(GetSvRField(Me), 0.0F)
            FocusControl(GetSvRField(Me))
        End If
    End Sub

    Private Sub OnPrintClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        ' GetSourceControl of the context menu is the grid that opened it, so one menu item serves
        ' both grids.
        fgDrucken(DirectCast(GetSourceControl(GetFirstContextMenu(Me)), C1FlexGrid), GetLocalizedObject(2540))
    End Sub

    Private Sub OnExcelSaveClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcelSaveToolStripMenuItem.Click
        fgAlsExcelSpeichern(DirectCast(GetSourceControl(GetFirstContextMenu(Me)), C1FlexGrid), GetLocalizedObject(2540))
    End Sub

    Private Sub OnTexCopyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TeXClipboardToolStripMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer
        ' The opening grid's name is compared with two localized names. A match on the first reads
        ' the counts from the second list control; a match on the second reads them from the
        ' first.
        If CompareStrings(GetControlName(GetSourceControl(GetFirstContextMenu(Me))), GetLocalizedObject(20636), False) = 0 Then
            rowCount = GetRowCount(GetGridRows(GetSecondListControl(Me)))
            colCount = GetColumnCount(GetGridCols(GetSecondListControl(Me)))
        ElseIf CompareStrings(GetControlName(GetSourceControl(GetFirstContextMenu(Me))), GetLocalizedObject(31264), False) = 0 Then
            rowCount = GetRowCount(GetGridRows(GetFirstListControl(Me)))
            colCount = GetColumnCount(GetGridCols(GetFirstListControl(Me)))
        End If
        ' The grid passed in is always the menu's source control, even when the counts come from a
        ' name match.
        fgKopierenTex(DirectCast(GetSourceControl(GetFirstContextMenu(Me)), C1FlexGrid), rowCount, colCount)
    End Sub

    Private Sub OnCopyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer
        ' This uses the same source-name lookup as OnTexCopyClick. Unmatched names leave both
        ' counts at 0.
        If CompareStrings(GetControlName(GetSourceControl(GetFirstContextMenu(Me))), GetLocalizedObject(20636), False) = 0 Then
            rowCount = GetRowCount(GetGridRows(GetSecondListControl(Me)))
            colCount = GetColumnCount(GetGridCols(GetSecondListControl(Me)))
        ElseIf CompareStrings(GetControlName(GetSourceControl(GetFirstContextMenu(Me))), GetLocalizedObject(31264), False) = 0 Then
            rowCount = GetRowCount(GetGridRows(GetFirstListControl(Me)))
            colCount = GetColumnCount(GetGridCols(GetFirstListControl(Me)))
        End If
        fgKopieren(DirectCast(GetSourceControl(GetFirstContextMenu(Me)), C1FlexGrid), rowCount, colCount)
    End Sub

    ''' <summary>
    ''' The dialog options are set before it is shown. Saving happens only when the user confirms
    ''' and the chart is visible; otherwise nothing is written.
    ''' </summary>
    Public Sub FlexchartSpeichern()
        Dim dlg As SaveFileDialog
        Dim format As C1.Win.Chart.ImageFormat

        dlg = New SaveFileDialog
        SetFileDialogFilter(dlg, GetLocalizedObject(2558))
        SetFileDialogDefaultExt(dlg, GetLocalizedObject(2622))
        SetFileDialogFileName(dlg, GetLocalizedObject(2632))
        SetSaveDialogOverwritePrompt(dlg, True)
        SetFileDialogCheckPathExists(dlg, True)
        SetFileDialogRestoreDirectory(dlg, False)
        SetFileDialogValidateNames(dlg, True)

        Try
            If (ShowDialogWithOwner(dlg, Me) = DialogResult.OK) AndAlso IsControlVisible(GetFlexChartControl(Me)) Then
                ' The image format comes from the last dot-separated part of the chosen name, so
                ' "chart.png" yields "png". A name with no dot passes the whole name to the parse;
                ' any exception from that or from saving is shown in the message box at the catch.
                Dim parts As Object() = DirectCast(SplitString(GetFileDialogFileName(dlg), New Char() {"."c}), Object())
                Dim extension As Object = parts(parts.Length - 1)
                format = DirectCast(ParseEnumValue(GetType(C1.Win.Chart.ImageFormat), ConvertToText(extension), True), C1.Win.Chart.ImageFormat)

                ' The Finally block disposes the stream even when SaveChartImage throws, so the
                ' file handle is released before the error message appears.
                Dim stream As System.IO.Stream = DirectCast(OpenSaveFile(dlg), System.IO.Stream)
                Try
                    SaveChartImage(GetFlexChartControl(Me), stream, format, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)

                Finally
                    If stream IsNot Nothing Then
                        DisposeIfDisposable(stream)
                    End If
                End Try
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    'ClipBoard export
    Public Sub FlexchartClipboard()
        Try
            ' The chart is rendered as PNG into memory rather than a file.
            Dim stream As New System.IO.MemoryStream()
            SaveChartImage(GetFlexChartControl(Me), stream, C1.Win.Chart.ImageFormat.Png, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)

            ' Writing leaves the stream position at its end. Rewinding to 0 lets the image loader
            ' read the PNG from its first byte.
            stream.Position = 0
            SetClipboardImage(LoadImageFromStream(stream))
        Catch ex As Exception
        End Try
    End Sub

    Public Sub FlexchartDrucken()
        Dim cp As New C1.Chart.Printing.ChartPrinter(DirectCast(GetFlexChartControl(Me), Control), False)
        ' Page setup and then print setup are shown to the user before the scale is chosen and
        ' printing starts.
        ShowPageSetup(cp)
        ShowPrintSetup(cp)
        Dim chartScale As C1.Chart.Printing.ChartPrinter.PrintScale

        ' The scale flags are tested in this order, and the first one that is true decides the
        ' scale.
        If Geometry.UiDefaults.ScaleToFitFlag Then
            chartScale = C1.Chart.Printing.ChartPrinter.PrintScale.FitToPage
        ElseIf Geometry.UiDefaults.ScaleNoneFlag Then
            chartScale = C1.Chart.Printing.ChartPrinter.PrintScale.Default
        ElseIf Geometry.UiDefaults.ScaleToWidthFlag Then
            chartScale = C1.Chart.Printing.ChartPrinter.PrintScale.PrinterFitToPage
        ElseIf Geometry.UiDefaults.ScaleToHeightFlag Then
            chartScale = C1.Chart.Printing.ChartPrinter.PrintScale.Stretched
        End If

        PrintChart(cp, chartScale)
    End Sub

    Private Sub OnSaveImageClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveImageToolStripMenuItem.Click
        FlexchartSpeichern()
    End Sub

    Private Sub OnCopyImageClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyImageToolStripMenuItem.Click
        FlexchartClipboard()
    End Sub

    Private Sub OnPrintImageClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintImageToolStripMenuItem.Click
        FlexchartDrucken()
    End Sub

    ''' <summary>
    ''' This has no Handles clause; it runs through UpdateChartBoundsSafely. If the sizer is taller
    ''' than it is wide, the layout is portrait: the chart spans row 2 across columns 0–1, and the
    ''' first list spans row 1. Otherwise, including when height equals width, the chart spans
    ''' column 1 over rows 1–2 and the list spans column 0.
    ''' </summary>
    Private Sub UpdateChartBounds(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim portraitChartBounds As Object
        Dim portraitListBounds As Rectangle
        Dim landscapeChartBounds As Object
        Dim landscapeListBounds As Rectangle

        If GetControlHeight(GetSizerControl(Me)) > GetControlWidth(GetSizerControl(Me)) Then
            GetSizerControl(Me)
            portraitChartBounds = UnionRectangles(GetCellRectangle(2, 0), GetCellRectangle(2, 1))
            SetControlBounds(GetFlexChartControl(Me), CType(portraitChartBounds, Rectangle))
            portraitListBounds = UnionRectangles(GetCellRectangle(1, 0), GetCellRectangle(1, 1))
            SetControlBounds(GetFirstListControl(Me), portraitListBounds)
        Else
            GetSizerControl(Me)
            landscapeChartBounds = UnionRectangles(GetCellRectangle(1, 1), GetCellRectangle(2, 1))
            SetControlBounds(GetFlexChartControl(Me), CType(landscapeChartBounds, Rectangle))
            landscapeListBounds = UnionRectangles(GetCellRectangle(1, 0), GetCellRectangle(2, 0))
            SetControlBounds(GetFirstListControl(Me), landscapeListBounds)
        End If
    End Sub

    ''' <summary>
    ''' A cell's rectangle is where the bounds of the given sizer row band intersect those of the
    ''' given column band. UpdateChartBounds joins two such cells to span them.
    ''' </summary>
    Private Function GetCellRectangle(ByVal row As Integer, ByVal col As Integer) As Rectangle
        Return IntersectRectangles(GetBandBounds(GetSizerRowAt(GetSizerRows(GetSizerGrid(GetSizerControl(Me))), row)), GetBandBounds(GetSizerColumnAt(GetSizerColumns(GetSizerGrid(GetSizerControl(Me))), col)))
    End Function

    Private Sub UpdateChartBoundsSafely(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.ClientSizeChanged
        ' Any exception from the layout is discarded, so a client-size change never surfaces an
        ' error.
        Try
            UpdateChartBounds(Nothing, Nothing)
        Catch ex As Exception
        End Try
    End Sub

End Class
End Namespace
