' Places each row item and each column item at a random point on a 30-pixel grid inside AddFlow1's
' client area. Abweichung then scores the layout by summing the squared gaps between each
' row-to-column distance and its target in _cellValues. GraphOptimieren draws 1000 further random
' layouts and copies _grid into _colorTable whenever one scores strictly lower, then calls
' BildMitEntfernungen. Row points fill _grid rows 1 to _rowCount, and column points follow at
' _rowCount plus their index. Kartesisch and DegtoRad turn degree angles into a point on the unit
' sphere.
Imports System.Drawing.Drawing2D
Imports C1.Win.C1FlexGrid
Imports System.Math

Namespace PMT
Partial Public Class MainForm4
    Inherits System.Windows.Forms.Form

    Public Sub GraphOptimieren()
        Dim Flaeche As Rectangle
        Dim Breite As Double
        Dim Hoehe As Single
        Dim Sw, Sh As Integer
        Dim MinWert, MaxWert As Integer
        Dim RasterX, RasterY As Double
        Dim Bild, AbwBild As Double
        Dim RW, Window, RwA As Integer

        Flaeche = AddFlow1.ClientRectangle
        Breite = Flaeche.Width - _nodeSize
        Flaeche = AddFlow1.ClientRectangle
        Hoehe = Flaeche.Height - _nodeSize
        Sw = 30
        Sh = 30    'Analog der Datenpunkte
        MinWert = 9999
        MaxWert = -1
        For RW = 1 To _rowCount
            For Window = 1 To _rowCount
                If _cellValues(RW, Window) < MinWert Then
                    MinWert = _cellValues(RW, Window)
                End If
                If _cellValues(RW, Window) > MaxWert Then
                    MaxWert = _cellValues(RW, Window)
                End If
            Next
        Next
        ' Gives the number of whole grid cells across, so a client width of 630 with _nodeSize 30
        ' gives Breite 600 and RasterX 20.
        RasterX = Int(Breite / Sw)
        RasterY = Int(Hoehe / Sh)

        For RW = 1 To _rowCount
            ' Rnd returns a value in [0,1), so with RasterX 20 the cell index is 1 to 20 and the
            ' coordinate runs from 30 to 600, which keeps nodes off the zero edge. Each coordinate
            ' is also copied into a per-item array.
            _grid(RW, 1) = CInt(Fix(RasterX * Rnd() + 1)) * Sw
            _lowerBounds(RW) = _grid(RW, 1)
            _grid(RW, 2) = CInt(Fix(RasterY * Rnd() + 1)) * Sh
            _bottomEdges(RW) = _grid(RW, 2)
        Next
        For RW = 1 To _columnCount
            _grid(_rowCount + RW, 1) = CInt(Fix(RasterX * Rnd() + 1)) * Sw
            _angleValues(RW) = _grid(_rowCount + RW, 1)
            _grid(_rowCount + RW, 2) = CInt(Fix(RasterY * Rnd() + 1)) * Sh
            _buffer(RW) = _grid(_rowCount + RW, 2)
        Next

        AbwBild = Abweichung()
        list2.AddItem("" & Abweichung().ToString)
        Bild = Abweichung()
        list2.AddItem(Bild.ToString & "< < BEST : " & AbwBild.ToString)

        ' Each trial is a fresh random layout and does not build on the best one so far.
        For RwA = 1 To 1000
            For RW = 1 To _rowCount
                _grid(RW, 1) = CInt(Fix(RasterX * Rnd() + 1)) * Sw
                _lowerBounds(RW) = _grid(RW, 1)
                _grid(RW, 2) = CInt(Fix(RasterY * Rnd() + 1)) * Sh
                _bottomEdges(RW) = _grid(RW, 2)
            Next
            For RW = 1 To _columnCount
                _grid(_rowCount + RW, 1) = CInt(Fix(RasterX * Rnd() + 1)) * Sw
                _angleValues(RW) = _grid(_rowCount + RW, 1)
                _grid(_rowCount + RW, 2) = CInt(Fix(RasterY * Rnd() + 1)) * Sh
                _buffer(RW) = _grid(_rowCount + RW, 2)
            Next

            Bild = Abweichung()
            list2.AddItem(Bild.ToString & "< < BEST : " & AbwBild.ToString)

            If Bild < AbwBild Then
                AbwBild = Bild                          'Abweichung aktualisieren
                ' A layout is saved only when it beats the running best, so on a tie the earlier
                ' layout stays.
                Array.Copy(_grid, _colorTable, _grid.Length)
            End If
        Next
        BildMitEntfernungen()
    End Sub

    Public Function Abweichung() As Double
        Dim Summe, r As Double
        Dim Punkt As Integer
        Summe = 0
        r = 0
        ' The loop counters are the fields _columnIndex2 and _columnIndex3, so every call
        ' overwrites them.
        For _columnIndex2 = 1 To _rowCount
            For _columnIndex3 = 1 To _columnCount
                Punkt = _rowCount + _columnIndex3
                ' For points 3 apart in x and 4 apart in y, the distance is 5, so a target of 2
                ' adds 9 to the sum.
                r = (((_grid(_columnIndex2, 1) - _grid(Punkt, 1)) ^ 2 +
                      (_grid(_columnIndex2, 2) - _grid(Punkt, 2)) ^ 2) ^ 0.5 - _cellValues(_columnIndex2, _columnIndex3)) ^ 2
                Summe = Summe + r
            Next
        Next
        Return Summe
    End Function

    ''' <summary>
    ''' Takes a as latitude and b as longitude, both in degrees, so a=0 and b=90 give about (0,1,0).
    ''' </summary>
    Private Function Kartesisch(ByVal a As Double, ByVal b As Double)

        Dim x, y, z
        Dim r As Double = 1
        Dim Breite As Double = DegtoRad(a)
        Dim Laenge = DegtoRad(b)

        x = r * Cos(Breite) * Cos(Laenge)
        y = r * Cos(Breite) * Sin(Laenge)
        z = r * Sin(Breite)

        Return New Cartesian(x, y, z)
    End Function


    Function DegtoRad(ByVal x As Double)
        Return (x * Math.PI) / 180
    End Function

End Class
End Namespace
