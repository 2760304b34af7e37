' Fills FlexChart1 with column series built from _cubeWeights, and serves the context-menu actions
' that save the chart as an image file, copy it to the clipboard, and print, export or copy a
' grid. bild3d first copies the weights into a 2-D array with one row per series, then turns each
' row into a chart series. The first column's layers come first; the second column's layers follow
' when ColumnCount is 2. The grid handlers find their grid through
' ContextMenuStrip1.SourceControl, so they act on whichever control that menu was opened over.
Namespace PMT
Partial Class DiagramForm
    Inherits Form

#Region "Structures"
#End Region

#Region "Sub Bild3D"
    Sub bild3d()
        Dim y As Integer
        Dim z As Integer
        Dim a(,) As Double
        Dim lblname As C1.Win.Chart.FlexChart
        Dim Reiter1 As C1.Win.Chart.Series
        Dim ss() As Double
        Dim yy() As Double

        ' Indices are used from 1, so row 0 and column 0 stay unused. For example, ColumnCount 2,
        ' LayerCount 3 and ItemLimit 4 give rows 1 to 6, each holding items 1 to 4.
        ReDim a(ColumnCount * LayerCount, ItemLimit)

        For y = 1 To LayerCount
            For z = 1 To ItemLimit
                a(y, z) = _cubeWeights(1, y, z)
            Next
        Next

        ' Only exactly two columns fill the upper rows. With LayerCount 3, row 4 takes
        ' _cubeWeights(2, 1, z) and row 6 takes _cubeWeights(2, 3, z).
        If ColumnCount = 2 Then
            For y = LayerCount + 1 To 2 * LayerCount
                For z = 1 To ItemLimit
                    a(y, z) = _cubeWeights(2, y - LayerCount, z)
                Next
            Next
        End If

        lblname = FlexChart1
        ' The rebuild sits between BeginUpdate and EndUpdate so the chart redraws once.
        ' Series.Clear stops repeated calls from stacking series on earlier ones.
        lblname.BeginUpdate()
        lblname.Series.Clear()

        ' Each row of a becomes one series, in the same order as the rows.
        For z = 1 To ColumnCount * LayerCount
            Reiter1 = New C1.Win.Chart.Series()

            ' ss holds the x values 1 to ItemLimit and yy holds the row's weights. Both arrays are
            ' zero-based, so item y is stored at index y - 1.
            ReDim ss(ItemLimit - 1)
            ReDim yy(ItemLimit - 1)
            For y = 1 To ItemLimit
                ss(y - 1) = y
                yy(y - 1) = a(z, y)
            Next

            With Reiter1
                .ChartType = C1.Chart.ChartType.Column
                SetSeriesData(Reiter1, ss, New Double()() {yy})

                ' With two columns, the second group restarts its name numbering at 1 through z -
                ' LayerCount, and LegendGroup keeps the two groups apart in the legend. The
                ' palette index stays z, so the colours continue across both groups instead of
                ' repeating.
                If ColumnCount = 1 Then
                    .Name = CStr(GetResourceObject(6552)) & z.ToString
                    .Style.FillColor = CType(Helpers.FlexGridHelpers.Palette, Color())(z)
                Else
                    If z <= LayerCount Then
                        .Name = CStr(GetResourceObject(6552)) & z.ToString
                        .LegendGroup = CStr(GetResourceObject(110842))
                        .Style.FillColor = CType(Helpers.FlexGridHelpers.Palette, Color())(z)
                    Else
                        .Name = CStr(GetResourceObject(6552)) & (z - LayerCount).ToString
                        .LegendGroup = CStr(GetResourceObject(110900))
                        .Style.FillColor = CType(Helpers.FlexGridHelpers.Palette, Color())(z)
                    End If
                End If
            End With

            lblname.Series.Add(Reiter1)
        Next

        lblname.Header.Content = Localization.SharedState.ChartCaption
        lblname.ContextMenuStrip = ContextMenuStrip2
        lblname.Margin = New Padding(50)
        lblname.Legend.Position = C1.Chart.Position.Left
        lblname.Legend.GroupHeaderStyle.Font = New Font(CStr(GetResourceObject(20818)), 14.0F, FontStyle.Italic)

        With lblname.AxisX
            .Title = Localization.SharedState.AxisXCaption
            .Format = CStr(GetResourceObject(2254))
            .AxisLine = True
            ' A major unit of 1 puts one tick at each item number.
            .MajorUnit = 1.0
            .MajorGrid = False
        End With

        With lblname.AxisY
            .Title = Localization.SharedState.ChartCaption
            .Format = CStr(GetResourceObject(6572))
            .AxisLine = True
            .LabelAlignment = C1.Chart.AxisLabelAlignment.Left
            .MajorGrid = False
        End With

        ' EndUpdate closes the BeginUpdate above and triggers the single redraw.
        lblname.EndUpdate()
        lblname = Nothing
    End Sub
#End Region

