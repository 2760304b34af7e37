' Builds the table of bar colours and handles the Gantt form's menu, context-menu and option
' events. Farben fills _barColors with random hues converted from HSV to RGB, using fixed
' saturation and brightness. The chart items save or copy PomGantt1 as an image, and the save
' dialog's filter index chooses the image format. The grid context-menu items pass the grid that
' opened MainContextMenu to export, print and copy helpers. The zoom text box and the three option
' check boxes redraw the chart through gantt.
Imports Microsoft.VisualBasic.CompilerServices

Namespace PMT
Partial Public Class Gantt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills _barColors at indices 1 through 10000, one colour per pass. Each hue comes from Rnd
    ''' and is split into a sector and a fraction, Anteil. The usual HSV rule then applies: one
    ''' channel stays at Helligkeit, one stays at Tief, and the third moves between them by Anteil.
    ''' Any exception ends the fill silently and leaves the remaining entries as they were.
    ''' </summary>
    Public Sub Farben()
        Dim Rot As Object
        Dim Grün As Object
        Dim Blau As Object
        Dim Grundton As Object
        Dim Saettigung As Object
        Dim Helligkeit As Object
        Dim Sektor As Object
        Dim Anteil As Object
        Dim Tief As Object
        Dim Fallend As Object
        Dim Steigend As Object
        Dim RotAnteil As Object
        Dim GrünAnteil As Object
        Dim BlauAnteil As Object
        Try 'nur Farben erzeugen die möglichst unterschiedlich sind
            Dim Log As Integer = 1
            While Log <= 10000
                Rot = 0
                Grün = 0
                Blau = 0
                Grundton = Rnd()
                Saettigung = 0.3
                Helligkeit = 0.99
                ' Sektor is an integer taken from Grundton * 6 through a late-bound Math member;
                ' Anteil below is the amount by which Grundton * 6 exceeds it.
                Sektor = CInt(NewLateBinding.LateGet(Nothing, GetType(Math), "", New Object() {Grundton * 6}, Nothing, Nothing, Nothing))
                Anteil = Grundton * 6 - Sektor
                ' With Saettigung 0.3 and Helligkeit 0.99, Tief is 0.693, so after scaling by 256
                ' the channels range from 177 to 253. Fallend drops from 0.99 toward Tief as
                ' Anteil grows, and Steigend rises from Tief toward 0.99.
                Tief = Helligkeit * (1 - Saettigung)
                Fallend = Helligkeit * (1 - Anteil * Saettigung)
                Steigend = Helligkeit * (1 - (1 - Anteil) * Saettigung)

                ' Each sector fixes which channel is full, which is low and which is moving; for
                ' example, Sektor 3 with Anteil 0 gives R 177, G 253, B 253.
                If Sektor = 0 Then
                    RotAnteil = Helligkeit
                    GrünAnteil = Steigend
                    BlauAnteil = Tief
                End If
                If Sektor = 1 Then
                    RotAnteil = Fallend
                    GrünAnteil = Helligkeit
                    BlauAnteil = Tief
                End If
                If Sektor = 2 Then
                    RotAnteil = Tief
                    GrünAnteil = Helligkeit
                    BlauAnteil = Steigend
                End If
                If Sektor = 3 Then
                    RotAnteil = Tief
                    GrünAnteil = Fallend
                    BlauAnteil = Helligkeit
                End If
                If Sektor = 4 Then
                    RotAnteil = Steigend
                    GrünAnteil = Tief
                    BlauAnteil = Helligkeit
                End If
                If Sektor = 5 Then
                    RotAnteil = Helligkeit
                    GrünAnteil = Tief
                    BlauAnteil = Fallend
                End If

                ' A sector above 5 has no channel mapping, so its entry falls back to yellow.
                If Sektor > 5 Then
                    _barColors(Log) = Color.Yellow
                Else
                    ' Helligkeit must stay below 255.5/256 so that CInt of the scaled value stays
                    ' within FromArgb's 0 to 255 range; 0.99 gives 253.44, which rounds to 253.
                    Rot = RotAnteil * 256
                    Grün = GrünAnteil * 256
                    Blau = BlauAnteil * 256
                    _barColors(Log) = System.Drawing.Color.FromArgb(255, CInt(Rot), CInt(Grün), CInt(Blau))
                End If
                Log += 1
            End While
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnSaveImageClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GanttChartSpeichernToolStripMenuItem.Click
        POMGanttSpeichern()
    End Sub

    Private Sub OnCopyImageClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GanttChartkopierenToolStripMenuItem.Click
        POMGanttKopieren()
    End Sub
    Public Sub POMGanttKopieren()
        Call CopyChartToClipboard(PomGantt1)
    End Sub
    Public Sub POMGanttSpeichern()
        POMsaveImageAs()
    End Sub

    ''' <summary>
    ''' Shows a save dialog and writes the chart image to the chosen file only if the user confirms
    ''' and IsChartAvailable reports PomGantt1 present.
    ''' </summary>
    Public Sub POMsaveImageAs()
        Dim dlgSave As New SaveFileDialog
        Dim ImF As System.Drawing.Imaging.ImageFormat
        With dlgSave
            .Filter = ""
            .DefaultExt = ""
            .FileName = ""
            .OverwritePrompt = True
            .CheckPathExists = True
            .RestoreDirectory = False
            .ValidateNames = True

            If .ShowDialog(Me) = DialogResult.OK Then
                If IsChartAvailable(PomGantt1) Then
                    ' FilterIndex is 1-based, and GetImageFormat turns it into an image format;
                    ' for example, 3 becomes Jpeg.
                    ImF = GetImageFormat(.FilterIndex)
                    Dim nav_obj As Object = PomGantt1
                    ' The shared image resolution values are overwritten with LevelCount and
                    ' SlotCount before saving, so later readers of ImageResolutionX and
                    ' ImageResolutionY see these values too.
                    Geometry.UiDefaults.ImageResolutionX = Geometry.UiDefaults.LevelCount
                    Geometry.UiDefaults.ImageResolutionY = Geometry.UiDefaults.SlotCount
                    SaveChartImage(nav_obj, .FileName, Geometry.UiDefaults.ImageResolutionX, Geometry.UiDefaults.ImageResolutionY, ImF)
                End If
            End If

        End With
    End Sub
    ''' <summary>
    ''' Maps a 1-based filter index to Png, Gif, Jpeg, Bmp or Emf; any other value, including 0,
    ''' falls back to Png.
    ''' </summary>
    Private Function GetImageFormat(ByVal value As Integer) As System.Drawing.Imaging.ImageFormat
        Dim F As System.Drawing.Imaging.ImageFormat
        Select Case value
            Case 1
                F = Imaging.ImageFormat.Png
            Case 2
                F = Imaging.ImageFormat.Gif
            Case 3
                F = Imaging.ImageFormat.Jpeg
            Case 4
                F = Imaging.ImageFormat.Bmp
            Case 5
                F = Imaging.ImageFormat.Emf
            Case Else
                F = Imaging.ImageFormat.Png
        End Select
        Return F
    End Function

    Private Sub OnExitClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Dispose()
        Me.Close()
    End Sub

    Private Sub OnRefreshRequested(ByVal sender As Object, ByVal e As System.EventArgs) Handles NeuZeichnenToolStripMenuItem.Click
        gantt()
    End Sub

    ''' <summary>
    ''' Runs when the zoom box loses focus, and only while _tasks holds entries, then redraws with
    ''' the new factor.
    ''' </summary>
    Private Sub UpdateZoomLevel(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFenster.LostFocus
        Try
            If _tasks.Count <> 0 Then
                If IsNumeric(txtFenster.Text) Then
                    _zoomFactor = CDbl(txtFenster.Text)
                Else
                    ' Non-numeric text resets the zoom factor to 2 instead of keeping the previous
                    ' value.
                    _zoomFactor = 2
                End If
                gantt()
            End If
        Catch ex As Exception
            ' Any failure, whether in converting the text or inside gantt, also resets the factor
            ' to 2, with no further redraw.
            _zoomFactor = 2
        End Try
    End Sub

    ''' <summary>
    ''' Exports whichever grid opened MainContextMenu; the cast requires that control to be a
    ''' C1FlexGrid.
    ''' </summary>
    Private Sub OnExcelSaveClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        SaveGridAsExcel(CType(MainContextMenu.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), "")
    End Sub

    Private Sub OnPrintClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DruckenToolStripMenuItem.Click
        PrintGrid(CType(MainContextMenu.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), "")
    End Sub

    ''' <summary>
    ''' fg's row and column counts are passed only when the source control's Name is empty;
    ''' otherwise both counts stay 0.
    ''' </summary>
    Private Sub OnCopyClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim Zeilen As Integer
        Dim Spalten As Integer
        If MainContextMenu.SourceControl.Name = "" Then
            Zeilen = fg.Rows.Count
            Spalten = fg.Cols.Count
        End If
        CopyGrid(CType(MainContextMenu.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), Zeilen, Spalten)
    End Sub

    ''' <summary>
    ''' Follows the same count rule as OnCopyClick, but sends the grid to CopyGridAsTex.
    ''' </summary>
    Private Sub OnTexCopyClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim Zeilen As Integer
        Dim Spalten As Integer
        If MainContextMenu.SourceControl.Name = "" Then
            Zeilen = fg.Rows.Count
            Spalten = fg.Cols.Count
        End If
        CopyGridAsTex(CType(MainContextMenu.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), Zeilen, Spalten)
    End Sub

    Private Sub OnDetailsChecked(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDetails.CheckedChanged
        ' Turning details on forces products on; if products was unchecked, that change fires
        ' OnProductsChecked, so gantt runs there as well as below.
        If chkDetails.CheckState = CheckState.Checked Then
            chkProdukte.CheckState = CheckState.Checked
        End If
        gantt()
    End Sub

    Private Sub OnProductsChecked(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkProdukte.CheckedChanged
        gantt()
    End Sub

    Private Sub OnQuantitiesChecked(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMengen.CheckedChanged
        gantt()
    End Sub
End Class
End Namespace
