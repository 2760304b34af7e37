' Exports the chart and stores the form's measurement grid as text. The chart can be saved as an
' image file, copied to the clipboard as a PNG or shown in a print preview. The button handler
' builds the grid labels from the count in NpBox. The open and save menu handlers remember the
' last path in Dateipfad and hand it to Lesen or Speichern. Both share the file layout: a first
' line, a "columns;rows" line, then one line per row. Lesen fills _valueMatrix, CurrentIndex and
' ColumnCount, which Speichern writes back.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class prozkon
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the last file loaded through the open dialog and pre-fills both file dialogs; saving
    ''' does not change it.
    ''' </summary>
    Dim Dateipfad As String

    Sub FlexchartSpeichern()
        Dim dlg = New SaveFileDialog()

        dlg.Filter = "All PNG Images (*.png)|*.png|All Jpeg Images (*.jpeg;*.jpg)|*.jpg;*.jpeg|All Bmp Images (*.bmp)|*.bmp|All Gif Images (*.gif)|*.gif|All Tiff Images (*.tif)|*.tif|All EMF Images (*.emf)|*.emf"
        dlg.DefaultExt = "png"
        dlg.FileName = "Diagramm"
        dlg.OverwritePrompt = True
        dlg.CheckPathExists = True
        dlg.RestoreDirectory = False
        dlg.ValidateNames = True

        Try

            ' Nothing is written when the chart is hidden, even after the user confirms the
            ' dialog.
            If dlg.ShowDialog(Me) = DialogResult.OK AndAlso FlexChart1.Visible Then
                ' The image format is the file name's text after the first dot, matched
                ' case-insensitively against the ImageFormat member names, before the file is
                ' opened; any parse or save error is shown by the Catch.
                Dim [type] = CType([Enum].Parse(GetType(C1.Win.Chart.ImageFormat), dlg.FileName.Split("."c)(1), True), C1.Win.Chart.ImageFormat)

                Using stream = dlg.OpenFile()
                    FlexChart1.SaveImage(stream, [type], Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
                End Using
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
    Sub FlexchartClipboard()

        Try
            ' The chart is rendered as PNG into memory so it can become a Bitmap for the
            ' clipboard.
            Dim _stream = New System.IO.MemoryStream()
            FlexChart1.SaveImage(_stream, C1.Win.Chart.ImageFormat.Png, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
            ' SaveImage leaves the position at the end of the stream, so it is rewound or
            ' Bitmap.FromStream would find no image data.
            _stream.Position = 0
            System.Windows.Forms.Clipboard.SetImage(System.Drawing.Bitmap.FromStream(_stream))

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub
    Sub FlexchartDrucken()
        ' create a ChartPrinter associated with this ctrl
        Dim Cpr As New C1.Chart.Printing.ChartPrinter(FlexChart1, False)

        ' adjust some settings...
        Cpr.PageSetup()
        ' Both setup dialogs are shown before the preview, so the preview uses the page and
        ' printer chosen there.
        Cpr.PrinterSetup()

        ' The first set flag wins, checked in the order Fit, None, FitWidth, FitHeight; if none is
        ' set, Scale keeps the enum's default value.
        Dim Scale As C1.Chart.Printing.ChartPrinter.PrintScale
        If Geometry.UiDefaults.ScaleToFitFlag Then
            Scale = C1.Chart.Printing.ChartPrinter.PrintScale.Fit
        ElseIf Geometry.UiDefaults.ScaleNoneFlag Then
            Scale = C1.Chart.Printing.ChartPrinter.PrintScale.None
        ElseIf Geometry.UiDefaults.ScaleToWidthFlag Then
            Scale = C1.Chart.Printing.ChartPrinter.PrintScale.FitWidth
        ElseIf Geometry.UiDefaults.ScaleToHeightFlag Then
            Scale = C1.Chart.Printing.ChartPrinter.PrintScale.FitHeight
        End If
        ' output using PrintPreviewDialog
        Cpr.PrintPreviewDialog(Scale)

    End Sub
    Private Sub OnSaveChartClick(sender As Object, e As EventArgs) Handles BildSpeichernToolStripMenuItem.Click
        FlexchartSpeichern()
    End Sub

    Private Sub OnCopyChartClick(sender As Object, e As EventArgs) Handles BildKopierenToolStripMenuItem.Click
        FlexchartClipboard()

    End Sub

    Private Sub OnPrintChartClick(sender As Object, e As EventArgs) Handles BildDruckenToolStripMenuItem.Click
        FlexchartDrucken()

    End Sub

    Private Sub InitializeGrid(sender As Object, e As EventArgs) Handles Button1.Click
        Dim Zaehler As Integer

        ' The text is converted through Double, so a decimal entry is rounded; for example "4.6"
        ' gives 5.
        CurrentIndex = CInt(CDbl(NpBox.Text))

        With glsys
            .Clear(ClearFlags.Style)
            .Cols.Count = 2
            ' Rows are header, one per time point, mean and range, so 5 points give 8 rows; this
            ' runs before the range check.
            .Rows.Count = CurrentIndex + 3

            ' Out-of-range input is clamped and reported, and the method returns before any label
            ' is written.
            If CurrentIndex < 2 Then
                CurrentIndex = 2
                SetBoxToLimit(NpBox, 2, "Bitte eine Anzahl zwischen 2 und 10 eingeben.")
                Exit Sub
            ElseIf CurrentIndex > 10 Then
                CurrentIndex = 10
                SetBoxToMaximum(NpBox, 10, "Bitte eine Anzahl zwischen 2 und 10 eingeben.")
                Exit Sub
            End If

            ' One concentration column is set up, matching the two grid columns with the label
            ' column.
            ColumnCount = 1

            For Zaehler = 1 To CurrentIndex Step 1
                .SetData(Zaehler, 0, "Zeit" & Format(Zaehler, "0") & "")
            Next

            ' With 5 time points, rows 1 to 5 are "Zeit1" to "Zeit5", row 6 the mean and row 7 the
            ' range.
            .SetData(CurrentIndex + 1, 0, "Mittelwert")
            .SetData(CurrentIndex + 2, 0, "Spannweite")
            .SetData(0, 1, "Konzentration" & Format(1, "0"))

        End With

        ApplyGridLayout(Nothing, Nothing)

    End Sub

    Private Sub OnFormShown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Try
            ' Any error here is ignored, so a failed focus change does not stop the form from
            ' showing.
            lblStichprobenumfang.Select()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnOpenFileClick(sender As Object, e As EventArgs) Handles ÖffnenToolStripMenuItem.Click
        Dim Datei As System.Windows.Forms.OpenFileDialog

        Datei = Me.OpenFileDialog1

        Datei.DefaultExt = "txt"
        Datei.Filter = "Text-Dateien|*.txt"
        Datei.Title = "PMT Datei zum Laden auswählen"

        ' The dialog starts on the last loaded file when there is one.
        If Dateipfad = "" Then
            Datei.FileName = ""
        Else
            Datei.FileName = Dateipfad
        End If

        If Datei.ShowDialog(Me) = DialogResult.OK Then
            If Datei.FileName.Length <> 0 Then
                ' The path is stored before Lesen runs, so it is kept even if reading fails.
                Dateipfad = CStr(Datei.FileName)
                Lesen(CStr(Datei.FileName))
                Geometry.UiDefaults.NullValue = Dateipfad
                ' The form title becomes the EmptyValue text, a dash and the loaded path.
                Me.Text = Geometry.UiDefaults.EmptyValue & " - " & Geometry.UiDefaults.NullValue
            End If
        End If

    End Sub

    Private Sub OnSaveFileClick(sender As Object, e As EventArgs) Handles SpeichernToolStripMenuItem.Click
        Dim Datei As System.Windows.Forms.SaveFileDialog

        Datei = Me.SaveFileDialog1
        Datei.DefaultExt = "txt"
        Datei.Filter = "Text-Dateien|*.txt"
        Datei.Title = "PMT Datei zum Speichern auswählen"

        If Dateipfad = "" Then
            Datei.FileName = ""
        Else
            Datei.FileName = Dateipfad
        End If

        If Datei.ShowDialog(Me) = DialogResult.OK Then
            If Datei.FileName.Length <> 0 Then
                Speichern(CStr(Datei.FileName))
            End If
        End If

    End Sub
    Sub Speichern(Datei As String)

        Dim ZeilenZähler As Integer
        Dim SpaltenZähler As Integer

        Dim FreewriteFile As Integer
        Dim dest As String

        Dim LeerAnzahl As Single

        Dim Trenner As String

        Trenner = ";"
        ' The first line always holds 7; Lesen reads that line and ignores it.
        LeerAnzahl = 7

        FreewriteFile = FreeFile()
        FileOpen(FreewriteFile, Datei, OpenMode.Output)
        Try

        Print(FreewriteFile, CStr(LeerAnzahl) & vbCrLf)
        ' The second line is "columns;rows", for example "1;5" for one column and five time
        ' points, which Lesen uses to size its loops.
        Print(FreewriteFile, CStr(ColumnCount) & Trenner)
        Print(FreewriteFile, CStr(CurrentIndex) & vbCrLf)

        For ZeilenZähler = 1 To CurrentIndex

            dest = ""

            For SpaltenZähler = 1 To ColumnCount Step 1
                ' Each value is written with six decimals in the helper's culture, so 12.5 becomes
                ' "12.500000" when that culture uses a dot.
                dest = dest & _valueMatrix(ZeilenZähler, SpaltenZähler).ToString("0.000000", Helpers.FlexGridHelpers.Culture) & Trenner
            Next

            ' The separator after the last value is removed, so one column gives lines such as
            ' "12.500000".
            dest = dest.TrimEnd(CChar(Trenner))

            Print(FreewriteFile, dest & vbCrLf)
        Next

        dest = ""
        Print(FreewriteFile, dest)

        Finally
        ' The file is closed even when writing fails; the error still goes up to the caller.
        FileClose(FreewriteFile)
        End Try
    End Sub
    Sub Lesen(Datei As String)

        Dim ZeilenZähler As Integer
        Dim SpaltenZaehler As Integer
        Dim freereadfile As Integer
        Dim zeile As String()
        Dim Trenner As String

        Dim reader As System.IO.StreamReader

        ReDim zeile(20)

        reader = New System.IO.StreamReader(Datei)

        ' The whole matrix is zeroed first, so cells outside the file's rows and columns read 0
        ' after loading.
        Array.Clear(_valueMatrix, 0, _valueMatrix.Length)

        Try
            freereadfile = FreeFile()

            reader.ReadLine()                                  ' 1. Zeile lesen

            ' 2. Zeile lesen, Trennzeichen festlegen
            Dim Alt As String
            Alt = reader.ReadLine

            ' A second line without a semicolon is treated as comma-separated, and all later lines
            ' are split with the same separator.
            If InStr(Alt, ";") > 0 Then
                Trenner = ";"
            Else
                Trenner = ","
            End If

            zeile = Split(Alt, Trenner)
            ' The counts are set before the value rows are read, so after a failed read they may
            ' not match the zeroed matrix.
            ColumnCount = CInt(zeile(0))
            CurrentIndex = CInt(zeile(1))

            For ZeilenZähler = 1 To CurrentIndex
                zeile = Split(reader.ReadLine, Trenner)

                For SpaltenZaehler = 1 To ColumnCount
                    ' Matrix column j comes from field j-1 of the line, because the matrix is
                    ' 1-based and the split array is 0-based.
                    _valueMatrix(ZeilenZähler, SpaltenZaehler) = CDbl(ParseFileValue(zeile(SpaltenZaehler - 1)))
                Next

            Next

            zeile = Split(reader.ReadLine, Trenner)

            NpBox.Text = Format(CurrentIndex, "")

            ' The grid is rebuilt only after all rows were read without error.
            mataufbau()

        Catch ex As Exception
            ' Any conversion or read error ends loading with one general message and no details.
            MsgBox("Fehler beim Lesen der Datei.", MsgBoxStyle.Critical, Me.Text)
        End Try

        FileClose(freereadfile)
        reader.Close()

    End Sub
End Class
End Namespace
