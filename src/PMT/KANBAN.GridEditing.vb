' Handles editing of the system grid on the KANBAN form and exports grids and charts. The value in
' NpBox sets the layout. When NpBox loses focus, that value becomes _columnCount, row 2's values
' are copied into every data row, and everything right of column 2 is cleared. The selection and
' edit handlers then allow input only in columns 1 and 2 of rows 1 to _columnCount. Column-2 edits
' keep Inputs and _heightRatios as reciprocals, and _activeIndex chooses which of the two the user
' types. Context-menu handlers pass the grid that opened the menu to shared save, print and copy
' helpers, and two methods write a FlexChart image to a file or the clipboard.
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports System.IO
Imports C1.Win.C1FlexGrid.ImportExport

Imports System.Math
Imports C1.Win.Chart

Namespace PMT
Partial Public Class KANBAN
    Inherits System.Windows.Forms.Form

#Region "Events_VorgabeTabelle"
    ''' <summary>
    ''' Refuses selections that reach row 0, column 0, the fixed cell, columns 3 and up, or rows
    ''' after _columnCount. In read-only mode it returns first, so any selection is allowed there.
    ''' </summary>
    Private Sub ValidateSelectionRange(sender As Object, e As RangeEventArgs) Handles glsys.BeforeSelChange
        Dim pos As Integer

        If Geometry.UiDefaults.ReadOnlyMode Then Exit Sub

        ' Achtung: die Zellen sind zusammengelegt
        If e.NewRange.ContainsCol(0) Or e.NewRange.ContainsRow(0) Then
            e.Cancel = True
            Exit Sub
        End If

        ' This cell in the last row is set to a fixed 1 by OnNPboxLostFocus, so a selection that
        ' touches it is refused.
        If e.NewRange.Contains(_columnCount, 1) Then
            e.Cancel = True
            Exit Sub
        End If

        If e.NewRange.Contains(0, 0) Then
            e.Cancel = True
            Exit Sub
        End If

        ' The loops keep running after a cancel, and grid exceptions are swallowed, so Cancel
        ' keeps whatever was already set. For example, with _columnCount 4, a range touching row 5
        ' is refused.
        Try
            For pos = 3 To GlSystem.Cols.Count - 1
                If e.NewRange.ContainsCol(pos) Then
                    e.Cancel = True
                End If
            Next

            For pos = _columnCount + 1 To GlSystem.Rows.Count - 1
                If e.NewRange.ContainsRow(pos) Then
                    e.Cancel = True
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ValidateCellEdit(sender As Object, e As ValidateEditEventArgs) Handles glsys.ValidateEdit

        Dim ZahlenWert As Single
        Dim PosNummer As Integer
        Dim SpaltenNummer As Integer
        Dim chkPosEingaben As Integer = 0

        ErrorProvider1.SetError(CType(sender, Control), "")
        Try

            ' Non-numeric text throws here, and the Catch then marks the error, empties the editor
            ' and cancels the edit.
            ZahlenWert = CSng(sender.Editor.Text)

            PosNummer = e.Row
            SpaltenNummer = e.Col

            ' hier entscheiden wir ob Spalte 1 oder 2
            If SpaltenNummer = 1 Then
                ' For rows past _columnCount the value is only parsed and nothing is stored.
                If PosNummer <= _columnCount Then
                    ' Counts below 1 are shown as the resource text and stored as 1. Other counts
                    ' go through CInt, which rounds halves to even, so 2.5 stores 2. The count is
                    ' stored at index row+1.
                    If CSng(sender.Editor.Text) < 1 Then
                        sender.Editor.Text = LookupResourceByIndex(28086)
                        SegmentCounts(PosNummer + 1) = 1
                    Else
                        SegmentCounts(PosNummer + 1) = CInt(CSng(sender.Editor.Text))
                    End If
                End If
            ElseIf SpaltenNummer = 2 Then
                If PosNummer <= _columnCount Then
                    ' When _activeIndex is -1, the typed value goes into Inputs and _heightRatios
                    ' gets its reciprocal; otherwise the roles swap. For example, typing 4 gives
                    ' Inputs 4 and ratio 0.25 in the first case, and ratio 4 with Inputs 0.25 in
                    ' the second.
                    If _activeIndex = -1 Then
                        Inputs(PosNummer) = CSng(sender.Editor.Text)
                        _heightRatios(PosNummer) = 1.0 / Inputs(PosNummer)
                    Else
                        _heightRatios(PosNummer) = CSng(sender.Editor.Text)
                        Inputs(PosNummer) = 1.0 / _heightRatios(PosNummer)
                    End If
                    RowIndex = 0
                    DirtyFlag = False
                End If
            End If

        Catch ex As Exception
            ErrorProvider1.SetError(CType(sender, Control), Localization.SharedState.InvalidValueMessage)
            sender.Editor.Text = ""
            e.Cancel = True
        End Try

        ' The status label is reset even when the entry was rejected.
        ToolStripStatusLabel1.Text = Nothing
        ToolStripStatusLabel1.BackColor = Color.AliceBlue
    End Sub

    ''' <summary>
    ''' Selecting all on entry lets a newly typed count replace the old one.
    ''' </summary>
    Private Sub OnNPboxEnter(sender As Object, e As EventArgs) Handles NPbox.Enter
        NpBox.SelectAll()
    End Sub
#End Region

    Private Sub OnNPboxLostFocus(sender As Object, e As EventArgs) Handles NPbox.LostFocus
        Dim PosIndex As Integer
        Dim FillWert1 As String
        Dim FillWert2 As String
        Dim targetCell As CellRange

        ' CInt throws on non-numeric text, and nothing here catches it. _columnCount and
        ' PeriodCount are assigned before the range check, so an out-of-range entry stays stored
        ' when the method exits early.
        _columnCount = CInt(NpBox.Text)
        PeriodCount = _columnCount

        ' A count outside 2 to 20 is handed to a helper with the nearest limit and a message, and
        ' the grid is left unchanged.
        If _columnCount < 2 Then
            InvokeHelperWithIndex(NpBox, 2, Localization.SharedState.ColumnRangeMessage)
            Exit Sub
        ElseIf _columnCount > 20 Then
            InvokeHelperSetIndex(NpBox, 20, Localization.SharedState.ColumnRangeMessage)
            Exit Sub
        End If

        UpdateRowCount()
        StationList.Rows.Count = 1

        ' Row 2's values are read once before the loop. CDbl below throws on non-numeric column-1
        ' text, while Val turns column-2 text it cannot read into 0.
        FillWert1 = CStr(GlSystem(2, 1))
        FillWert2 = CStr(GlSystem(2, 2))

        For PosIndex = 1 To _columnCount
            GlSystem(PosIndex, 0) = Format(PosIndex, LookupResourceByIndex(2254))

            ' jetzt die Werte
            GlSystem(PosIndex, 1) = FillWert1
            SegmentCounts(PosIndex) = CInt(CDbl(FillWert1))

            GlSystem(PosIndex, 2) = FillWert2
            If _activeIndex = -1 Then
                Inputs(PosIndex) = CSng(Val(FillWert2))
                _heightRatios(PosIndex) = 1.0 / Inputs(PosIndex)
            Else
                _heightRatios(PosIndex) = CSng(Val(FillWert2))
                Inputs(PosIndex) = 1.0 / _heightRatios(PosIndex)
            End If
        Next

        ' For example, with 5 rows, rows 1 to 5 receive row 2's values, and then row 5, column 1
        ' is forced to 1. That is the cell ValidateSelectionRange refuses.
        GlSystem(_columnCount, 1) = Format(1, LookupResourceByIndex(2254))

        Try
            ' Data and styles right of column 2 are wiped, and any failure is ignored.
            targetCell = GlSystem.GetCellRange(1, 3, GlSystem.Rows.Count - 1, GlSystem.Cols.Count - 1)
            targetCell.Data = Nothing
            targetCell.Style = Nothing
            targetCell = GlSystem.GetCellRange(1, 3, GlSystem.Rows.Count - 1, GlSystem.Cols.Count - 1)
            targetCell.Data = Nothing
            targetCell.Style = Nothing
        Catch ex As Exception
        End Try

        ' Highlights the editable block: rows 1 to PeriodCount, columns 1 and 2.
        targetCell = GlSystem.GetCellRange(1, 1, PeriodCount, 2)
        targetCell.StyleNew.BackColor = SystemColors.Info

        ToolStripStatusLabel1.Text = Nothing
        ToolStripStatusLabel1.BackColor = Color.AliceBlue

        RowIndex = 0
        DirtyFlag = False
    End Sub

    Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        ' SourceControl is the control that opened the context menu, and the cast throws if it is
        ' not a C1FlexGrid.
        InvokeHelperPair(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), LookupResourceByIndex(2540))
    End Sub

    Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click
        InvokeHelperAssign(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), LookupResourceByIndex(2540))
    End Sub

    Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim AnzZeilen As Integer
        Dim AnzSpalten As Integer

        ' Unless the menu came from the grid named by resource 31264, the row count is the NpBox
        ' value plus one header row and the columns come from GlSystem. For example, NpBox "5"
        ' gives 6 rows. Otherwise StationList's full size is used.
        If ContextMenuStrip1.SourceControl.Name <> LookupResourceByIndex(31264) Then
            AnzZeilen = CInt(CDbl(NpBox.Text) + 1)
            AnzSpalten = GlSystem.Cols.Count
        Else
            AnzZeilen = StationList.Rows.Count
            AnzSpalten = StationList.Cols.Count
        End If

        InvokeHelperRange(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), AnzZeilen, AnzSpalten)
    End Sub

    Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim AnzZeilen As Integer
        Dim AnzSpalten As Integer

        ' Uses the same size rules as OnCopyClick before calling this item's helper.
        If ContextMenuStrip1.SourceControl.Name <> LookupResourceByIndex(31264) Then
            AnzZeilen = CInt(CDbl(NpBox.Text) + 1)
            AnzSpalten = GlSystem.Cols.Count
        Else
            AnzZeilen = StationList.Rows.Count
            AnzSpalten = StationList.Cols.Count
        End If

        InvokeHelperResize(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), AnzZeilen, AnzSpalten)
    End Sub

    ''' <summary>
    ''' Writes the chart image to a chosen file, sized by LevelCount and SlotCount. Nothing is
    ''' written if the dialog is cancelled or the chart is hidden, and any error, including an
    ''' unknown extension, appears in a message box.
    ''' </summary>
    Public Sub FlexchartSpeichern(chart As FlexChart)
        Dim dlg As New SaveFileDialog()
        Dim fileFormat As ImageFormat

        dlg.Filter = LookupResourceByIndex(2558)
        dlg.DefaultExt = LookupResourceByIndex(2622)
        dlg.FileName = LookupResourceByIndex(2632)
        dlg.OverwritePrompt = True
        dlg.CheckPathExists = True
        dlg.RestoreDirectory = False
        dlg.ValidateNames = True

        Try
            If dlg.ShowDialog(Me) = DialogResult.OK AndAlso chart.Visible Then
                Dim ext = Path.GetExtension(dlg.FileName).TrimStart("."c)
                ' The format comes from the extension, ignoring case, so "chart.PNG" gives
                ' Png. An unknown extension throws before the file is opened.
                fileFormat = CType([Enum].Parse(GetType(ImageFormat), ext, True), ImageFormat)
                ' Using closes the file even if SaveImage throws.
                Using fs As IO.Stream = dlg.OpenFile()
                    chart.SaveImage(fs, fileFormat, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
                End Using
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try

    End Sub

    Public Sub FlexchartClipboard(chart As FlexChart)

        Try
            Dim fs As New MemoryStream
            chart.SaveImage(fs, ImageFormat.Png, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
            ' Rewinding is needed because writing leaves the position at the end, where
            ' Image.FromStream would find no data.
            fs.Position = 0

            Clipboard.SetImage(System.Drawing.Image.FromStream(fs))

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try

    End Sub

End Class
End Namespace
