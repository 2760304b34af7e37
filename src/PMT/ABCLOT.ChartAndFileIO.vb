' Handles the chart export and text-file data commands for the form. The chart can be saved to a
' file, copied to the clipboard or printed, and each menu click calls one of these three routines.
' Data is written by Speichern and read back by Lesen as semicolon-separated lines. Lesen refills
' the shared arrays, then rebuilds the derived data and grid. Both read and write use the same
' line layout, so a change to one must be mirrored in the other.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class ABCLOT
    Inherits System.Windows.Forms.Form

    Sub FlexchartSpeichern()
        Dim Dialog As New SaveFileDialog
        Dialog.Filter = "XML File|*.xml|Excel File|*.xlsx|jpeg File|*.jpg|png File|*.png|bmp File|*.bmp|tiff File|*.tif"
        Dialog.DefaultExt = "png"
        Dialog.FileName = "Chart"
        Dialog.OverwritePrompt = True
        Dialog.CheckPathExists = True
        Dialog.RestoreDirectory = False
        Dialog.ValidateNames = True

        Dim ImageFormat As C1.Win.Chart.ImageFormat

        ' Evaluate normal Save as Dialog
        Try
            ' The dialog result is checked first, so the chart's visibility only matters after the
            ' user confirms a file name.
            If Dialog.ShowDialog(Me) = DialogResult.OK AndAlso FlexChart1.Visible Then
                ' Export Chart to selected Formate
                ImageFormat = [Enum].Parse(GetType(C1.Win.Chart.ImageFormat), System.IO.Path.GetExtension(Dialog.FileName).TrimStart("."c), True)
                Using myStream As System.IO.Stream = Dialog.OpenFile()

                    Call FlexChart1.SaveImage(myStream, ImageFormat, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
                End Using
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
    Sub FlexchartClipboard()
        Try
            Dim MyImageStream As New System.IO.MemoryStream()
            Call FlexChart1.SaveImage(MyImageStream, C1.Win.Chart.ImageFormat.Png, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
            ' SaveImage leaves the stream position at the end, and Image.FromStream reads from the
            ' current position, so the position must be rewound first.
            MyImageStream.Position = 0
            Clipboard.SetImage(Image.FromStream(MyImageStream))
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub
    Sub FlexchartDrucken()
        Dim Druck As New C1.Chart.Printing.ChartPrinter(FlexChart1, False)
        ' The page and printer setup steps run before the scale is chosen. The first set flag
        ' wins, in the order Fit, None, Zoom, Stretch.
        Druck.PageSetup()
        Druck.PrintSetup()
        Dim Skalierung As C1.Chart.Printing.ChartPrinter.PrintScale
        If Geometry.UiDefaults.ScaleToFitFlag Then
            Skalierung = C1.Chart.Printing.ChartPrinter.PrintScale.Fit
        ElseIf Geometry.UiDefaults.ScaleNoneFlag Then
            Skalierung = C1.Chart.Printing.ChartPrinter.PrintScale.None
        ElseIf Geometry.UiDefaults.ScaleToWidthFlag Then
            Skalierung = C1.Chart.Printing.ChartPrinter.PrintScale.Zoom
        ElseIf Geometry.UiDefaults.ScaleToHeightFlag Then
            Skalierung = C1.Chart.Printing.ChartPrinter.PrintScale.Stretch
        End If
        ' If none of the flags is set, Skalierung keeps the enum's default value.
        Druck.Print(Skalierung)
    End Sub
    Private Sub OnSaveImageClick(sender As Object, e As EventArgs) Handles BildSpeichernToolStripMenuItem.Click
        FlexchartSpeichern()
    End Sub
    Private Sub OnCopyImageClick(sender As Object, e As EventArgs) Handles BildKopierenToolStripMenuItem.Click
        FlexchartClipboard()
    End Sub
    Private Sub OnPrintImageClick(sender As Object, e As EventArgs) Handles BildDruckenToolStripMenuItem.Click
        FlexchartDrucken()
    End Sub
    Private Sub OnOpenDataClick(sender As Object, e As EventArgs) Handles ÖffnenToolStripMenuItem.Click
        ' Reuses the form's OpenFileDialog1 and pre-fills it with the last loaded path, so
        ' successive opens start from the same file.
        Dim Dialog As OpenFileDialog = OpenFileDialog1
        Dialog.DefaultExt = "txt"
        Dialog.Filter = "Textdateien (*.txt)|*.txt|Alle Dateien (*.*)|*.*"
        Dialog.Title = "Daten laden"
        If _lastFilePath = "" Then
            Dialog.FileName = ""
        Else
            Dialog.FileName = _lastFilePath
        End If

        If Dialog.ShowDialog(Me) = DialogResult.OK Then
            If Len(Dialog.FileName) <> 0 Then
                _lastFilePath = Dialog.FileName
                Call Lesen(Dialog.FileName)
                ' The loaded path is kept in UiDefaults.NullValue and shown in the window title
                ' after EmptyValue.
                Geometry.UiDefaults.NullValue = _lastFilePath
                Me.Text = Geometry.UiDefaults.EmptyValue & " - " & Geometry.UiDefaults.NullValue
            End If
        End If
    End Sub
    Private Sub OnSaveDataClick(sender As Object, e As EventArgs) Handles SpeichernToolStripMenuItem.Click
        ' Unlike opening, saving does not update _lastFilePath.
        Dim Dialog As SaveFileDialog = DateiDialog()
        Dialog.DefaultExt = "txt"
        Dialog.Filter = "Textdateien (*.txt)|*.txt|Alle Dateien (*.*)|*.*"
        Dialog.Title = "Daten speichern"
        If _lastFilePath = "" Then
            Dialog.FileName = ""
        Else
            Dialog.FileName = _lastFilePath
        End If

        If Dialog.ShowDialog(Me) = DialogResult.OK Then
            If Len(Dialog.FileName) <> 0 Then
                Call Speichern(Dialog.FileName)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Writes one header line, then a line with _productCount;_columnCount. Next come _columnCount
    ''' rows, each holding the _productCount cell values followed by VectorC. Last come
    ''' _productCount rows of Thresholds;Values;VectorB;WeightsC. For 2 products and 3 columns, that
    ''' is 2 + 3 + 2 = 7 lines.
    ''' </summary>
    Public Sub Speichern(ByVal Datei As String)
        Dim Index As Integer
        Dim brr As Single
        Dim Zeile As Integer
        Dim myline As String
        Dim SpA As String
        Dim i As Object
        SpA = ";"
        brr = 7
        i = FreeFile()
        FileOpen(i, Datei, OpenMode.Output)
        ' Print adds no line break itself, so each line ends with an explicit vbCrLf. Finally
        ' releases the file number even if formatting throws.
        Try
        Print(i, brr & vbCrLf)
        Print(i, _productCount & SpA)
        Print(i, _columnCount & vbCrLf)

        For Zeile = 1 To _columnCount
            myline = ""
            For Index = 1 To _productCount
                ' Arrays are indexed from 1, so index 0 is never written.
                myline = myline & _cellValues(Index, Zeile).ToString("0.0###", Helpers.FlexGridHelpers.Culture) & SpA
            Next
            myline = myline & VectorC(Zeile).ToString("0.0###", Helpers.FlexGridHelpers.Culture) & vbCrLf
            Print(i, myline)
        Next
        For Index = 1 To _productCount
            myline = Format(Thresholds(Index)) & SpA
            myline = myline & Values(Index).ToString("0.00", Helpers.FlexGridHelpers.Culture) & SpA
            myline = myline & VectorB(Index).ToString("0.00", Helpers.FlexGridHelpers.Culture) & SpA
            myline = myline & WeightsC(Index).ToString("0.00", Helpers.FlexGridHelpers.Culture) & vbCrLf
            Print(i, myline)
        Next
        Finally
        FileClose(i)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the layout written by Speichern, and any parse failure aborts the rest and shows
    ''' "Datenfehler".
    ''' </summary>
    Sub Lesen(ByVal Datei As String)

        Dim i, j As Integer
        Dim Reader As System.IO.StreamReader
        Dim SeparatorArray(20) As String
        Dim Trennzeichen As String
        Dim Kopfzeile As String
        Dim myInt As Integer
        StatusLabel.Text = Nothing
        Reader = New System.IO.StreamReader(Datei)
        ' Clearing first leaves cells beyond the new dimensions at zero rather than holding values
        ' from a previous file.
        Array.Clear(_cellValues, 0, _cellValues.Length)
        Array.Clear(VectorC, 0, VectorC.Length)
        Try
            myInt = FreeFile()
            With Reader
                ' Skips the first line that Speichern writes.
                .ReadLine()
                Kopfzeile = .ReadLine
                ' A header without ";" makes Chr(150) the separator for every following line.
                If InStr(Kopfzeile, ";") > 0 Then
                    Trennzeichen = ";"
                Else
                    Trennzeichen = Chr(150)
                End If
                SeparatorArray = Split(Kopfzeile, Trennzeichen)
                _productCount = CInt(SeparatorArray(0))
                _columnCount = CInt(SeparatorArray(1))
                For j = 1 To _columnCount
                    SeparatorArray = Split(.ReadLine, Trennzeichen)
                    For i = 1 To _productCount
                        ' Field i-1 of each row fills product i. The field after the last product
                        ' is the VectorC entry for that column.
                        _cellValues(i, j) = CSng(SeparatorArray(i - 1))
                    Next
                    VectorC(j) = CSng(SeparatorArray(_productCount))
                Next
                For i = 1 To _productCount
                    SeparatorArray = Split(.ReadLine, Trennzeichen)
                    Thresholds(i) = CSng(SeparatorArray(0))
                    Values(i) = CSng(SeparatorArray(1))
                    VectorB(i) = CSng(SeparatorArray(2))
                    ' The fourth field is optional, and errors converting it are ignored, so
                    ' WeightsC(i) keeps its old value in that case.
                    Try
                        If SeparatorArray.Length > 3 Then
                            WeightsC(i) = CSng(SeparatorArray(3))
                        End If
                    Catch ex As Exception
                    End Try
                Next
                ' Resets CostMatrix for the loaded dimensions only.
                For i = 1 To _productCount
                    For j = 1 To _columnCount
                        CostMatrix(i, j) = 0
                    Next
                Next
                NtBox.Text = Format(_columnCount)
                NpBox.Text = Format(_productCount)
                ' Derived data is rebuilt before the grid is filled, and the pending flag is
                ' cleared in between.
                Call DatenAufbereitung()
                _dataPending = False
                Call PopulateGrid(0)
            End With
        Catch ex As Exception
            MsgBox("Datenfehler", MsgBoxStyle.Critical, Me.Text)
        End Try

        FileClose(myInt)
        Reader.Close()
    End Sub

End Class
End Namespace
