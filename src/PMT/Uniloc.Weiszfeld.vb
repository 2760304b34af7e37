' Runs a weighted-distance location search, one step per click of the calculate button, and logs
' each step in a grid. Each step moves the current point, kept in _demands(1) and _demands(2)
' between clicks, to the average of all sites and of the reference point _baseline, where each is
' weighted by its weight divided by its distance. While _iterationCount is -1, a click only
' prepares the grid and the centre of gravity. _currentPage counts the steps, and _resultGrid
' keeps the trail of points.
Namespace PMT
Partial Public Class Uniloc
    Inherits Form

    Private _firstValue As Single
    Private _secondValue As Single
    ''' <summary>
    ''' Set to -1 when the point lands on a site or on the reference point, and to 0 when
    ''' preparation finds no locations.
    ''' </summary>
    Private _maxIterations As Integer
    Private _locationCount As Integer

    Private Sub OnExample3Click(sender As Object, e As EventArgs) Handles Beispiel3ToolStripMenuItem.Click

        Me.LoadExample(3)

    End Sub

    Public Sub TextboxenAnordnen()



    End Sub

    Private Sub OnCalculateClicked(sender As Object, e As EventArgs) Handles Button1.Click

        Dim Gesamt As Single
        Dim Nenner As Single
        Dim Kosten As Single
        Dim Gewicht As Single
        Dim Abstand2 As Single
        Dim Diff As Single
        Dim Abstand As Single
        Dim Neu As Single
        Dim xi As Integer
        Dim Punkt As Integer
        Dim Meldung As String
        Dim Zaehler() As Single
        Dim Zelle As C1.Win.C1FlexGrid.CellRange
        Dim Anzahl As Integer
        Dim c As Control

        ' Sized 3 so the x and y sums can use indices 1 and 2, matching _demands; index 0 stays
        ' unused.
        Zaehler = New Single(2) {}

        'Erster Aufruf: Tabelle vorbereiten
        If _iterationCount = -1 Then
            SetRowCount2(GetGridRows(GetList1(Me)), 1)
            CalculateCenterOfGravity()
            If _locationCount = 0 Then
                _iterationCount = 0
                _maxIterations = 0
            End If
            Exit Sub
        End If

        ' Holds the point as it was before this step moves it.
        _firstValue = _demands(1)
        _secondValue = _demands(2)

        'Iterationszähler hochzählen
        _currentPage = _currentPage + 1

        ' _currentPage goes from -1 to 0 on the first step, so the highlighted step heading
        ' appears only from the second step on.
        If _currentPage > 0 Then
            AddGridItem(GetList1(Me), ConcatTwo(GetResourceObject(29824), FormatValue(_currentPage, GetResourceObject(2254))))
            ' The range covers the whole last row, so the info colour fills every column of the
            ' heading.
            Zelle = GetCellRangeAt(GetList1(Me), GetRowCount(GetGridRows(GetList1(Me))) - 1, 0, GetRowCount(GetGridRows(GetList1(Me))) - 1, GetColumnCount(GetGridColumns(GetList1(Me))) - 1)
            SetCellBackColor(Zelle.StyleNew, InfoColor())
            AddGridItem(GetList1(Me), ConcatStringArray(New String() {Localization.SharedState.IterationCaption, GetResourceObject(304560), FormatValue(_demands(1), GetResourceObject(5492)), GetResourceObject(304576), FormatValue(_demands(2), GetResourceObject(5492))}))
            SetCellCheck2(GetList1(Me), GetRowCount(GetGridRows(GetList1(Me))) - 1, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
        End If

        AddGridItem(GetList1(Me), ConcatTwo(Localization.SharedState.HeaderCaption, GetResourceObject(2656)))

        Gesamt = 0.0!
        Nenner = 0.0!
        For xi = 1 To 2
            Zaehler(xi) = 0.0!
        Next
        Kosten = 0.0!

        'Schleife über alle Standorte: Zähler und Nenner aufrechnen
        Anzahl = _columnCount
        ' Each site adds weight/distance to the denominator and weight/distance times its
        ' coordinates to the numerators. For example, with sites at x=0 (weight 3) and x=10
        ' (weight 1) and a current x of 2, the terms are 1.5 and 0.125, so the new x is 1.25/1.625
        ' ≈ 0.77, which is pulled toward the heavier site.
        For Punkt = 1 To Anzahl

            Gewicht = _baseScale * _weights(Punkt)

            Abstand2 = 0.0!
            For xi = 1 To 2
                Diff = _demands(xi) - _gridValues(Punkt, xi)
                Abstand2 = Abstand2 + Diff * Diff
            Next

            ' A squared distance under 0.00001 means the point sits on a site, and weight/distance
            ' would divide by almost zero. The step stops here, but the rows it has already added
            ' stay in the grid.
            If Abstand2 < 0.00001 Then
                _maxIterations = -1
                Exit Sub
            End If

            Abstand = CSng(SquareRoot(Abstand2))
            Kosten = Kosten + Abstand * Gewicht

            AddGridItem(GetList1(Me), ConcatStringArray(New String() {Localization.SharedState.PointCaption, GetResourceObject(2248), FormatValue(Punkt, GetResourceObject(2254)), GetResourceObject(21766), FormatValue(Abstand, GetResourceObject(5492))}))

            Gesamt = Gesamt + Gewicht * Abstand
            Abstand = Gewicht / Abstand
            Nenner = Nenner + Abstand

            For xi = 1 To 2
                Zaehler(xi) = Zaehler(xi) + Abstand * _gridValues(Punkt, xi)
            Next

        Next

        'Abstand zum Bezugspunkt
        Abstand2 = 0.0!
        For xi = 1 To 2
            Diff = _demands(xi) - _baseline(xi)
            Abstand2 = Abstand2 + Diff * Diff
        Next

        If Abstand2 < 0.00001 Then
            _maxIterations = -1
            Exit Sub
        End If

        ' The reference point adds to the cost only when its scale factor is positive.
        If _baselineFactor > 0.0! Then
            Abstand = CSng(SquareRoot(Abstand2))
            Kosten = Kosten + Abstand * _accumulator * _baselineFactor
            AddGridItem(GetList1(Me), ConcatThree(Localization.SharedState.DistanceCaption, GetResourceObject(21766), FormatValue(Abstand, GetResourceObject(5492))))
        End If

        AddGridItem(GetList1(Me), ConcatThree(Localization.SharedState.CostCaption, GetResourceObject(304590), FormatValue(Kosten, GetResourceObject(5492))))
        SetTopRow(GetList1(Me), GetRowCount(GetGridRows(GetList1(Me))) - 1)

        ' The reference point counts as a site with weight _accumulator * _baselineFactor. A zero
        ' scale factor gives it no pull.
        Gewicht = _accumulator * _baselineFactor
        Gesamt = Gesamt + Gewicht * Abstand
        Abstand = Gewicht / Abstand
        Nenner = Nenner + Abstand

        For xi = 1 To 2
            Zaehler(xi) = Zaehler(xi) + Abstand * _baseline(xi)
        Next

        'Neue Koordinaten ermitteln
        Abstand2 = 0.0!
        Gewicht = 0.0!
        For xi = 1 To 2
            Neu = Zaehler(xi) / Nenner
            Gewicht = Gewicht + AbsoluteValue(Neu)
            Abstand2 = Abstand2 + AbsoluteValue(Neu - _demands(xi))
            _demands(xi) = Neu
        Next

        'Abbruch, wenn die Änderung klein genug ist
        If Abstand2 < 0.001 * Gewicht Then

            Meldung = ConcatThree(Localization.SharedState.ResultCaption, GetResourceObject(304602), FormatValue(_demands(1), GetResourceObject(5492)))
            Meldung = ConcatThree(Meldung, GetResourceObject(304616), FormatValue(_demands(2), GetResourceObject(5492)))
            Meldung = ConcatStringArray(New String() {Meldung, GetResourceObject(19238), Localization.SharedState.Caption2, GetResourceObject(19244), FormatValue(Kosten, GetResourceObject(5492))})
            ShowMessageBox(Meldung, MsgBoxStyle.OkOnly, GetFormText(Me))

            SetButtonText(GetButton1(Me), ConcatTwo(GetResourceObject(5418), Localization.SharedState.ButtonCaption))
            ' Setting both counters back to -1 makes the next click start again from preparation.
            _iterationCount = -1
            SetControlEnabled(GetLlkControl(Me), True)
            TextboxenAnordnen()
            _currentPage = -1
            SetControlEnabled(GetXpkControl(Me), True)
            SetControlEnabled(GetYpkControl(Me), True)
            SetControlEnabled(GetC2kControl(Me), True)
            SetControlEnabled(GetC3kControl(Me), True)
            SetControlEnabled(GetLlkControl(Me), True)

            'Eingabefelder wieder freigeben
            For Each c In GetTableControls(GetTableLayoutPanel1(Me))
                If TypeOf c Is TextBox Then
                    SetControlEnabled(c, True)
                End If
            Next

        Else

            ' Stores the new point in column _currentPage+1 so that BuildLayout can draw the path
            ' so far.
            _resultGrid(1, _currentPage + 1) = _demands(1)
            _resultGrid(2, _currentPage + 1) = _demands(2)
            BuildLayout(_currentPage + 1)

        End If

    End Sub
End Class
End Namespace
