' Checks whether a lot plan per product and period can be met by cumulative capacity, prices the
' plan, draws it as a stacked chart, and records menu choices. Feasib first calls
' DatenAufbereitung, then fills CellValues, MatrixC, WeightsG, WeightsH and WeightsI and writes
' ResultsField. If cumulative demand overtakes capacity, it clears _hasResult and stops.
' BerechneKosten and BuildChart both read _costMatrix for rows 1 to _productCount and columns 1 to
' _columnCount.
Imports C1.Chart
Imports C1.Win.Chart
Imports Helpers
Imports Localization

Namespace PMT
Partial Public Class ABCLOT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one stacked series per product, with x as the period number and y as that product's
    ''' _costMatrix entry. BeginUpdate and EndUpdate bracket the rebuild.
    ''' </summary>
    Private Sub BuildChart()
        Dim Anzahl, Prod, Periode As Integer
        Dim xWerte(), yWerte() As Double
        Dim Reihe As Series

        With FlexChart1
            .BeginUpdate()
            .Series.Clear()
            .Stacking = Stacking.Stacked
            .ContextMenuStrip = ContextMenuStrip2
            Anzahl = _columnCount
            For Prod = 1 To _productCount
                Reihe = New Series()
                ReDim xWerte(Anzahl - 1)
                ReDim yWerte(Anzahl - 1)
                For Periode = 1 To Anzahl
                    xWerte(Periode - 1) = Periode
                    yWerte(Periode - 1) = _costMatrix(Prod, Periode)
                Next Periode
                With Reihe
                    .SetData(xWerte, yWerte)
                    .StackingGroup = 0
                    .Name = LoadResourceString(6552) & Prod.ToString()
                    ' The palette is indexed from 1 by product number, so it needs more than
                    ' _productCount entries.
                    .Style.StrokeColor = CType(FlexGridHelpers.Palette, Color())(Prod)
                    .Style.FillColor = CType(FlexGridHelpers.Palette, Color())(Prod)
                End With
                .Series.Add(Reihe)
            Next Prod
            .Header.Content = SharedState.ChartHeader
            .Margin = New Padding(50)
            .Legend.Position = Position.Left
            With .AxisX
                .Title = SharedState.AxisXTitle
                .Format = LoadResourceString(2254)
                .AxisLine = True
                .MajorUnit = 1
                .MajorGrid = True
            End With
            With .AxisY
                .Title = SharedState.AxisYTitle
                .Format = LoadResourceString(6572)
                .AxisLine = True
                .LabelAlignment = AxisLabelAlignment.Center
            End With
            .EndUpdate()
        End With
    End Sub

    Public Sub Feasib(ByVal Fehlprodkap As Single)
        Dim SummeKapa, SummeBedarf As Single
        Dim Veri, Effi As Integer

        DatenAufbereitung()
        _hasResult = True
        SummeKapa = 0
        SummeBedarf = 0
        ' Capacity and demand are summed cumulatively, so earlier surplus covers later demand. For
        ' example, capacities 100, 50 and demands 80, 60 give running totals 100/80, then 150/140,
        ' which passes.
        For Veri = 1 To _columnCount
            SummeKapa += VectorC(Veri)
            WeightsG(Veri) = 0
            For Effi = 1 To _productCount
                CellValues(Effi, Veri) = _cellValues(Effi, Veri) * VectorB(Effi)
                WeightsG(Veri) += CellValues(Effi, Veri)
                MatrixC(Effi, Veri) = CellValues(Effi, Veri)
            Next Effi
            SummeBedarf += WeightsG(Veri)
            ' At the first failing period the method exits before ResultsField is touched, so the
            ' grid keeps its old contents and later periods' weights are not set.
            If SummeKapa < SummeBedarf Then
                _hasResult = False
                Fehlprodkap = SummeBedarf - SummeKapa
                MsgBox(LoadResourceString(6582) & Format(Veri, "") & LoadResourceString(6658) & Format(Fehlprodkap, LoadResourceString(2254)) & LoadResourceString(6724), MsgBoxStyle.Critical)
                Exit Sub
            End If
            ' WeightsH is the period's slack and WeightsI its overload; a slack of exactly 0 gives
            ' 0 either way.
            WeightsH(Veri) = VectorC(Veri) - WeightsG(Veri)
            If WeightsH(Veri) <= 0.0 Then
                WeightsI(Veri) = -WeightsH(Veri)
            Else
                WeightsI(Veri) = 0
            End If
        Next Veri

        ResultsField.BeginUpdate()
        ResultsField.Rows.Count = _productCount + 1
        ResultsField(0, 0) = SharedState.GridCornerText
        For Effi = 1 To _productCount
            ResultsField(Effi, 0) = LoadResourceString(5564) & Format(Effi, LoadResourceString(2254))
        Next Effi
        For Effi = 1 To _productCount
            For Veri = 1 To _columnCount
                ResultsField(Effi, Veri) = Format(_cellValues(Effi, Veri) * VectorB(Effi), LoadResourceString(2440))
            Next Veri
        Next Effi

        ' Because WeightsH is VectorC minus WeightsG, each appended value equals that period's
        ' demand; for example, capacity 100 and demand 80 prints 80.
        ReportText = LoadResourceString(6748)
        For Veri = 1 To _columnCount
            ReportText = ReportText & LoadResourceString(5522) & Format(VectorC(Veri) - WeightsH(Veri), "")
        Next Veri
        ResultsField.AddItem(ReportText)
        ResultsField.EndUpdate()
    End Sub

    Private Sub OnExample1Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Beispiel1ToolStripMenuItem.Click
        Beispiel(1)
    End Sub

    Private Sub OnExample2Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Beispiel2ToolStripMenuItem.Click
        Beispiel(2)
    End Sub

    Private Sub OnExample3Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Beispiel3ToolStripMenuItem.Click
        Beispiel(3)
    End Sub

    ''' <summary>
    ''' summe_io accumulates _costMatrix divided by VectorB and summe_vagla accumulates _cellValues;
    ''' summe_lk is their running difference. With VectorB 1, row 30, 0 and _cellValues 10, 20,
    ''' summe_lk is 20, then 0.
    ''' </summary>
    Public Sub BerechneKosten()
        Dim i, j As Integer

        Dim summe_io As Single(,)
        Dim summe_vagla As Single(,)
        Dim summe_lk As Single(,)

        ' The fixed bounds cap both counts at 50. Column 0 stays zero, so j - 1 at j = 1 starts
        ' each sum from nothing.
        ReDim summe_io(50, 50)
        ReDim summe_vagla(50, 50)
        ReDim summe_lk(50, 50)

        For i = 1 To _productCount
            For j = 1 To _columnCount
                summe_io(i, j) = summe_io(i, j - 1) + _costMatrix(i, j) / VectorB(i)
                summe_vagla(i, j) = summe_vagla(i, j - 1) + _cellValues(i, j)
                summe_lk(i, j) = summe_io(i, j) - summe_vagla(i, j)
            Next j
        Next i

        _totalCost2 = 0
        For i = 1 To _productCount
            For j = 1 To _columnCount
                ' Thresholds(i) is charged once per period with a positive entry, besides the
                ' CostMatrix and Values(i) terms.
                If _costMatrix(i, j) > 0 Then
                    _totalCost2 += Thresholds(i)
                End If
                _totalCost2 += _costMatrix(i, j) * CostMatrix(i, j)
                _totalCost2 += Values(i) * summe_lk(i, j)
            Next j
        Next i

    End Sub

    ''' <summary>
    ''' The three criterion items behave as radio buttons; only the code 1, 2 or 3 in _endPeriod
    ''' records the choice.
    ''' </summary>
    Private Sub OnSilverMealClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SilverMealKriteriumToolStripMenuItem.Click
        SilverMealCriteriaMenuItem.Checked = True
        UnitCostMenuItem.Checked = False
        HoldingCostMenuItem.Checked = False
        _endPeriod = 1
    End Sub

    Private Sub OnUnitCostClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StückkostenToolStripMenuItem.Click
        SilverMealCriteriaMenuItem.Checked = False
        UnitCostMenuItem.Checked = True
        HoldingCostMenuItem.Checked = False
        _endPeriod = 2
    End Sub

    Private Sub OnHoldingCostClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LagerkostenToolStripMenuItem.Click
        SilverMealCriteriaMenuItem.Checked = False
        UnitCostMenuItem.Checked = False
        HoldingCostMenuItem.Checked = True
        _endPeriod = 3
    End Sub

    ''' <summary>
    ''' East and South are exclusive; _isLoaded holds 1 or 2.
    ''' </summary>
    Private Sub OnEastClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OstenToolStripMenuItem.Click
        EastMenuItem.Checked = True
        SouthMenuItem.Checked = False
        _isLoaded = 1
    End Sub

    Private Sub OnSouthClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SüdenToolStripMenuItem.Click
        EastMenuItem.Checked = False
        SouthMenuItem.Checked = True
        _isLoaded = 2
    End Sub

End Class
End Namespace
