' Reads up to 100 numeric values from a file, ranks them in descending order and shows a
' cumulative breakdown in a grid and a chart. DatenLesen fills the 1-based _gridValues array and
' sets _productCount, then calls FillResultGrid and Auswerten. Auswerten sorts copies of the
' values together with their original indices, writes the cumulative item share, running sum and
' cumulative value share per row, and passes the two share series to GraphikXY. It finishes by
' calling ConfigureGrid to lay out the columns. Changing the count in the text box re-runs the
' same evaluation on the values already loaded.
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Localization

Namespace PMT
Partial Public Class ChartReportForm
    Inherits System.Windows.Forms.Form

    Private Sub ConfigureGrid(ByVal sender As Object, ByVal e As EventArgs) Handles TabControl1.SelectedIndexChanged

        TabControl1.Refresh()

        With Zeilen_Anzeige
            .Cols(0).Width = 100
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter

            For m As Integer = 1 To .Cols.Count - 1
                ' Column 0 keeps 100 pixels and the remaining width is split evenly; for example,
                ' a client width of 700 with 7 columns gives each data column (700-100)/6 = 100.
                .Cols(m).Width = CInt((.ClientSize.Width - 100) / (.Cols.Count - 1))
                .Cols(m).TextAlign = TextAlignEnum.CenterCenter
                .Cols(m).TextAlignFixed = TextAlignEnum.CenterCenter
            Next m

            .HighLight = HighLightEnum.Never
            .Styles.Editor.BackColor = Color.GreenYellow
            .AllowMerging = AllowMergingEnum.Spill
            .ScrollBars = ScrollBars.Vertical
            .BorderStyle = UiDefaults.DefaultBorderStyle
            .EndUpdate()
        End With

    End Sub

    Private Sub OnExitClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles EndeToolStripMenuItem.Click

        Me.Close()

    End Sub

    Private Sub ValidateProductCount(ByVal sender As Object, ByVal e As EventArgs) Handles NPbox.Validated

        ' Non-numeric input is ignored, and larger counts are clamped to 100, the same limit
        ' DatenLesen applies when reading.
        If Not IsNumeric(TextBox_Waehrungsbereich.Text) Then Exit Sub

        If CInt(TextBox_Waehrungsbereich.Text) > 100 Then
            SetHelperValue(TextBox_Waehrungsbereich, 100, "")
        End If

        _productCount = CInt(TextBox_Waehrungsbereich.Text)

        ' A count of zero or less leaves the grid and chart untouched.
        If _productCount > 0 Then

            FillResultGrid()
            Auswerten()

        End If

    End Sub

    Private Sub OnOpenFileClick(sender As Object, e As EventArgs) Handles ÖffnenToolStripMenuItem.Click

        With OpenFileDialog1

            .DefaultExt = ""
            .CheckFileExists = True
            .Filter = ""
            .Title = SharedState.FileFilter

            ' The dialog reopens on the last file that was loaded, if there is one.
            If _filePath = "" Then
                .FileName = ""
            Else
                .FileName = _filePath
            End If

            If .ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

                _filePath = .FileName
                DatenLesen(CType(.FileName, String))
                UiDefaults.NullValue = _filePath
                Me.Text = UiDefaults.EmptyValue & "" & UiDefaults.NullValue

            End If

        End With

    End Sub

    Public Sub DatenLesen(ByVal datei As String)

        Dim z, Datnr As Integer
        Dim String_Datei As String

        If File.Exists(datei) Then

            Zeilen_Anzeige.Clear(ClearFlags.Content)
            FlexChart1.Visible = False

            Try
                ' FreeFile supplies an unused file number for the legacy FileOpen, Input and
                ' FileClose calls.
                Datnr = FreeFile()

                FileOpen(Datnr, datei, OpenMode.Input)

                z = 1 'Startwert

                ' Einlesen der Messwerte

                Do Until EOF(Datnr)

                    String_Datei = ""
                    Input(Datnr, String_Datei)

                    ' The first non-numeric field stops reading with a message, and the values
                    ' already stored are kept.
                    If IsNumeric(String_Datei) Then

                        _gridValues(z) = CSng(String_Datei)

                    Else

                        MsgBox(SharedState.ReadErrorText & "" & SharedState.ValueLabel & "" & String_Datei & "" & SharedState.ReadErrorHint, MsgBoxStyle.Information, Me.Text)
                        Exit Do

                    End If

                    z = z + 1

                    ' Values occupy indices 1 to 100, so reading stops after the hundredth value.
                    If z > 100 Then Exit Do

                Loop

            Catch ex As Exception
                ' On an exception the file is closed and the method returns before the count, grid
                ' or chart are updated.
                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
                FileClose(Datnr)
                Exit Sub
            End Try
            FileClose(Datnr)

            ' z points one past the last stored value; for example, 5 values leave z at 6, giving
            ' a count of 5.
            z = z - 1
            _productCount = z

            TextBox_Waehrungsbereich.Text = Format(_productCount, "")
            FillResultGrid()
            Auswerten()
            FlexChart1.Visible = True
            Err.Clear()

            _productCount = z
            TextBox_Waehrungsbereich.Text = CStr(_productCount)

        End If

    End Sub

    Private Sub OnSaveFileClick(sender As Object, e As EventArgs) Handles SpeichernToolStripMenuItem.Click

        With SaveFileDialog1

            .DefaultExt = ""
            .Filter = ""
            .Title = SharedState.XmlFilter

            If _filePath = "" Then
                .FileName = ""
            Else
                .FileName = _filePath
            End If

            If .ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

                DatenSchreiben(CType(.FileName, String))

            End If

        End With

    End Sub

    Public Sub Auswerten()
        'Sortieren der Werte absteigend nach Größe (Einfügesortierung)

        Dim Nr, Zaehler As Integer
        Dim Hilfswert As Single
        Dim Hilfe As Integer

        ' The identity indices are reset on every run so that a previous sort does not carry over.
        For Nr = 0 To 100

            _productIds(Nr) = Nr

        Next

        For Nr = 1 To _productCount

            _seriesCValues(Nr) = _gridValues(Nr)
            _seriesBOrder(Nr) = _productIds(Nr)

        Next

        ' This is a descending insertion sort that moves each value's original index along with
        ' it.
        For Zaehler = 2 To _productCount ' Äußere Schleife, zählt die Elemente des Arrays

            Hilfswert = CSng(_seriesCValues(Zaehler))
            Hilfe = _seriesBOrder(Zaehler)

            For Nr = Zaehler - 1 To 1 Step -1 ' Innere Schleife, zählt abwärts

                ' Stopping on >= keeps equal values in their file order.
                If _seriesCValues(Nr) >= Hilfswert Then Exit For

                _seriesCValues(Nr + 1) = _seriesCValues(Nr) ' Kleineren Wert nach hinten schieben
                _seriesBOrder(Nr + 1) = _seriesBOrder(Nr)

            Next

            ' If no larger value was found, Nr ends at 0 and the element goes to position 1. For
            ' example, 3, 7, 5 sorts to 7, 5, 3 with indices 2, 3, 1.
            _seriesCValues(Nr + 1) = Hilfswert
            _seriesBOrder(Nr + 1) = Hilfe

        Next

        ' Das Array ist nun nach Größe sortiert

        For Nr = 1 To _productCount

            ' The sorted indices are moved to 0-based positions for the output loop.
            _productIds(Nr - 1) = _seriesBOrder(Nr)

        Next

        _grandTotal = 0.0 ' Summe aller Werte

        For Nr = 0 To _productCount - 1

            Zaehler = _productIds(Nr)
            _grandTotal += _gridValues(Zaehler)

        Next

        _meanValue = 0
        _average = 0.0 ' Kumulation der Anteile
        _sum = 0.0

        ' Index 0 holds the origin, so the chart curve starts at (0, 0).
        _quantities(0) = 0.0 ' Anfangswert der Prozentsumme
        _prices(0) = 0.0 ' Anfangswert der Kumulationssumme

        'Ausgabe der kumulierten Werte
        For Nr = 0 To _productCount - 1

            ' Grid rows start at 1, matching the Nr + 1 offset. With 3, 7, 5 and a total of 15,
            ' row 2 shows index 3, value 5, item share 0.667, sum 12 and value share 0.8.
            Zeilen_Anzeige(Nr + 1, 2) = CStr(_productIds(Nr))
            Zeilen_Anzeige(Nr + 1, 3) = Format(_gridValues(_productIds(Nr)), "")

            _meanValue = CSng(_meanValue + 1 / _productCount)
            _quantities(Nr + 1) = _meanValue

            Zeilen_Anzeige(Nr + 1, 4) = Format(_meanValue, "")

            ' When all values are zero, the value share stays 0 instead of dividing by zero.
            If _grandTotal <> 0.0 Then
                _average += _gridValues(_productIds(Nr)) / _grandTotal
            Else
                _average = 0.0
            End If

            _sum += _gridValues(_productIds(Nr))
            _prices(Nr + 1) = _average

            Zeilen_Anzeige(Nr + 1, 5) = Format(_sum, "")
            Zeilen_Anzeige(Nr + 1, 6) = Format(_average, "")

        Next

        Zeilen_Anzeige.EndUpdate()

        ' _quantities holds the x values (cumulative item share) and _prices the y values
        ' (cumulative value share), with _productCount + 1 points each.
        GraphikXY(FlexChart1, _quantities, _prices, _productCount)
        FlexChart1.Visible = True

        ConfigureGrid(Nothing, Nothing)

    End Sub

    Public Sub fensteroeffnen()

        Me.StartPosition = FormStartPosition.CenterParent
        Me.WindowState = FormWindowState.Maximized

    End Sub

End Class

End Namespace
