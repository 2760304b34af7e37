' Lets the user pick a file through the form's open dialog, then parses it with Lesen and shows
' the path in the window title. Lesen reads a line-based text file in a fixed order: an identifier
' line, then a header whose delimiter and counts govern every later line. It fills per-column,
' per-item and per-layer arrays, clears three grids and rebuilds the diagram. AllesInit runs
' before any values are stored, and BuildDiagram and DatenAufbau run only if every line parses.
Imports System.IO
Imports Geometry

Namespace PMT
Partial Public Class DiagramForm
    Inherits System.Windows.Forms.Form

    Private Sub OnOpenClick(sender As Object, e As EventArgs) Handles ÖffnenToolStripMenuItem.Click
        Dim xOpenDialog As OpenFileDialog    '- Öffen Dialog zum Laden neuer Dateien
        xOpenDialog = OpenFileDialog1
        xOpenDialog.DefaultExt = ""
        xOpenDialog.Filter = ""
        xOpenDialog.Title = My.Resources.t1
        ' An empty stored path opens the dialog with no preselected name; otherwise the last
        ' chosen file is preselected.
        If SelectedFilePath = "" Then
            xOpenDialog.FileName = ""
        Else
            xOpenDialog.FileName = SelectedFilePath
        End If

        If xOpenDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then    '- Dialogbox aufrufen
            If Len(xOpenDialog.FileName) <> 0 Then
                SelectedFilePath = xOpenDialog.FileName
                Lesen(xOpenDialog.FileName)    '- Kanalinformationen einlesen und in Arrays schreiben
                ' Lesen reports its errors only by message box and then returns normally, so these
                ' updates run whether or not the read succeeded.
                UiDefaults.CurrentFilePath = SelectedFilePath
                Me.Text = UiDefaults.TitleText & My.Resources.Dateiname & UiDefaults.CurrentFilePath    '- Anzeigen des Dateinamens
            End If
        End If
    End Sub

    Public Sub Lesen(ByVal Datei As Object)
        Dim DateiNr As Integer, i1 As Integer, k1 As Integer, j1 As Integer, Koordinaten(10) As String
        ' The reader is opened before the main Try, so a missing or unreadable file shows the
        ' error message and leaves the method before AllesInit runs.
        Dim MyReader As StreamReader
        Try
            MyReader = New StreamReader(Datei.ToString)
        Catch ex As Exception
            MsgBox(My.Resources.Err5, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try

        ' If a line fails to parse after this point, values already read stay in the arrays and
        ' the Catch shows the error.
        AllesInit()

        Try
            DateiNr = FreeFile()
            ' The first line must convert to Single; otherwise the Catch below handles it.
            Dim Kennung As Single = CSng(MyReader.ReadLine)

            Dim nam As String = MyReader.ReadLine
            ' The delimiter is chosen once from the header and applies to every following line, so
            ' the whole file must use one separator.
            If InStr(nam, Trennzeichen) > 0 Then
                UiDefaults.delimiter = Trennzeichen
            Else
                UiDefaults.delimiter = Leerzeichen
            End If
            Koordinaten = Split(nam, UiDefaults.delimiter)
            ' The header needs at least four fields: columns, layers, items and the override flag.
            ' Fewer fields raise an index error, handled by the Catch.
            ColumnCount = CInt(Koordinaten(0))
            LayerCount = CInt(Koordinaten(1))
            ItemLimit = CInt(Koordinaten(2))
            HasOverride = CBool(Koordinaten(3))

            ' Reads ColumnCount times ItemLimit lines, column by column, with six values each.
            ' With 3 columns and 5 items that is 15 lines, starting with items 1 to 5 of column 1.
            For i1 = 1 To ColumnCount
                For j1 = 1 To ItemLimit
                    Koordinaten = Split(MyReader.ReadLine, UiDefaults.delimiter)
                    Gains(i1, j1) = CSng(Koordinaten(0))
                    BandValues(i1, j1) = CSng(Koordinaten(1))
                    ChannelValues(i1, j1) = CSng(Koordinaten(2))
                    BlockValues(i1, 1, j1) = CSng(Koordinaten(3))
                    BlockValues(i1, 2, j1) = CSng(Koordinaten(4))
                    BlockValues(i1, 3, j1) = CSng(Koordinaten(5))
                Next
            Next

            ' Same row count and order as the previous block, with three values per line.
            For i1 = 1 To ColumnCount
                For j1 = 1 To ItemLimit
                    Koordinaten = Split(MyReader.ReadLine, UiDefaults.delimiter)
                    CellSamples(i1, 1, j1) = CSng(Koordinaten(0))
                    CellSamples(i1, 2, j1) = CSng(Koordinaten(1))
                    CellSamples(i1, 3, j1) = CSng(Koordinaten(2))
                Next
            Next

            ' One line per item, not per column.
            For j1 = 1 To ItemLimit
                Koordinaten = Split(MyReader.ReadLine, UiDefaults.delimiter)
                EdgeValues(1, j1) = CSng(Koordinaten(0))
                EdgeValues(2, j1) = CSng(Koordinaten(1))
                Deviations(1, j1) = CSng(Koordinaten(2))
                Deviations(2, j1) = CSng(Koordinaten(3))
                Deviations(3, j1) = CSng(Koordinaten(4))
            Next

            ' Reads ColumnCount times LayerCount lines, each with five values.
            For i1 = 1 To ColumnCount
                For k1 = 1 To LayerCount
                    Koordinaten = Split(MyReader.ReadLine, UiDefaults.delimiter)
                    MarginValues(i1, k1) = CSng(Koordinaten(0))
                    PhaseValues(i1, k1) = CSng(Koordinaten(1))
                    Coefficients(i1, k1) = CSng(Koordinaten(2))
                    GainValues(i1, k1) = CSng(Koordinaten(3))
                    TiltValues(i1, k1) = CSng(Koordinaten(4))
                Next
            Next

            ' Two closing single-line records follow the blocks.
            Koordinaten = Split(MyReader.ReadLine, UiDefaults.delimiter)
            Thresholds(1) = CSng(Koordinaten(0))
            Thresholds(2) = CSng(Koordinaten(1))

            Koordinaten = Split(MyReader.ReadLine, UiDefaults.delimiter)
            Volumes(1, 2, 1) = CSng(Koordinaten(0))
            Volumes(2, 2, 1) = CSng(Koordinaten(1))
            Volumes(3, 2, 1) = CSng(Koordinaten(2))

            List1.Rows.Count = 0
            List20.Rows.Count = 0
            List21.Rows.Count = 0
            PerBox.Text = Format(ItemLimit, "")
            ProdBox.Text = Format(LayerCount, "")

            ' Reached only when every line has parsed.
            BuildDiagram()
            DatenAufbau()
        Catch ex As Exception
            MsgBox(My.Resources.Err5, MsgBoxStyle.Critical, Me.Text)
        End Try

        FileClose(DateiNr)
        ' Runs after success and after a handled error alike.
        MyReader.Close()
    End Sub

End Class

End Namespace
