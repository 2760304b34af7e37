' Lot-sizing routines on the ABCLOT form. DatenAufbereitung computes a ratio for each product and
' sets three index arrays to the identity order 1 to _productCount. LotElim0 walks products in
' IndexesA order and pulls demand from later periods into earlier periods that already hold the
' product and have spare Inventory. BerechneKrit decides whether one more period's demand joins
' the current lot under one of three cost rules and writes the before and after values to the
' results grid. It keeps running totals per product in UnitCosts and Quantities between calls and
' restarts them when Lagerdauer is 1 or less.
Namespace PMT
    Partial Public Class ABCLOT
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Returns the smaller of the two values; on a tie it returns wert2, which is the same
        ''' number.
        ''' </summary>
        Public Function Amin1(Wert1 As Single, wert2 As Single) As Single

            If Wert1 < wert2 Then
                Amin1 = Wert1
            Else
                Amin1 = wert2
            End If

        End Function

        ''' <summary>
        ''' For each product, each later quantity is moved only if all of it fits into earlier
        ''' periods. A first pass only prices the move and a second pass applies it, so nothing
        ''' changes unless the whole amount is covered within the threshold.
        ''' </summary>
        Public Sub LotElim0()

            Dim NrMat As Integer
            Dim MatNr As Integer
            Dim t As Integer
            Dim t2 As Integer
            Dim Grenze As Single
            Dim Wert As Single
            Dim Kos As Single
            Dim Menge As Single
            Dim Gedeckt As Boolean

            For NrMat = 1 To _productCount
                ' Products are visited in IndexesA order, so earlier products take Inventory first
                ' and can leave later products with none.
                MatNr = IndexesA(NrMat)
                Grenze = Thresholds(MatNr)
                Wert = Values(MatNr)

                ' Period 1 is never a source, because nothing comes before it.
                For t = 2 To _columnCount
                    If _costMatrix(MatNr, t) > 0.00001 Then
                        Kos = 0
                        Menge = _costMatrix(MatNr, t)
                        Gedeckt = False

                        'Kosten der Vorverlagerung ermitteln
                        For t2 = t - 1 To 1 Step -1
                            ' Only periods with spare Inventory that already carry this product
                            ' are used; the 0.00001 limit treats float noise as zero.
                            If Inventory(t2) > 0.00001 And _costMatrix(MatNr, t2) > 0.00001 Then
                                If Inventory(t2) >= Menge Then
                                    ' Cost is value times quantity times periods moved. For
                                    ' example, with Wert 1 and 10 units due in period 5, taking 4
                                    ' from period 4 and 6 from period 2 costs 4*1 + 6*3 = 22.
                                    Kos = Kos + Wert * Menge * (t - t2)
                                    Gedeckt = True
                                    Exit For
                                Else
                                    Kos = Kos + Wert * Inventory(t2) * (t - t2)
                                    Menge = Menge - Inventory(t2)
                                    ' The loop stops early once the threshold is passed. A
                                    ' covering step can also push Kos past Grenze, which the check
                                    ' below catches.
                                    If Kos > Grenze Then Exit For
                                End If
                            End If
                        Next

                        'Bedarf in frühere Perioden verschieben
                        If Gedeckt AndAlso Not (Kos > Grenze) Then
                            ' The first pass changed nothing, so this pass visits the same periods
                            ' in the same order.
                            Menge = _costMatrix(MatNr, t)
                            For t2 = t - 1 To 1 Step -1
                                If Inventory(t2) > 0.00001 And _costMatrix(MatNr, t2) > 0.00001 Then
                                    If Inventory(t2) >= Menge Then
                                        Inventory(t2) = Inventory(t2) - Menge
                                        _costMatrix(MatNr, t) = 0
                                        _costMatrix(MatNr, t2) = _costMatrix(MatNr, t2) + Menge
                                        ' Moving demand out of period t frees that amount of
                                        ' Inventory in period t.
                                        Inventory(t) = Inventory(t) + Menge
                                        Exit For
                                    Else
                                        _costMatrix(MatNr, t) = _costMatrix(MatNr, t) - Inventory(t2)
                                        _costMatrix(MatNr, t2) = _costMatrix(MatNr, t2) + Inventory(t2)
                                        Inventory(t) = Inventory(t) + Inventory(t2)
                                        Menge = Menge - Inventory(t2)
                                        ' This is zeroed last, because the lines above still read
                                        ' the old amount. In the example, Inventory(4) goes from 4
                                        ' to 0 and _costMatrix(MatNr, 5) drops to 6 before period
                                        ' 2 takes the rest.
                                        Inventory(t2) = 0
                                    End If
                                End If
                            Next
                        End If
                    End If
                Next
            Next

        End Sub

        Public Sub LotElim1()

        End Sub

        ''' <summary>
        ''' Returns True when PeriodenBedarf should join the lot. Any Kriterium other than 1 to 3
        ''' writes nothing and returns False.
        ''' </summary>
        Public Function BerechneKrit(Kriterium As Integer, Bestellkostensatz As Single, Lagerkostensatz As Single, PeriodenBedarf As Single,
                                     BedarfCurPer As Single, Lagerdauer As Integer, Produkt As Integer, Periode As Integer, Curper As Integer) As Boolean
            Dim t As Integer
            Dim K1 As Single
            Dim Kos As Single

            Select Case Kriterium
                Case 1
                    ' Lagerdauer 1 or less starts a new lot, so the running cost restarts from the
                    ' ordering cost.
                    If Lagerdauer <= 1 Then
                        UnitCosts(Produkt) = Bestellkostensatz
                    End If

                    ReportText = CStr(JoinThreeStrings(LoadResourceString(6298), FormatValue(Periode - 1, ""), LoadResourceString(5740)))
                    For t = 1 To Periode - 1
                        ReportText = CStr(ConcatStrings(ReportText, LoadResourceString(5522)))
                    Next
                    ' The first report line shows the current cost per period of the lot, which is
                    ' compared against K1.
                    ReportText = CStr(ConcatStrings(ReportText, FormatValue(UnitCosts(Produkt) / Lagerdauer, "")))
                    AddGridItem(GetResultsField(Me), ReportText)

                    K1 = (UnitCosts(Produkt) + PeriodenBedarf * Lagerkostensatz * Lagerdauer) / (Lagerdauer + 1)
                    ' For example, with ordering cost 100, holding rate 1, Lagerdauer 1 and demand
                    ' 30: 100/1 = 100 and K1 = (100+30)/2 = 65, so the result is True and
                    ' UnitCosts becomes 130. With Lagerdauer 2 and demand 40: 130/2 = 65 and K1 =
                    ' (130+80)/3 = 70, so the result is False.
                    If K1 <= UnitCosts(Produkt) / Lagerdauer Then
                        UnitCosts(Produkt) = UnitCosts(Produkt) + PeriodenBedarf * Lagerkostensatz * Lagerdauer
                        BerechneKrit = True
                    Else
                        BerechneKrit = False
                    End If

                    ReportText = CStr(JoinThreeStrings(LoadResourceString(6298), FormatValue(Periode, ""), LoadResourceString(5740)))
                    For t = 1 To Periode
                        ReportText = CStr(ConcatStrings(ReportText, LoadResourceString(5522)))
                    Next
                    ReportText = CStr(ConcatStrings(ReportText, FormatValue(K1, "")))
                    AddGridItem(GetResultsField(Me), ReportText)

                Case 2
                    If Lagerdauer <= 1 Then
                        ' Case 2 tracks cost per unit: the ordering cost plus the current period's
                        ' quantity times CostMatrix at Curper, divided by that quantity.
                        UnitCosts(Produkt) = (Bestellkostensatz + BedarfCurPer * CostMatrix(Produkt, Curper)) / BedarfCurPer
                        Quantities(Produkt) = BedarfCurPer
                    End If

                    ReportText = CStr(JoinThreeStrings(LoadResourceString(6298), FormatValue(Periode - 1, ""), LoadResourceString(5740)))
                    For t = 1 To Periode - 1
                        ReportText = CStr(ConcatStrings(ReportText, LoadResourceString(5522)))
                    Next
                    ReportText = CStr(ConcatStrings(ReportText, FormatValue(UnitCosts(Produkt), "")))
                    AddGridItem(GetResultsField(Me), ReportText)

                    Kos = UnitCosts(Produkt) * Quantities(Produkt)
                    K1 = (Kos + PeriodenBedarf * Lagerkostensatz * Lagerdauer + PeriodenBedarf * CostMatrix(Produkt, Curper)) / (Quantities(Produkt) + PeriodenBedarf)
                    ' Quantities grows even when the result is False.
                    Quantities(Produkt) = Quantities(Produkt) + PeriodenBedarf
                    ' For example, with ordering cost 100, CostMatrix 2 and BedarfCurPer 50,
                    ' UnitCosts is 4. Adding 20 units for one period at holding rate 1 gives K1 =
                    ' (200+20+40)/70 ≈ 3.71, which is no more than 4, so the result is True.
                    If K1 <= UnitCosts(Produkt) Then
                        UnitCosts(Produkt) = (Kos + PeriodenBedarf * Lagerkostensatz * Lagerdauer + PeriodenBedarf * CostMatrix(Produkt, Curper)) / Quantities(Produkt)
                        BerechneKrit = True
                    Else
                        BerechneKrit = False
                    End If

                    ReportText = CStr(JoinThreeStrings(LoadResourceString(6298), FormatValue(Periode, ""), LoadResourceString(5740)))
                    For t = 1 To Periode
                        ReportText = CStr(ConcatStrings(ReportText, LoadResourceString(5522)))
                    Next
                    ReportText = CStr(ConcatStrings(ReportText, FormatValue(UnitCosts(Produkt), "")))
                    AddGridItem(GetResultsField(Me), ReportText)

                Case 3
                    ReportText = CStr(JoinThreeStrings(LoadResourceString(6298), FormatValue(Periode - 1, ""), LoadResourceString(5740)))
                    For t = 1 To Periode - 1
                        ReportText = CStr(ConcatStrings(ReportText, LoadResourceString(5522)))
                    Next
                    ReportText = CStr(ConcatStrings(ReportText, FormatValue(Bestellkostensatz, "")))
                    AddGridItem(GetResultsField(Me), ReportText)

                    ' Case 3 compares only this demand's holding cost with the ordering cost. For
                    ' example, 20*1*3 = 60 ≤ 100 gives True.
                    K1 = PeriodenBedarf * Lagerkostensatz * Lagerdauer
                    If K1 <= Bestellkostensatz Then
                        BerechneKrit = True
                    Else
                        BerechneKrit = False
                    End If

                    ReportText = CStr(JoinThreeStrings(LoadResourceString(6298), FormatValue(Periode, ""), LoadResourceString(5740)))
                    For t = 1 To Periode
                        ReportText = CStr(ConcatStrings(ReportText, LoadResourceString(5522)))
                    Next
                    ReportText = CStr(ConcatStrings(ReportText, FormatValue(K1, "")))
                    AddGridItem(GetResultsField(Me), ReportText)

            End Select

        End Function

        ''' <summary>
        ''' Any ordering of the index arrays made before this call is reset to product number order.
        ''' </summary>
        Public Sub DatenAufbereitung()

            Dim NrMat As Integer

            For NrMat = 1 To _productCount
                ' Arrays are indexed from 1. A VectorB entry of zero makes the Single division
                ' give infinity or NaN, not an error.
                Ratios(NrMat) = Values(NrMat) / VectorB(NrMat)
                IndexesA(NrMat) = NrMat
                IndexesB(NrMat) = NrMat
                IndexesC(NrMat) = NrMat
            Next

        End Sub

    End Class
End Namespace
