' Loads a tab- or Chr(&H1A)-separated .dat project file into the form's task list and rebuilds the
' tblGantt table from it, and it also fills a fixed palette of bar colours. The menu handler asks
' for a path, remembers it in _fontName and the window title, and calls OpenDATFile. OpenDATFile
' resets _tasks, _columnIndex and _maxFinish and refills them line by line. The handler then calls
' gantt() and writes one grid row per entry of _tasks, so OpenDATFile has to finish before the
' grid is built.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Sizer
Imports C1.Win.FlexChart

Namespace PMT
Partial Public Class Gantt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The grid is emptied before the dialog opens, so it starts with no rows even if the user
    ''' cancels.
    ''' </summary>
    Private Sub OnOpenFileClick(sender As Object, e As EventArgs) Handles ÖffnenToolStripMenuItem.Click
        Dim file As String
        Dim OpenDatDataSingleProject As OpenFileDialog
        Dim tmpCell As String
        Dim i As Integer
        Dim j As Integer
        Dim tmpln As String
        Dim headerRange As CellRange

        OpenDatDataSingleProject = OpenFileDialog1
        tblGantt.Clear()
        tblGantt.Rows.Count = 0
        OpenDatDataSingleProject.DefaultExt = "dat"
        OpenDatDataSingleProject.Filter = "Datendatei (*.dat)|*.dat|Alle Dateien (*.*)|*.*"
        OpenDatDataSingleProject.Title = Localization.SharedState.FileFilter
        ' The last opened path, kept in _fontName, is offered again; only an empty value falls
        ' back to the default file name.
        If _fontName = "" Then
            OpenDatDataSingleProject.FileName = "Projektplan.dat"
        Else
            OpenDatDataSingleProject.FileName = _fontName
        End If
        If OpenDatDataSingleProject.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            file = OpenDatDataSingleProject.FileName
            _fontName = file
            Me.OpenDATFile(file)
            Geometry.UiDefaults.NullValue = _fontName
            Me.Text = Geometry.UiDefaults.EmptyValue & " - " & Geometry.UiDefaults.NullValue
        End If
        ' The grid is rebuilt whenever _isCancelled is False, whatever the dialog returned.
        If Not _isCancelled Then
            Me.gantt()
            ' AddItem creates row 0, whose cells are then overwritten with the column headings.
            ' "Tages" becomes row 1, and tasks start at row 2.
            tblGantt.AddItem("Ablaufplan")
            tblGantt.Cols.Count = 10
            tblGantt(0, 0) = "Nr."
            tblGantt(0, 1) = "Maschine"
            tblGantt(0, 2) = "Taetigkeit"
            tblGantt(0, 3) = "Start"
            tblGantt(0, 4) = "Dauer"
            tblGantt(0, 5) = "Index"
            tblGantt(0, 6) = "Ende"
            tblGantt(0, 7) = "Aufwand"
            tmpCell = "Tages"
            tblGantt.AddItem(tmpCell)
            j = 0
            ' Each row is one tab-joined string that AddItem splits into cells. Its ten fields
            ' match the ten columns, and the first field is a running number starting at 1.
            For Each element As Geometry.UiDefaults.ProductionOrder In _tasks
                j += 1
                tmpln = j.ToString
                tmpln &= vbTab & element.JobMachine.ToString
                tmpln &= vbTab & element.JobProduct.ToString
                tmpln &= vbTab & element.JobPeriod.ToString
                tmpln &= vbTab & element.JobProcessingTime.ToString
                tmpln &= vbTab & element.ItemIndex.ToString
                tmpln &= vbTab & element.JobTotal.ToString
                tmpln &= vbTab & element.ItemScore.ToString
                ' Processing time divided by weight, shown with two decimals: for example, time 6
                ' and weight 4 give "1.50".
                tmpln &= vbTab & (element.JobProcessingTime / element.JobWeight).ToString("0.00")
                tmpln &= vbTab & element.JobWeight.ToString("0.0")
                tblGantt.AddItem(tmpln)
            Next
            With tblGantt
                For i = 0 To .Cols.Count - 1
                    .Cols(i).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .Cols(i).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                Next
                headerRange = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                headerRange.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                headerRange.StyleNew.ForeColor = Color.Blue
            End With
            tblGantt.EndUpdate()
        End If
    End Sub
    ''' <summary>
    ''' Replaces _tasks with the entries parsed from the file and sets tbzeitraum from the first
    ''' line and tbTermin from the largest period read.
    ''' </summary>
    Public Sub OpenDATFile(Datei As String)
        Dim Line As String
        Dim WorkData(20) As String

        _columnIndex = 0
        _maxFinish = 0
        Dim ImportStream As System.IO.StreamReader = Nothing
        Try
            ImportStream = New System.IO.StreamReader(Datei)
            _tasks.Clear()
            ' Its return value is not used.
            FreeFile()
            Line = ImportStream.ReadLine
            ' On a "Kopfdaten" header line, only the text after the last "}" is kept, with
            ' Chr(&H1A) characters removed. A numeric remainder goes to tbzeitraum.
            If Line.Contains("Kopfdaten") Then
                Line = Line.Substring(Line.LastIndexOf("}") + 1)
                Line = Line.Replace(Chr(&H1A), "")
            End If
            If IsNumeric(Line) Then
                tbzeitraum.Text = Line
            Else
                tbzeitraum.Text = "Datendatei"
            End If

            ' This non-empty placeholder lets the loop start. The loop then stops after processing
            ' an empty line or the end of the file, because VB compares Nothing as equal to "".
            Line = "Leerzeile"
            Do While Line <> ""

                Line = ImportStream.ReadLine

                ' The separator is picked for each line and stored in the shared
                ' Geometry.UiDefaults.delimiter.
                If InStr(Line, Chr(&H1A)) > 0 Then

                    Geometry.UiDefaults.delimiter = Chr(&H1A)
                Else
                    Geometry.UiDefaults.delimiter = vbTab
                End If
                ' A line needs at least eight fields, because indexes 0 to 7 are read below.
                WorkData = Split(Line, Geometry.UiDefaults.delimiter)

                Dim neuerEintrag As New Geometry.UiDefaults.ProductionOrder

                With neuerEintrag
                    .JobMachine = WorkData(0)
                    .JobProduct = WorkData(1)
                    .JobName = .JobProduct.ToString
                    .JobPeriod = WorkData(2)

                    .JobProcessingTime = WorkData(3)
                    .JobWeight = WorkData(6)

                    ' Fields 4 and 5 may hold decimals. CInt rounds half to even, so "2.5" gives 2
                    ' and "3.5" gives 4.
                    .ItemIndex = CInt(CSng(WorkData(4)))
                    .JobTotal = CInt(CSng(WorkData(5)))
                    If CSng(WorkData(3)) > 0 Then
                        ' The score is field 3 divided by field 7, and it is 0 whenever field 3 is
                        ' not positive.
                        .ItemScore = CSng(WorkData(3)) / CSng(WorkData(7))
                    Else
                        .ItemScore = 0
                    End If
                    ' Entries are kept only if their index is 1 or their processing time is
                    ' positive. The maxima below still count every line.
                    If .ItemIndex = 1 Or .JobProcessingTime > 0 Then
                        _tasks.Add(neuerEintrag)
                    End If

                    _columnIndex = Math.Max(_columnIndex, .JobPeriod)
                    Try
                        _maxFinish = Math.Max(_maxFinish, .JobProduct)
                    Catch ex As Exception
                        ' When the product value can't be compared as a number, the maximum is set
                        ' to 21, and later lines take the maximum from there.
                        _maxFinish = 21
                    End Try

                End With
            Loop
        Catch ex As Exception
            ' The closing empty line splits into a single field, so reading field 1 throws.
            ' Because the length is 1, no message appears. A failure on a real data line, or
            ' before any split (where the array still has 21 slots), shows "Datenfehler" and keeps
            ' the entries read so far.
            If WorkData.Length > 1 Then
                MsgBox("Datenfehler")
            End If
        Finally
            If ImportStream IsNot Nothing Then
                ImportStream.Close()
            End If
        End Try

        tbTermin.Text = _columnIndex.ToString


    End Sub


    ''' <summary>
    ''' Fills indexes 0 to 20 of _barColors, so the array needs at least 21 slots. Index 2 is
    ''' written twice, and Lime is the value that remains.
    ''' </summary>
    Public Sub Farbendet()
        _barColors(0) = Color.FromArgb(255, 255, 255, 200)
        _barColors(1) = Color.FromArgb(255, 255, 128, 128)
        _barColors(2) = Color.Yellow
        _barColors(2) = Color.Lime
        _barColors(3) = Color.Cyan
        _barColors(4) = Color.LightGreen
        _barColors(5) = Color.LightSalmon
        _barColors(6) = Color.LightGray
        _barColors(7) = Color.FromArgb(255, 0, 255, 0)
        _barColors(8) = Color.FromArgb(255, 0, 0, 255)
        _barColors(9) = Color.FromArgb(255, 255, 0, 0)
        _barColors(10) = Color.FromArgb(255, 255, 128, 0)
        _barColors(11) = Color.FromArgb(255, 128, 128, 255)

        _barColors(12) = Color.FromArgb(255, 255, 255, 0)
        _barColors(13) = Color.FromArgb(255, 128, 0, 128)
        _barColors(14) = Color.FromArgb(255, 128, 0, 255)
        _barColors(15) = Color.FromArgb(255, 192, 192, 192)
        _barColors(16) = Color.FromArgb(255, 128, 128, 128)
        _barColors(17) = Color.FromArgb(255, 64, 128, 128)
        _barColors(18) = Color.FromArgb(255, 192, 192, 255)
        _barColors(19) = Color.FromArgb(255, 192, 255, 192)
        _barColors(20) = Color.FromArgb(255, 255, 192, 192)



    End Sub

End Class
End Namespace
