' Fills and sizes two C1FlexGrid tables and exports their contents and a FlexChart image.
' InitializeGrid reads counts and a scale factor from text boxes, then copies glsys cells into
' _cellValues, ValueList and, when _hasPendingChanges is set, _columnIndices. AutoSizeColumns then
' spreads the column widths. Leaving the Nauf box checks the count and, if it is in range,
' rebuilds through mataufbau, InitializeGrid and a reset of List1. Context-menu handlers pass
' whichever grid opened the menu to copy, print and spreadsheet helpers, and two methods save the
' chart to a file or to the clipboard.
Imports C1.Win.Chart
Imports C1.Win.C1FlexGrid
Imports System.IO

Namespace PMT
Partial Public Class MainForm3
    Inherits System.Windows.Forms.Form

    Private Sub InitializeGrid()
        Dim i As Integer
        Dim j As Integer

        List1.Clear()
        FlexChart1.Series.Clear()
        ' Parse failures are swallowed, so the previous counts and scale factor stay in force.
        Try
            _rowCount = CInt(Nauf.Text)
            _columnCount2 = CInt(Nmasch.Text)
            _scaleFactor = CSng(TxtTaktzeit.Text)
        Catch ex As Exception
        End Try

        ' Loops over glsys indexes 1 to _columnCount2 by 1 to _rowCount, storing empty cells as 0;
        ' a count of 0 copies nothing.
        For i = 1 To _columnCount2
            For j = 1 To _rowCount
                If glsys(i, j) = Nothing Then
                    _cellValues(i, j) = 0
                Else
                    _cellValues(i, j) = CSng(glsys(i, j))
                End If
            Next
        Next

        For i = 1 To _columnCount2
            ' ValueList takes the cell one past the last data index, at _rowCount + 1.
            ValueList(i) = CSng(glsys(i, _rowCount + 1))
        Next

        If _hasPendingChanges Then
            For i = 1 To _rowCount
                ' Index _columnCount2 + 1, one past the last index used above, holds the values
                ' read into _columnIndices.
                _columnIndices(i) = CInt(glsys(_columnCount2 + 1, i))
            Next
        End If

        With List1
            .Cols.Fixed = 0
            .Cols.Count = 4
            .Rows.Fixed = 0
            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            For i = 1 To .Cols.Count - 1
                .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                .Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
        End With

        AutoSizeColumns(Nothing, Nothing)
    End Sub

    Private Sub EmptyRoutine()
    End Sub

    Public Sub gantt()
    End Sub

    Private Sub AutoSizeColumns(a As Object, b As System.EventArgs) Handles Me.Resize
        Dim kspalte As Integer
        Dim spAnzahl As Integer

        Try
            ' The height of C1Sizer1's row 1 is glsys's row-0 display height times (_columnCount2
            ' + 2); any exception here is ignored.
            C1Sizer1.Grid.Rows(1).Size = glsys.Rows(0).HeightDisplay * (_columnCount2 + 2)
        Catch ex As Exception
        End Try

        If _rowCount = 0 Then
            _rowCount = 10
        End If
        ' Columns after the first share the client width minus 150 among at most 20 slots. For
        ' example, width 1050 with _rowCount 8 gives 9 slots of 100 each, while _rowCount 30 is
        ' capped at 20 slots of 45.
        spAnzahl = Math.Min(_rowCount + 1, 20)

        With glsys
            .Cols(0).Width = 150
            For kspalte = 1 To .Cols.Count - 1
                .Cols(kspalte).Width = CInt((.ClientSize.Width - 150) / spAnzahl)
            Next kspalte
        End With

        With List1
            .Cols(0).Width = 150
            For kspalte = 1 To .Cols.Count - 1
                .Cols(kspalte).Width = CInt((.ClientSize.Width - 150) / spAnzahl)
                .Cols(kspalte).TextAlign = TextAlignEnum.CenterCenter
                .Cols(kspalte).TextAlignFixed = TextAlignEnum.CenterCenter
            Next kspalte
        End With
    End Sub

    Private Sub OnNaufLeave(a As Object, b As System.EventArgs) Handles NAUF.Leave
        _rowCount = CInt(Nauf.Text)
        ' A count of 0 or less snaps back to 3 and returns without rebuilding. A count above 20
        ' calls InvokeIndexedItem with the limit and also returns, so the grids are left
        ' unchanged.
        If _rowCount <= 0 Then
            _rowCount = 3
            SetIndexedItem(Nauf, 3, GetResourceText(100278))
            Nauf.Text = Format(3, "")
            Return
        ElseIf _rowCount > 20 Then
            InvokeIndexedItem(Nauf, 20, GetResourceText(100278))
            Return
        End If

        Button1.Enabled = True
        Button1.Text = GetResourceText(32438)
        ' mataufbau runs before InitializeGrid. List1 is then emptied to 0 rows with 5 columns,
        ' replacing the 4 set by InitializeGrid, and the selection is cleared before resizing.
        mataufbau()
        InitializeGrid()
        List1.Rows.Count = 0
        List1.Cols.Count = 5
        List1.Rows.Count = 0
        _selectedIndex = -1
        AutoSizeColumns(Nothing, Nothing)
    End Sub

    Private Sub OnExcelSaveClick(a As Object, b As System.EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        ' The cast requires the menu to have been opened from a C1FlexGrid; any other control type
        ' makes the cast throw.
        InvokeLateBoundPair(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), GetResourceText(2540))
    End Sub

    Private Sub OnPrintClick(a As Object, b As System.EventArgs) Handles DruckenToolStripMenuItem.Click
        InvokeLateBoundCall(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), GetResourceText(2540))
    End Sub

    Private Sub OnTexCopyClick(a As Object, b As System.EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim rows As Integer
        Dim cols As Integer

        ' The source grid is identified by its Name. If the name matches neither resource text,
        ' rows and cols stay 0.
        If ContextMenuStrip1.SourceControl.Name = GetResourceText(1318) Then
            rows = glsys.Rows.Count
            cols = glsys.Cols.Count
        End If
        If ContextMenuStrip1.SourceControl.Name = GetResourceText(32502) Then
            rows = List1.Rows.Count
            cols = List1.Cols.Count
        End If
        SetLateBoundRange(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rows, cols)
    End Sub

    Private Sub OnCopyClick(a As Object, b As System.EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim rows As Integer
        Dim cols As Integer

        ' Uses the same name test as the TeX copy, so the range covers every row and column of the
        ' chosen grid.
        If ContextMenuStrip1.SourceControl.Name = GetResourceText(1318) Then
            rows = glsys.Rows.Count
            cols = glsys.Cols.Count
        End If
        If ContextMenuStrip1.SourceControl.Name = GetResourceText(32502) Then
            rows = List1.Rows.Count
            cols = List1.Cols.Count
        End If
        InvokeLateBoundRange(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rows, cols)
    End Sub

    Public Sub FlexchartSpeichern()
        Dim dia As SaveFileDialog
        Dim imageFormatId As ImageFormat

        dia = New SaveFileDialog
        dia.Filter = "Images |*.bmp;*.png;*.tiff;*.gif;*.jpg"
        dia.DefaultExt = GetResourceText(2622)
        dia.FileName = GetResourceText(2632)
        dia.OverwritePrompt = True
        dia.CheckPathExists = True
        dia.RestoreDirectory = False
        dia.ValidateNames = True
        Try

            ' Nothing is saved if the dialog is cancelled or the chart is hidden.
            If dia.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK AndAlso FlexChart1.Visible Then

                ' The image format comes from the file extension, matched case-insensitively
                ' after the dot is removed, before the file is opened.
                imageFormatId = CType([Enum].Parse(GetType(ImageFormat), Path.GetExtension(dia.FileName).TrimStart("."c), True), ImageFormat)

                ' This line is reached only after the parse succeeds. For example, "chart.PNG"
                ' gives ImageFormat.Png, while an extension with no matching member makes
                ' Enum.Parse throw before any file is opened, and the catch shows the message.
                Using outPutStream As Stream = dia.OpenFile()
                    FlexChart1.SaveImage(outPutStream, imageFormatId, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
                End Using
            End If

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try

    End Sub

    Public Sub FlexchartClipboard()
        Try
            Dim ms As Object = New MemoryStream()
            FlexChart1.SaveImage(CType(ms, Stream), ImageFormat.Png, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
            ' Writing leaves the stream position at its end, so it is rewound to 0 for
            ' Image.FromStream to read the PNG from the start.
            CType(ms, Stream).Position = 0
            Clipboard.SetImage(Image.FromStream(CType(ms, Stream)))
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub
End Class
End Namespace
