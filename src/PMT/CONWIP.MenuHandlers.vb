' Connects the form's menu and context-menu items to helper routines. Chart items go to the
' FlexChart save, copy and print routines, while grid items hand the FlexGrid that opened
' ContextMenuStrip1 to grid helpers. For the copy items, the row and column counts depend on which
' grid opened the menu. The constructor adds an extra menu item and sets captions from
' SharedState, and resizing the form triggers the column-resizing routine.
Imports C1.Win.C1FlexGrid
Imports C1.Chart.Printing
Imports C1.Chart
Imports Geometry
Imports Localization

Namespace PMT
Partial Public Class CONWIP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' VB array bounds are upper indices, so each of these arrays holds 21 elements, and the two
    ''' declared with 50 hold 51.
    ''' </summary>
    Dim _intValues(20) As Integer
    Dim _columnRatios(20) As Single
    Dim _baseValues(20) As Single
    Dim _seriesValues(20) As Single
    Dim _barHeights(20) As Single
    Dim _gridValuesA(50) As Single
    Dim _errorSeries(50) As Single
    Dim _labelWidths(20) As Single
    Dim _baseWeights(20) As Single
    Dim _barHeights2(20) As Single
    Dim _colorIndices(20) As Integer
    Dim _adjustedWeights(20) As Single
    Dim _colOffsets(20) As Single
    Dim _factors(20) As Single
    Dim _cumulativeSums(20) As Single
    Dim _totals(20) As Single

    Public Sub FlexchartDrucken()
        'Printen mit einem Flexchart
        Dim docSource As New ChartPrinter(Me.FlexChart1, False)

        ' Page setup and then print setup are shown for the same ChartPrinter before printing, so
        ' any choices made there reach PrintChart.
        ShowPageSetup(docSource)
        ShowPrintSetup(docSource)

        Dim PrintScale As ChartPrinter.PrintScale
        ' The flags are tested in order and the first true one wins; for example, if both
        ' ScaleToFitFlag and ScaleNoneFlag are set, Fit is used.
        If UiDefaults.ScaleToFitFlag Then
            PrintScale = ChartPrinter.PrintScale.Fit
        ElseIf UiDefaults.ScaleNoneFlag Then
            PrintScale = ChartPrinter.PrintScale.None
        ElseIf UiDefaults.ScaleToWidthFlag Then
            PrintScale = ChartPrinter.PrintScale.FitWidth
        ElseIf UiDefaults.ScaleToHeightFlag Then
            PrintScale = ChartPrinter.PrintScale.FitHeight
        End If
        PrintChart(docSource, PrintScale)
    End Sub
    'Ende

    '###################################################################################
    'Subs def
    ' Diagramm speichern
    Private Sub OnSaveImageClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BildSpeichernToolStripMenuItem.Click
        FlexchartSpeichern()
    End Sub

    Private Sub OnCopyImageClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BildKopierenToolStripMenuItem.Click
        FlexchartClipboard()
    End Sub

    Private Sub OnPrintImageClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BildDruckenToolStripMenuItem.Click
        FlexchartDrucken()
    End Sub

    Private Sub OnExcelSaveClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        ' SourceControl is the control that opened ContextMenuStrip1, cast to C1FlexGrid with an
        ' empty string as the second argument.
        ApplyDataSource(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "")
    End Sub

    Private Sub OnPrintClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DruckenToolStripMenuItem.Click
        BindGridData(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "")
    End Sub

    Private Sub OnTexCopyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim rowCount As Integer, colCount As Integer
        ' A source grid with an empty Name takes the full dimensions of List1. Any other grid uses
        ' the value in NPbox plus one for rows and glsys's column count.
        If ContextMenuStrip1.SourceControl.Name = "" Then
            rowCount = List1.Rows.Count
            colCount = List1.Cols.Count
        Else
            ' Val reads the leading number from the text, so "5" gives 6 rows and non-numeric text
            ' gives 0, which becomes 1 row.
            rowCount = CInt(Val(NPbox.Text) + 1)
            colCount = glsys.Cols.Count
        End If
        MergeGridRange(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rowCount, colCount)
    End Sub

    Private Sub OnCopyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim rowCount As Integer, colCount As Integer
        ' This uses the same row and column choice as the TeX copy handler, but passes the result
        ' to FillGridRange.
        If ContextMenuStrip1.SourceControl.Name = "" Then
            rowCount = List1.Rows.Count
            colCount = List1.Cols.Count
        Else
            rowCount = CInt(Val(NPbox.Text) + 1)
            colCount = glsys.Cols.Count
        End If
        FillGridRange(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rowCount, colCount)
    End Sub

    Private Sub OnFormResize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' The column-resizing routine is called with Nothing for both its sender and its event
        ' arguments.
        ResizeGridColumns(Nothing, Nothing)
    End Sub

    Public Sub New()
        InitializeComponent()

        Try
            ' The new item gets a font two units larger with the same name, style and unit, and a
            ' click handler for HilfeAufrufen.
            Dim helpItem As New ToolStripMenuItem
            With helpItem
                .Text = ""
                .Font = New Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                AddHandler helpItem.Click, AddressOf HilfeAufrufen
            End With
            Dim itemCount As Integer = MenuStrip1.Items.Count
            ' Inserting at Count - 1 places the item just before the last existing entry. On an
            ' empty strip the index is -1, which throws, and the empty Catch lets construction
            ' continue.
            MenuStrip1.Items.Insert(itemCount - 1, helpItem)
        Catch ex As Exception
        End Try

        Me.Text = SharedState.FormTitle
        EndeToolStripMenuItem.Text = SharedState.ExitMenuText
        BeispieleToolStripMenuItem.Text = SharedState.ExamplesMenuText
        Beispiel1ToolStripMenuItem.Text = SharedState.Example1MenuText
        Beispiel2ToolStripMenuItem.Text = SharedState.Example2MenuText
        Beispiel3ToolStripMenuItem.Text = SharedState.Example3MenuText
        Button1.Text = "" & SharedState.ButtonText
        lblAnzahlStationen.Text = SharedState.StationCountLabelText & ""
        lblAnzahlKarten.Text = SharedState.CardCountLabelText & ""
        TabControl1.TabPages(0).Text = SharedState.Tab1Caption1 & "" & SharedState.Tab1Caption2 & "" & SharedState.Tab1Caption3
        TabControl1.TabPages(1).Text = SharedState.Tab2Caption
        TabControl1.TabPages(2).Text = SharedState.Tab3Caption1 & "" & SharedState.Tab3Caption2 & "" & SharedState.Tab3Caption3
    End Sub

    Private Sub OnFormShown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Any exception from selecting the label is ignored, so showing the form never fails here.
        Try
            lblAnzahlStationen.Select()
        Catch ex As Exception
        End Try
    End Sub
End Class
End Namespace
