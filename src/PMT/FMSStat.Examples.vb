' Loads one of three preset data sets when a menu item is chosen. Each preset sets a count, shows
' it in a text box, and fills the parallel arrays of arrival rate, column ratio and bucket hit
' from slot 1 up to that count. A shared tail then refreshes the layout, sets the selected row to
' -1 and cuts both grids back to one row.
Namespace PMT
Partial Public Class FMSStat
    Inherits Form


    ''' <summary>
    ''' na picks the preset; any value other than 1, 2 or 3 skips all three blocks but still runs
    ''' the shared tail.
    ''' </summary>
    Private Sub LoadExample(ByVal na As Integer)
        If na = 1 Then
            ' The count is set before the text box write so it shows the new count; slot 0 is
            ' never written, and slots above the count keep what an earlier, larger preset left,
            ' e.g. slots 5 and 6 after preset 2 then 1.
            _currentIndex = 4
            WriteTextBoxText(GetNPbox(Me), FormatValueText(_currentIndex, GetLookupEntry(2254)))
            _arrivalRates(1) = 90
            _columnRatios(1) = 0.5
            _bucketHits(1) = 1
            _arrivalRates(2) = 295.67
            _columnRatios(2) = 0.1
            _bucketHits(2) = 1
            _arrivalRates(3) = 193.33
            _columnRatios(3) = 0.4
            _bucketHits(3) = 1
            _arrivalRates(4) = 5.9
            _columnRatios(4) = 1
            _bucketHits(4) = 1
        End If
        If na = 2 Then
            _currentIndex = 6
            WriteTextBoxText(GetNPbox(Me), FormatValueText(_currentIndex, GetLookupEntry(2254)))
            _arrivalRates(1) = 12.1
            _columnRatios(1) = 0.1
            _bucketHits(1) = 1
            _arrivalRates(2) = 14.5
            _columnRatios(2) = 0.2
            _bucketHits(2) = 1
            _arrivalRates(3) = 16.4
            _columnRatios(3) = 0.2
            _bucketHits(3) = 1
            _arrivalRates(4) = 15.2
            _columnRatios(4) = 0.2
            _bucketHits(4) = 1
            _arrivalRates(5) = 12
            _columnRatios(5) = 0.3
            _bucketHits(5) = 1
            _arrivalRates(6) = 2
            _columnRatios(6) = 1
            _bucketHits(6) = 1
        End If
        If na = 3 Then
            _currentIndex = 3
            WriteTextBoxText(GetNPbox(Me), FormatValueText(_currentIndex, GetLookupEntry(2254)))
            _arrivalRates(1) = 1
            _columnRatios(1) = 0.4
            _bucketHits(1) = 1
            _arrivalRates(2) = 2
            _columnRatios(2) = 0.6
            _bucketHits(2) = 1
            _arrivalRates(3) = 2
            _columnRatios(3) = 1
            _bucketHits(3) = 1
        End If
        ' Runs only after the arrays are filled, for every na.
        ApplyLayoutState()
        _selectedRow = -1
        SetGridRowCount(ReadGridRows(GetList1(Me)), 1)
        SetGridRowCount(ReadGridRows(GetList2(Me)), 1)
    End Sub

    ''' <summary>
    ''' Each handler passes its own fixed preset number to LoadExample.
    ''' </summary>
    Private Sub OnExample1Click(ByVal sender As Object, ByVal e As EventArgs) Handles Beispiel1ToolStripMenuItem.Click
        LoadExample(1)
    End Sub

    Private Sub OnExample2Click(ByVal sender As Object, ByVal e As EventArgs) Handles Beispiel2ToolStripMenuItem.Click
        LoadExample(2)
    End Sub

    Private Sub OnExample3Click(ByVal sender As Object, ByVal e As EventArgs) Handles Beispiel3ToolStripMenuItem.Click
        LoadExample(3)
    End Sub
End Class
End Namespace
