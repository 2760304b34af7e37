' Solves a chain of per-series values from the highest series down to the first, splits each
' series into shares, opens help and rescales two controls' fonts from the keyboard. SolveCurve
' fills _averageValues2 and _deviationValues and, when _firstRowIndex is 0, derives each
' _marginsTop(i - 1) from _marginsTop(i), so order matters. ComputeWeights reads _marginsTop and
' _lowerBounds. All series arrays are indexed from 1 to SeriesCount.
Namespace PMT
Partial Public Class GridEditorForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs from SeriesCount down to 2. At the first series whose margin is below PN1 it reports
    ''' that index, sets _lastRowIndex to 0 and exits, leaving lower series untouched.
    ''' </summary>
    Private Sub SolveCurve(ByRef PN1 As Single)
        Dim i As Integer
        Dim PA As Single
        Dim SF11, SF1 As Single

        If _firstRowIndex = 0 Then
            _marginsTop(SeriesCount) = SeriesWeights(SeriesCount)
        End If
        For i = SeriesCount To 2 Step -1
            If _marginsTop(i) >= PN1 Then
                _lastRowIndex = -1
                SolveSegment(PN1, PA, i, CellValues(i) + 1)
                _averageValues2(i) = PA
                If _firstRowIndex = 0 Then
                    ' Adds reciprocals, so the new margin combines like parallel terms:
                    ' SeriesWeights(i - 1) = 2 gives 0.5, and a second term of 0.5 makes SF1 = 1
                    ' and the margin 1.
                    SF1 = 1 / SeriesWeights(i - 1) + 1 / _marginsTop(i) * ComputeFactor(PA, _marginsTop(i), CellValues(i))
                    _marginsTop(i - 1) = 1 / SF1
                End If
                _deviationValues(i) = ComputeRatio(PA, _marginsTop(i), CellValues(i) + 1)
            Else
                MsgBox("" & Format(i, ""), MsgBoxStyle.OkOnly)
                _lastRowIndex = 0
                Exit Sub
            End If
        Next i
        ' SF11 is PN1 as a share of the first margin: PN1 = 1 and margin 4 give 0.25, so the
        ' deviation is 0.25 / 0.75, about 0.333.
        If _firstRowIndex = 0 Then
            SF11 = PN1 / _marginsTop(1)
            _deviationValues(1) = SF11 / (1 - SF11)
        End If
    End Sub

    ''' <summary>
    ''' Center is _currentValue / SeriesWeights(i), so _currentValue 1 and weight 4 give 0.25.
    ''' Series 1 gets average 1 - center and no left share. The last series gets no average share.
    ''' For i from 2 up, left is 1 - center - average, so each series' three shares add to 1.
    ''' </summary>
    Private Sub ComputeWeights()
        Dim i As Integer

        For i = 1 To SeriesCount
            _centerValues(i) = _currentValue / SeriesWeights(i)
        Next i
        _averageValues(SeriesCount) = 0
        For i = 1 To SeriesCount - 1
            If i = 1 Then
                _averageValues(1) = 1.0 - _centerValues(1)
            Else
                ' Uses the next series' margin and cell value.
                _averageValues(i) = ComputeFactor(_lowerBounds(i), _marginsTop(i + 1), CellValues(i + 1) + 1)
            End If
        Next i
        _leftValues(1) = 0
        For i = 2 To SeriesCount
            _leftValues(i) = 1.0 - _centerValues(i) - _averageValues(i)
        Next i
    End Sub

    ''' <summary>
    ''' Unlike OnHelpRequested, this does not check IsReady before building the path.
    ''' </summary>
    Sub HilfeAufrufen()
        Dim HilfeDatei As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(12230)
        Call Help.ShowHelp(Me, HilfeDatei)
    End Sub

    ''' <summary>
    ''' Falls back to the default content topic while FlexGridHelpers is not ready.
    ''' </summary>
    Private Sub OnHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        If Helpers.FlexGridHelpers.IsReady Then
            Dim HilfeDatei As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(12230)
            Help.ShowHelp(Me, HilfeDatei)
        Else
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic)
        End If
    End Sub

    Private Sub HandleZoomKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles MyBase.KeyPress
        Dim sf As Single

        ' Each press scales glsys and List1 by 1.1: 10 pt becomes 11 pt, and the shrink key brings
        ' it back to 10. Handled stops the key going further.
        Select Case e.KeyChar
            Case "+"c, "#"c
                '--- großschreiben
                With glsys
                    sf = .Font.Size
                    sf = sf * 1.1
                    .Font = New Font(.Font.Name, sf, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With List1
                    sf = .Font.Size
                    sf = sf * 1.1
                    .Font = New Font(.Font.Name, sf, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
            Case "-"c, "'"c
                '--- Kleinschreiben
                With glsys
                    sf = .Font.Size
                    sf = sf / 1.1
                    .Font = New Font(.Font.Name, sf, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
                With List1
                    sf = .Font.Size
                    sf = sf / 1.1
                    .Font = New Font(.Font.Name, sf, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
        End Select

    End Sub

End Class
End Namespace