#Region "FlexChart speichern"
    '********************************************************************************
    '*                 Flexchart als Bilddatei speichern                            *
    '********************************************************************************
    Sub FlexchartSpeichern()
        Dim Meldung As Windows.Forms.SaveFileDialog
        Dim ImageFormat As C1.Win.Chart.ImageFormat

        Meldung = New Windows.Forms.SaveFileDialog
        With Meldung
            .Filter = CStr(GetResourceObject(2558))
            .DefaultExt = CStr(GetResourceObject(2622))
            .FileName = CStr(GetResourceObject(2632))
            .OverwritePrompt = True
            .CheckPathExists = True
            .RestoreDirectory = False
            .ValidateNames = True

            Try
                ' If the dialog is cancelled or the chart is hidden, nothing is written.
                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK AndAlso FlexChart1.Visible Then
                    ' The text after the last dot selects the format, with case ignored. For
                    ' example, "chart.png" gives ImageFormat.Png. An extension that is not an
                    ' ImageFormat member makes Enum.Parse throw before the file is opened.
                    Dim Endung As String = .FileName.Split(CChar(".")).Last
                    ImageFormat = CType([Enum].Parse(GetType(C1.Win.Chart.ImageFormat), Endung, True), C1.Win.Chart.ImageFormat)

                    ' OpenFile creates or truncates the chosen file before the image is written.
                    ' If SaveImage fails, the partly written file is deleted and the error is
                    ' rethrown to the outer handler.
                    Try
                        Using strm As IO.Stream = .OpenFile()
                            FlexChart1.SaveImage(strm, ImageFormat, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
                        End Using
                    Catch
                        IO.File.Delete(.FileName)
                        Throw
                    End Try
                End If

            Catch ex As Exception
                ' Errors from the dialog, the format parse or the save all end here as a message
                ' box, and the method returns normally.
                MessageBox.Show(Me, ex.Message)
            End Try
        End With

    End Sub
#End Region

#Region "FlExChart in die Zwischenablage kopieren"
    Sub FlexchartClipboard()

        Try

            ' The image is rendered as PNG into memory first. Position is reset to 0 so that
            ' Image.FromStream reads from the start; left at the end, the stream would yield no
            ' image data.
            Dim memStrm As New IO.MemoryStream()
            FlexChart1.SaveImage(memStrm, C1.Win.Chart.ImageFormat.Png, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
            memStrm.Position = 0
            Clipboard.SetImage(Image.FromStream(memStrm))

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try

    End Sub
#End Region

#Region "Flast Chart3D drucken"
    Sub FlexchartDrucken()


    End Sub
#End Region

#Region "Menüauswahl"
    Private Sub OnSaveImageClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BildSpeichernToolStripMenuItem.Click

        FlexchartSpeichern()
    End Sub

    Private Sub OnCopyImageClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BildKopierenToolStripMenuItem.Click

        FlexchartClipboard()
    End Sub

    Private Sub OnPrintImageClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BildDruckenToolStripMenuItem.Click

        FlexchartDrucken()
    End Sub

    ''' <summary>
    ''' The cast assumes ContextMenuStrip1 was opened over a C1FlexGrid; any other source control
    ''' makes CType throw.
    ''' </summary>
    Private Sub OnPrintClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DruckenToolStripMenuItem.Click

        PrintGrid(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), GetResourceObject(2540))
    End Sub

    Private Sub OnExcelSaveClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click

        SaveGridAsExcel(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), GetResourceObject(2540))
    End Sub
#End Region

#Region "Tabellengröße"
    Private Sub OnCopyClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim Zeilen As Integer
        Dim Spalten As Integer

        ' The grid is identified by comparing the source control's name with resource strings, and
        ' that grid's row and column counts are then passed to CopyGrid. If no name matches, both
        ' counts stay at 0.
        If ContextMenuStrip1.SourceControl.Name = CStr(GetResourceObject(31264)) Then
            Zeilen = List1.Rows.Count
            Spalten = List1.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = CStr(GetResourceObject(110862)) Then
            Zeilen = List20.Rows.Count
            Spalten = List20.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = CStr(GetResourceObject(110920)) Then
            Zeilen = List21.Rows.Count
            Spalten = List21.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = CStr(GetResourceObject(111060)) Then
            Zeilen = Daten0.Rows.Count
            Spalten = Daten0.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = CStr(GetResourceObject(111076)) Then
            Zeilen = Daten1.Rows.Count
            Spalten = Daten1.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = CStr(GetResourceObject(111136)) Then
            Zeilen = Daten2.Rows.Count
            Spalten = Daten2.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = CStr(GetResourceObject(110958)) Then
            Zeilen = Konstanten0.Rows.Count
            Spalten = Konstanten0.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = CStr(GetResourceObject(110984)) Then
            Zeilen = Konstanten1.Rows.Count
            Spalten = Konstanten1.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = CStr(GetResourceObject(111034)) Then
            Zeilen = Konstanten2.Rows.Count
            Spalten = Konstanten2.Cols.Count
        End If

        Try
            CopyGrid(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), Zeilen, Spalten)
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
End Namespace
