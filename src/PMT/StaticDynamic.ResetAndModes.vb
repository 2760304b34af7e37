' Rebuilds the form's result grids and switches between three service-level modes. Reset clears
' Grid1, ProtocolGrid and Grid3 and sizes them from _periodCount. It then writes a caption row and
' one row per period into Grid3 from _baseValues, _scaledValues and _rowCounts, and finally zeroes
' _rowCounts. The leave handlers of the three input boxes and each mode menu handler clear
' _buffer, call Reset and return to the first tab, so any such change discards earlier results.
' SimulReset separately zeroes the simulation counters and accumulators.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports vb = Microsoft.VisualBasic

Imports Microsoft.VisualBasic
Imports System.Exception
Namespace PMT
Partial Public Class StaticDynamic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Running totals that SimulReset zeroes; nothing in this part adds to them.
    ''' </summary>
    Private _accumulatedPosition As Single
    Private _accumulatedVelocity As Single

    'reset
    Public Sub Reset()
        Dim i As Integer
        Dim rng As CellRange

        RepBox.Visible = False
        ReplicationLabel.Visible = False
        RepBox.Text = LookupResource(76324)

        ' Grid1 gets 7 columns and _periodCount + 10 rows, so 12 periods give 22 rows. Widths are
        ' distributed while the grid has this shape, and then it is cleared and sized again.
        Grid1.Clear()
        Grid1.Cols.Count = 7
        Grid1.Rows.Count = _periodCount + 10
        DistributeColumnWidths(Nothing, Nothing)
        Grid1.Clear()
        Grid1.Cols.Count = 7
        Grid1.Rows.Count = _periodCount + 10

        ' ProtocolGrid is square, with one row and one column per period plus the header row and
        ' column.
        ProtocolGrid.Clear()
        ProtocolGrid.Cols.Count = _periodCount + 1
        ProtocolGrid.Rows.Count = _periodCount + 1

        ToolStripStatusLabel1.Text = Nothing

        Grid3.Clear()
        Grid3.Cols.Count = 11
        Grid3.Rows.Count = _periodCount + 1

        ' Row 0 of Grid3 holds the 11 column captions; three of them are built by prefixing
        ' Localization.SharedState.ErrorText to a resource string.
        Grid3.SetData(0, 0, LookupResource(7742))

        Grid3.SetData(0, 1, LookupResource(41188))

        Grid3.SetData(0, 2, Localization.SharedState.ErrorText & LookupResource(289880))

        Grid3.SetData(0, 3, Localization.SharedState.EmptyGridMessage)

        Grid3.SetData(0, 4, LookupResource(288784))

        Grid3.SetData(0, 5, Localization.SharedState.ErrorText & LookupResource(288802))

        Grid3.SetData(0, 6, LookupResource(288818))

        Grid3.SetData(0, 7, LookupResource(289914))

        Grid3.SetData(0, 8, LookupResource(289220))

        Grid3.SetData(0, 9, LookupResource(288868))

        Grid3.SetData(0, 10, Localization.SharedState.Caption2)

        ' Only columns 0 to 3 are filled for each period. The arrays are read from index 1 to
        ' _periodCount, so each needs at least _periodCount + 1 elements.
        For i = 1 To _periodCount
            Grid3.SetData(i, 0, Format(i, LookupResource(2254)))
            Grid3.SetData(i, 1, Format(_baseValues(i), LookupResource(2254)))
            Grid3.SetData(i, 2, Format(_scaledValues(i), LookupResource(5492)))
            Grid3.SetData(i, 3, Format(_rowCounts(i), LookupResource(2254)))
        Next

        With Grid3
            rng = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            rng.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            rng.StyleNew.ForeColor = Color.Blue
        End With

        ' _rowCounts is zeroed only after it has been shown. This Reset displays the counts
        ' gathered before it, and the next one shows zeros unless they are refilled.
        Array.Clear(_rowCounts, 0, _rowCounts.Length)
        ' Widths are distributed again now that Grid3 holds its captions and data.
        DistributeColumnWidths(Nothing, Nothing)
    End Sub

    Private Sub OnBetazielLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles betaziel.Leave
        Array.Clear(_buffer, 0, _buffer.Length)
        Reset()
        TabControl1.SelectedIndex = 0
    End Sub

    Private Sub OnSBoxLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbox.Leave
        Array.Clear(_buffer, 0, _buffer.Length)
        Reset()
        TabControl1.SelectedIndex = 0
    End Sub

    Private Sub OnHBoxLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hbox.Leave
        Array.Clear(_buffer, 0, _buffer.Length)
        Reset()
        TabControl1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Runs the same sequence as the three leave handlers, but has no Handles clause here.
    ''' </summary>
    Private Sub ClearBufferAndReset(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Array.Clear(_buffer, 0, _buffer.Length)
        Reset()
        TabControl1.SelectedIndex = 0
    End Sub

    Private Sub OnBetaServiceLevelClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BetaServicegradToolStripMenuItem.Click
        ' If this item was unchecked, it becomes checked and the other two mode items are cleared.
        If Not BetaServiceGradMenuItem.Checked Then
            BetaServiceGradMenuItem.Checked = True
            AlphaCMenuItem.Checked = False
            AlphaServiceGradMenuItem.Checked = False
        End If
        ' _pendingState records the chosen mode: 1 here, 2 for alpha service level and 3 for alpha
        ' C.
        _pendingState = 1
        ServicegradLabel.Text = LookupResource(285962) & Localization.SharedState.ServiceLevelText & LookupResource(2656)
        Array.Clear(_buffer, 0, _buffer.Length)
        Reset()
        TabControl1.SelectedIndex = 0
    End Sub

    Private Sub OnAlphaServiceLevelClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlphaServicegradToolStripMenuItem.Click
        If Not AlphaServiceGradMenuItem.Checked Then
            AlphaServiceGradMenuItem.Checked = True
            BetaServiceGradMenuItem.Checked = False
            AlphaCMenuItem.Checked = False
        End If
        _pendingState = 2
        ServicegradLabel.Text = LookupResource(285962) & Localization.SharedState.ServiceLevelText & LookupResource(2656)
        Array.Clear(_buffer, 0, _buffer.Length)
        Reset()
        TabControl1.SelectedIndex = 0
    End Sub

    Private Sub OnAlphaCClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlphaCToolStripMenuItem.Click
        If Not AlphaCMenuItem.Checked Then
            AlphaServiceGradMenuItem.Checked = False
            BetaServiceGradMenuItem.Checked = False
            AlphaCMenuItem.Checked = True
        End If
        _pendingState = 3
        ServicegradLabel.Text = LookupResource(285962) & Localization.SharedState.ServiceLevelText & LookupResource(2656)
        Array.Clear(_buffer, 0, _buffer.Length)
        Reset()
        TabControl1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Zeroes the timing, position and service-level state. Unlike Reset, it leaves the grids and
    ''' _buffer untouched.
    ''' </summary>
    Public Sub SimulReset()
        _elapsedTicks = 0
        _startTicks = 0
        _scrollPosition = 0
        _lastPosition = 0
        _serviceLevel = 0
        _accumulatedPosition = 0
        _offsetX = 0
        _accumulatedVelocity = 0
    End Sub

    Private Sub OnDetermineQuantityClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MengenBestimmenToolStripMenuItem.Click
        ' _isCalculating follows the check state of DetermineQuantityMenuItem. Reset rebuilds the
        ' grids, but unlike the mode handlers this handler keeps _buffer.
        _isCalculating = DetermineQuantityMenuItem.Checked
        Reset()
    End Sub
End Class
End Namespace
