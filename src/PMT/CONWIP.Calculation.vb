' Rebuilds a per-card, per-station table for the form when Button1 is clicked, filling List1 with
' a header row and then, for each card count, a marker row followed by one row per station. Each
' pass feeds the previous pass's _colOffsets back into the weights of the next pass, so the passes
' must run in card order starting from cleared offsets. Per-card results go into _gridValuesA and
' _errorSeries, and the values from the last pass go to the status label and to Auslastbild.
Imports System.Data.OleDb
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.ImportExport
Imports C1.Win.C1TileControl
Imports C1.Win.C1Sizer
Imports Lassalle.Flow
Imports Lassalle.PrnFlow
Imports C1.Viewer.Converter

Namespace PMT
Partial Public Class CONWIP
    Inherits System.Windows.Forms.Form

    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents KopierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents DruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents lblAnzahlKarten As Label
    Friend WithEvents KartenTextbox As TextBox
    Friend WithEvents glsys As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents List1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart

    Private _peakValue As Single
    Private _panOffset As Single
    Private _rowCount As Integer
    Private _columnCount As Integer
    ''' <summary>
    ''' Stations are indexed from 1, so at most 20 fit here; a larger count in NpBox would go past
    ''' the end of this array in the inner loops.
    ''' </summary>
    Private _stationValues(20) As Single
    Private _scaleFactor As Single
    Private _isLoaded As Boolean
    Private _locked As Boolean

    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub RecalculateStatistics(sender As Object, e As EventArgs) Handles Button1.Click
        Dim card As Integer
        Dim station As Integer
        Dim line As String
        Dim rng As CellRange
        InitializeGridValues()
        ' CInt throws if either text box holds text that is not a number.
        _columnCount = CInt(NpBox.Text)
        _rowCount = CInt(KartenTextbox.Text)
        ' A locked form that is already loaded keeps its table; otherwise the lock is dropped and
        ' the table is rebuilt. The grid reset and the counts above still run in both cases.
        If _locked Then
            If _isLoaded Then Exit Sub
            _locked = False
        End If
        List1.Rows.Count = 1
        Clipboard.Clear()
        ' Clearing the offsets makes the first pass use the base weights unchanged.
        Array.Clear(_colOffsets, 0, _colOffsets.Length)
        line = "" & Localization.SharedState.Caption1 & "" & Localization.SharedState.Caption2 & "" & Localization.SharedState.Caption3
        With List1
            rng = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            rng.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            rng.StyleNew.ForeColor = Color.Blue
        End With
        List1.AddItem(line)
        For card = 1 To _rowCount
            line = "" & Format(card, "")
            List1.AddItem(line)
            _scaleFactor = 0
            ' Each weight is scaled by one plus the offset that station held after the previous
            ' card count, and the scale sums those weights.
            For station = 1 To _columnCount
                _barHeights2(station) = 1
                _factors(station) = _colOffsets(station)
                _adjustedWeights(station) = _baseWeights(station) * (1 + _factors(station))
                _scaleFactor += _adjustedWeights(station) * _barHeights2(station)
            Next
            ' Every station gets the same value, card divided by scale, and its offset is weight
            ' times that value, so the offsets add up to card. Example: with weights 2 and 3 at
            ' card 1, the scale is 5, each value is 0.2 and the offsets are 0.4 and 0.6.
            For station = 1 To _columnCount
                _stationValues(station) = _barHeights2(station) * card / _scaleFactor
                _colOffsets(station) = _adjustedWeights(station) * _stationValues(station)
            Next
            For station = 1 To _columnCount
                line = "" & Format(station, "")
                line = line & "" & Format(_adjustedWeights(station), "")
                line = line & "" & Format(_stationValues(station), "")
                ' The last station's row shows no offset.
                If station < _columnCount Then
                    line = line & "" & Format(_colOffsets(station), "")
                End If
                List1.AddItem(line)
            Next
            _gridValuesA(card) = _stationValues(_columnCount)
            _panOffset = 0
            ' This per-card sum leaves out the first station.
            For station = 2 To _columnCount
                _panOffset = _panOffset + _colOffsets(station) - _stationValues(station)
            Next
            _errorSeries(card) = _panOffset
        Next
        _panOffset = 0
        ' Unlike the per-card sum, this one leaves out the last station instead of the first and
        ' uses the values from the final card count.
        For station = 1 To _columnCount - 1
            _panOffset = _panOffset + _colOffsets(station) - _stationValues(station)
        Next
        _peakValue = _stationValues(_columnCount)
        Auslastbild(_rowCount)
        StatusLabel.Text = Localization.SharedState.Caption2 & "" & Format(_peakValue, "") & "" & Localization.SharedState.Caption4 & "" & Format(_panOffset, "")
        StatusLabel.BackColor = Color.AliceBlue
        ApplyCellStyles()
        ResizeGridColumns(Nothing, Nothing)
        List1.Refresh()
    End Sub

End Class
End Namespace
