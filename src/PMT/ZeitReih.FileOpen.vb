' Reads a user-chosen text file of numbers into the form's series buffer, slots 1 to 1000, and
' rebuilds the result grid from it. The open handler picks and remembers the file, clears the grid
' and zeroes the slots, then reads in one of three ways. These are one value per line, the same
' again when multi-column input is on but the single-values item is checked, or lines of a value
' and a group key whose values are summed per group. The count read becomes PointCount, which
' sizes the grid before FillGrid and bild0 redraw. A second small method centres and maximizes the
' form.
Imports Lassalle.Flow
Imports Lassalle.PrnFlow
Imports C1.Win.C1FlexGrid
Imports C1.Win.FlexChart
Imports System.IO
Namespace PMT
Partial Public Class ZeitReih
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Path of the chosen file, used both to open the reader and for the stored value shown in the
    ''' form title.
    ''' </summary>
    Dim dateipfad As String
    ''' <summary>
    ''' The line currently being parsed, after any character swap.
    ''' </summary>
    Dim inhalt As String


    ''' <summary>
    ''' Opens a file and replaces the whole series; cancelling the dialog returns before any state
    ''' is touched.
    ''' </summary>
    Private Sub öffnenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OeffnenToolStripMenuItem.Click

        Dim i As Integer
        Dim tmp As Integer
        Dim OpenFileDialog1 As OpenFileDialog
        Dim flexgrid_Zeitreihe As C1FlexGrid
        Dim range As CellRange
        Dim strSplit() As String
        Dim cache As Single
        Dim gruppe As Integer

        OpenFileDialog1 = GetOpenFileDialog(Me)

        OpenFileDialog1.DefaultExt = BoxInt(2354)

        OpenFileDialog1.Filter = BoxInt(57304)

        OpenFileDialog1.Title = Localization.SharedState.FileFilter

        OpenFileDialog1.FileName = BoxInt(57394)

        ' Prefills the dialog with the last opened file, or leaves the name blank if none was
        ' stored.
        If Geometry.UiDefaults.LastOpenedFile = "" Then

            OpenFileDialog1.FileName = ""

        Else

            OpenFileDialog1.FileName = Geometry.UiDefaults.LastOpenedFile

        End If

        If OpenFileDialog1.ShowDialog(Me) <> DialogResult.OK Then

            Return

        End If

        ' An OK with an empty name clears IsExportPending, which a successful pick sets again
        ' below.
        If Len(OpenFileDialog1.FileName) = 0 Then

            IsExportPending = False

            Return

        End If

        dateipfad = OpenFileDialog1.FileName

        Geometry.UiDefaults.LastOpenedFile = OpenFileDialog1.FileName

        IsExportPending = True

        Geometry.UiDefaults.NullValue = dateipfad

        Me.Text = Geometry.UiDefaults.EmptyValue & BoxInt(2414) & Geometry.UiDefaults.NullValue

        GetErgeb(Me).Clear()

        flexgrid_Zeitreihe = GetErgeb(Me)

        flexgrid_Zeitreihe.Cols.Count = 6

        range = flexgrid_Zeitreihe.GetCellRange(0, 0, 0, flexgrid_Zeitreihe.Cols.Count - 1)

        range.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor

        range.StyleNew.ForeColor = Color.Blue

        flexgrid_Zeitreihe = Nothing

        ResetBuffers()

        FillGrid()

        ' Slots must start at zero because the grouped mode adds into them with += rather than
        ' assigning.
        For i = 1 To 1000

            _seriesValues(i) = 0

        Next

        ' The reader is opened outside the Try, and the Finally closes it on every path, including
        ' the early Return.
        _dataReader = New StreamReader(dateipfad)
        Try

        GetErgeb(Me).Rows.Count = 1

        If Not Geometry.UiDefaults.MultiColumnInput Then

            For i = 1 To 1000

                If _dataReader.EndOfStream Then

                    ' On end of stream at pass k, only k-1 lines were stored, so i is stepped back
                    ' to the real count.
                    i = i - 1

                    Exit For

                End If

                inhalt = _dataReader.ReadLine()

                If Not IsNumeric(inhalt) Then

                    MsgBox(Localization.SharedState.InvalidValuePrefix & BoxInt(2424) & Localization.SharedState.InvalidValueMiddle & BoxInt(2432) & inhalt & BoxInt(2424) & Localization.SharedState.InvalidValueSuffix, MsgBoxStyle.Information, Me.Text)

                    ' A non-numeric line ends reading but keeps earlier values; if it was the
                    ' first line, nothing was read and the handler returns.
                    i = i - 1

                    If i = 0 Then

                        _dataReader.Close()

                        Return

                    End If

                    Exit For

                End If

                ' Depending on DefaultValue, one character string is swapped for the other before
                ' IsNumeric's check has passed to CSng, so either spelling parses.
                If Geometry.UiDefaults.DefaultValue = CStr(BoxInt(7844)) Then

                    inhalt = Replace(inhalt, BoxInt(5734), BoxInt(7844), 1, -1, CompareMethod.Binary)

                End If

                If Geometry.UiDefaults.DefaultValue = CStr(BoxInt(5734)) Then

                    inhalt = Replace(inhalt, BoxInt(7844), BoxInt(5734), 1, -1, CompareMethod.Binary)

                End If

                _seriesValues(i) = CSng(inhalt)

            Next

        ElseIf GetSingleValuesMenuItem(Me).Checked Then

            For i = 1 To 1000

                If _dataReader.EndOfStream Then

                    i = i - 1

                    Exit For

                End If

                inhalt = _dataReader.ReadLine()

                If Not IsNumeric(inhalt) Then

                    MsgBox(BoxInt(309588) & inhalt & BoxInt(201162), MsgBoxStyle.Information, Me.Text)

                    i = i - 1

                    ' Unlike the first mode, an invalid first line here does not return, so
                    ' PointCount can end up 0.
                    Exit For

                End If

                If Geometry.UiDefaults.DefaultValue = CStr(BoxInt(7844)) Then

                    inhalt = Replace(inhalt, BoxInt(5734), BoxInt(7844), 1, -1, CompareMethod.Binary)

                End If

                If Geometry.UiDefaults.DefaultValue = CStr(BoxInt(5734)) Then

                    inhalt = Replace(inhalt, BoxInt(7844), BoxInt(5734), 1, -1, CompareMethod.Binary)

                End If

                _seriesValues(i) = CSng(inhalt)

            Next

        Else

            ' tmp is the current slot. The first line opens slot 1, and it moves on by exactly one
            ' whenever a line's second field differs from the line before's, however large the
            ' jump. For example, "1.5/1", "2/1", "3/2" give slot 1 = 3.5 and slot 2 = 3, and so do
            ' "1.5/1997", "2/1997", "3/1998".
            tmp = 0

            For i = 1 To 1000

                If _dataReader.EndOfStream Then

                    i = tmp

                    Exit For

                End If

                inhalt = _dataReader.ReadLine()

                If Geometry.UiDefaults.DefaultValue = CStr(BoxInt(7844)) Then

                    inhalt = Replace(inhalt, BoxInt(5734), BoxInt(7844), 1, -1, CompareMethod.Binary)

                End If

                If Geometry.UiDefaults.DefaultValue = CStr(BoxInt(5734)) Then

                    inhalt = Replace(inhalt, BoxInt(7844), BoxInt(5734), 1, -1, CompareMethod.Binary)

                End If

                ' Pre-sized so the Catch block can still index element 0 if Split itself throws.
                strSplit = New String(3) {}

                ' The delimiter is chosen per line, so one file may mix both separators.
                If InStr(inhalt, BoxInt(6976), CompareMethod.Binary) > 0 Then

                    Geometry.UiDefaults.delimiter = BoxInt(6976)

                Else

                    Geometry.UiDefaults.delimiter = BoxInt(5522)

                End If

                Try

                    strSplit = Split(inhalt, Geometry.UiDefaults.delimiter, -1, CompareMethod.Binary)

                    cache = CSng(strSplit(0))

                    If CInt(strSplit(1)) <> gruppe OrElse tmp = 0 Then

                        tmp = tmp + 1

                    End If

                    gruppe = CInt(strSplit(1))

                    _seriesValues(tmp) = _seriesValues(tmp) + cache

                Catch ex As Exception

                    ' A line without a usable second field overwrites rather than adds to the
                    ' current slot. Before any group opens, that slot is 0.
                    If IsNumeric(strSplit(0)) Then

                        _seriesValues(tmp) = CSng(strSplit(0))

                    End If

                End Try

            Next

            i = tmp

        End If

        ' A full read leaves i at 1001 after Next, so it is clamped back to the 1000 stored
        ' values.
        If i > 1000 Then

            i = 1000

        End If

        Finally
        _dataReader.Close()
        End Try

        _selectedIndex = -1

        ' The grid gets PointCount + 1 rows because row 0 is the styled header.
        PointCount = i

        WindowSize = 4

        GetNPBox(Me).Text = Format(PointCount, BoxInt(2254))

        GetNTBox(Me).Text = Format(WindowSize, BoxInt(2254))

        GetErgeb(Me).Rows.Count = PointCount + 1

        ' BeginUpdate/EndUpdate keep the grid from repainting on each cell while FillGrid writes
        ' the rows.
        GetErgeb(Me).BeginUpdate()

        FillGrid()

        GetErgeb(Me).EndUpdate()

        bild0()

        GetButton1(Me).Text = BoxInt(5418) & Localization.SharedState.ButtonSuffix

        ' Viewing position and selection restart from the beginning for the new series.
        _startIndex = 0

        ScrollOffset = 0

        AutoSizeGridColumns(Nothing, Nothing)

    End Sub


    ''' <summary>
    ''' Centres the form on its parent and opens it maximized.
    ''' </summary>
    Sub fensteroeffnen()

        StartPosition = FormStartPosition.CenterParent

        WindowState = FormWindowState.Maximized

    End Sub
End Class
End Namespace
