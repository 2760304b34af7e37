' Loads one of three sample datasets into the results grid and then evaluates it. LoadExample sets
' the shared fields _productCount and _gridValues, then calls FillResultGrid, which reads those
' fields and writes them into the glsys grid, and finally Auswerten. The fields must be set before
' FillResultGrid runs, because it reads them directly.
Namespace PMT
Partial Public Class ChartReportForm
    Inherits System.Windows.Forms.Form

#Region "Deklarationsteil"


#End Region

#Region "Hilfsprogramme"
    ''' <summary>
    ''' Menudepth picks the sample dataset. Case 1 assigns 8 values, case 2 assigns 10 and case 3
    ''' assigns 20, all starting at index 1.
    ''' </summary>
    Private Sub LoadExample(ByVal Menudepth As Integer)

        glsys.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        ' The chart stays hidden while the grid is being refilled.
        FlexChart1.Visible = False

        ' A Menudepth other than 1 to 3 matches no case, so _productCount and _gridValues keep
        ' their earlier contents.
        Select Case Menudepth
            Case 1
                NPbox.Text = GetObjectByIndex(2194)
                ' The item count comes from the text in NPbox, not from how many values the case
                ' assigns.
                _productCount = CInt(NPbox.Text)
                _gridValues(1) = 50
                _gridValues(2) = 150
                _gridValues(3) = 5
                _gridValues(4) = 400
                _gridValues(5) = 20
                _gridValues(6) = 100
                _gridValues(7) = 250
                _gridValues(8) = 25
            Case 2
                NPbox.Text = GetObjectByIndex(2200)
                _productCount = CInt(NPbox.Text)
                _gridValues(1) = 504
                _gridValues(2) = 26350
                _gridValues(3) = 150
                _gridValues(4) = 15001
                _gridValues(5) = 8502
                _gridValues(6) = 12500
                _gridValues(7) = 1200
                _gridValues(8) = 850
                _gridValues(9) = 90000
                _gridValues(10) = 77000
            Case 3
                NPbox.Text = GetObjectByIndex(2208)
                _productCount = CInt(NPbox.Text)
                _gridValues(1) = 426
                _gridValues(2) = 72
                _gridValues(3) = 1985
                _gridValues(4) = 2
                _gridValues(5) = 1406
                _gridValues(6) = 300
                _gridValues(7) = 631
                _gridValues(8) = 1
                _gridValues(9) = 385
                _gridValues(10) = 300
                _gridValues(11) = 176
                _gridValues(12) = 4
                _gridValues(13) = 130
                _gridValues(14) = 65
                _gridValues(15) = 80
                _gridValues(16) = 50
                _gridValues(17) = 4836
                _gridValues(18) = 186
                _gridValues(19) = 840
                _gridValues(20) = 3245
        End Select

        ' The grid must be filled before the evaluation step runs.
        FillResultGrid()
        Auswerten()

    End Sub

#End Region
#Region "Anzeigeprogramme"
    Private Sub FillResultGrid()

        Dim i As Integer
        Dim zeile As String
        Dim r As C1.Win.C1FlexGrid.CellRange
        ' vorher loeschen der Alten Daten im Grid
        glsys.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        ' BeginUpdate and EndUpdate hold back repainting while many cells change.
        glsys.BeginUpdate()
        ' Zeilenzahl des C1FlesxGrid auf Stand setzen
        glsys.Rows.Count = Math.Min(101, _productCount + 1)
        glsys.Cols.Count = 7

        'Spaltenüberschriften sezten
        zeile = ResourceKeys.CellText.ItemName.Substring(0, 1).ToUpper()
        zeile = zeile & ResourceKeys.CellText.ItemName.Substring(1)
        glsys(0, 0) = ResourceKeys.CellText.HeaderName
        glsys(0, 1) = zeile
        glsys(0, 2) = ResourceKeys.CellText.HeaderName
        glsys(0, 3) = zeile & GetObjectByIndex(2216)
        glsys(0, 4) = ResourceKeys.CellText.Prefix & GetObjectByIndex(2238) & ResourceKeys.CellText.Suffix
        glsys(0, 5) = ResourceKeys.CellText.Prefix & GetObjectByIndex(2248) & ResourceKeys.CellText.ItemName
        glsys(0, 6) = ResourceKeys.CellText.Prefix & GetObjectByIndex(2238) & ResourceKeys.CellText.ItemName

        'Neue Daten laden
        For i = 1 To _productCount
            ' Only column 0 (the row number) and column 1 (the value) get data here; columns 2 to
            ' 6 get headers only.
            glsys(i, 0) = Format(i, GetObjectByIndex(2254))
            glsys(i, 1) = Format(_gridValues(i), GetObjectByIndex(2254))
        Next i

        ' The value cells in rows 1 to _productCount of column 1 are highlighted with the system
        ' Info colour.
        r = glsys.GetCellRange(1, 1, _productCount, 1)
        r.StyleNew.BackColor = SystemColors.Info
        glsys.EndUpdate()
    End Sub
#End Region
End Class
End Namespace
