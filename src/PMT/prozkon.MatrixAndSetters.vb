' Builds the sample table and its summary for the prozkon form, and provides shared helpers that
' set or dispose the form's parts through an untyped owner. mataufbau reads CurrentIndex values
' for each of ColumnCount samples from _valueMatrix and writes them into the grid returned by
' GetGlobalSystem. It computes each sample's mean and range and averages both across samples. It
' then writes the summary lines and two limits into the list from GetFirstList. CurrentIndex,
' ColumnCount and _valueMatrix must be filled before mataufbau runs. The Assign methods each cast
' the owner to prozkon and store one control in a field.
Namespace PMT
Partial Public Class prozkon
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sample values, indexed 1-based: the row (1 to CurrentIndex) is the value within a sample and
    ''' the column (1 to ColumnCount) is the sample. Index 0 is not read.
    ''' </summary>
    ''' <summary>
    ''' Used both as the number of values per sample and as the index into ItemsA, ItemsB and
    ''' ItemsC, so those arrays need an entry at this index.
    ''' </summary>
    Private CurrentIndex As Integer
    ''' <summary>
    ''' Number of samples: grid columns 1 to ColumnCount and the bounds of ColumnTotals and
    ''' _resultValues as mataufbau reads them.
    ''' </summary>
    Private ColumnCount As Integer
    ''' <summary>
    ''' After mataufbau, holds the mean of the per-sample means, not a plain sum.
    ''' </summary>
    Private SumOfColumns As Double
    ''' <summary>
    ''' After mataufbau, holds the mean of the per-sample ranges.
    ''' </summary>
    Private TotalRange As Double
    ''' <summary>
    ''' First limit written to the list, under resource 258820; its formula depends on the check
    ''' state of the menu item from GetXMapMenuItem.
    ''' </summary>
    Private ResultB As Double
    ''' <summary>
    ''' Second limit written to the list, under resource 258866.
    ''' </summary>
    Private ResultA As Double

    Public Sub mataufbau()
        Dim c As Integer
        Dim l As Integer
        Dim min As Double
        Dim max As Double
        Dim rng As C1.Win.C1FlexGrid.CellRange
        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid

        grid = DirectCast(GetGlobalSystem(Me), C1.Win.C1FlexGrid.C1FlexGrid)
        ' Spans row 0, column 1 to the last cell of the current grid, so styles left from an
        ' earlier run are cleared before the grid is resized.
        rng = GetGridCellRange(grid, 0, 1, GetRowCount(GetGridRows(grid)) - 1, GetColumnCount(GetGridCols(grid)) - 1)
        rng.Clear(C1.Win.C1FlexGrid.ClearFlags.Style)
        ' Layout: column 0 holds row labels, and columns 1 to ColumnCount hold the samples. Row 0
        ' is the header, rows 1 to CurrentIndex hold the values, row CurrentIndex+1 holds the mean
        ' and row CurrentIndex+2 holds the range.
        SetColumnCollectionCount(GetGridCols(GetGlobalSystem(Me)), ColumnCount + 2)
        SetRowCollectionCount(GetGridRows(GetGlobalSystem(Me)), CurrentIndex + 3)
        SetGridCellValue(GetGlobalSystem(Me), 0, 0, "")

        ' Labels each value row with its number, formatted with resource 2254, between two
        ' resource strings.
        For l = 1 To CurrentIndex
            SetGridCellValue(GetGlobalSystem(Me), l, 0, ConcatStrings(GetResourceObject(258630), FormatValue(l, GetResourceObject(2254)), GetResourceObject(5740)))
        Next

        SetGridCellValue(GetGlobalSystem(Me), CurrentIndex + 1, 0, GetResourceObject(258642))
        SetGridCellValue(GetGlobalSystem(Me), CurrentIndex + 2, 0, GetResourceObject(258666))

        For c = 1 To ColumnCount
            SetGridCellValue(GetGlobalSystem(Me), 0, c, ConcatStrings(GetResourceObject(39368), c.ToString()))
            For l = 1 To CurrentIndex
                ' Values are shown as text formatted with resource 109652; the statistics below
                ' read _valueMatrix itself, not the grid text.
                SetGridCellValue(GetGlobalSystem(Me), l, c, _valueMatrix(l, c).ToString(CStr(GetResourceObject(109652))))
            Next
        Next

        grid = Nothing

        ' Per sample, finds min, max and total in one pass. For example, values 4, 7 and 5 give a
        ' total of 16, a mean of 16/3 ≈ 5.33 and a range of 7 − 4 = 3.
        For c = 1 To ColumnCount
            ColumnTotals(c) = 0.0
            _resultValues(c) = 0.0
            ' These start values lie at the ends of the Double range, so the first comparison
            ' replaces them.
            min = Double.MaxValue
            max = Double.MinValue
            For l = 1 To CurrentIndex
                If _valueMatrix(l, c) < min Then
                    min = _valueMatrix(l, c)
                End If
                If _valueMatrix(l, c) > max Then
                    max = _valueMatrix(l, c)
                End If
                ColumnTotals(c) = ColumnTotals(c) + _valueMatrix(l, c)
            Next
            ' Turns the column total into the mean by dividing by the number of values per sample.
            ColumnTotals(c) = ColumnTotals(c) / ToFloatValue(ConvertIntToString(CurrentIndex))
            SetGridCellValue(GetGlobalSystem(Me), CurrentIndex + 1, c, FormatValue(ColumnTotals(c), GetResourceObject(31726)))
            _resultValues(c) = max - min
            SetGridCellValue(GetGlobalSystem(Me), CurrentIndex + 2, c, FormatValue(_resultValues(c), GetResourceObject(31726)))
            ' Each column copies the width of the column to its left, so column 0's width carries
            ' across all sample columns.
            SetColumnWidth(GetColumnAt(GetGridCols(GetGlobalSystem(Me)), c), GetColumnWidth(GetColumnAt(GetGridCols(GetGlobalSystem(Me)), c - 1)))
            SetRowColTextAlign(GetColumnAt(GetGridCols(GetGlobalSystem(Me)), c), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            SetRowColTextAlignFixed(GetColumnAt(GetGridCols(GetGlobalSystem(Me)), c), C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
        Next

        SumOfColumns = 0.0
        TotalRange = 0.0
        ' Averages over the samples. With ranges 3 and 5, TotalRange = 4. If ColumnCount is 0,
        ' both Double divisions give 0/0 = NaN.
        For l = 1 To ColumnCount
            TotalRange += _resultValues(l)
            SumOfColumns += ColumnTotals(l)
        Next
        SumOfColumns /= ColumnCount
        TotalRange /= ColumnCount

        ' Colors the whole header row, including column 0, which the earlier style clear does not
        ' cover.
        rng = GetGridCellRange(GetGlobalSystem(Me), 0, 0, 0, GetColumnCount(GetGridCols(GetGlobalSystem(Me))) - 1)
        SetCellBackColor(rng.StyleNew, Helpers.FlexGridHelpers.AccentColor)
        SetCellForeColor(rng.StyleNew, GetBlueColor())
        ApplyGridLayout(Nothing, Nothing)

        ' Cuts the list back to its first row, so summary lines from a previous run are removed
        ' before new ones are added.
        SetRowCollectionCount(GetGridRows(GetFirstList(Me)), 1)
        ' The summary lines show the sample count, the mean of means and the mean range, formatted
        ' with resource 6982.
        AddGridItem(GetFirstList(Me), ConcatStrings(ToStr(ColumnCount), GetResourceObject(258702)))
        AddGridItem(GetFirstList(Me), ConcatStrings(GetResourceObject(258732), FormatValue(SumOfColumns, GetResourceObject(6982))))
        AddGridItem(GetFirstList(Me), ConcatStrings(GetResourceObject(258774), FormatValue(TotalRange, GetResourceObject(6982))))

        ' When the menu item is checked, the limits are centered on SumOfColumns: mean ±
        ' ItemsA(CurrentIndex) × TotalRange. With a mean of 10, a factor of 0.5 and TotalRange 4,
        ' ResultB = 12 and ResultA = 8.
        If IsMenuItemChecked(GetXMapMenuItem(Me)) Then
            ResultB = ToDoubleValue(AddObjects(SumOfColumns, MultiplyObjects(ItemsA(CurrentIndex), TotalRange)))
            AddGridItem(GetFirstList(Me), GetResourceObject(258820))
            ' Writes the calculation as text: the mean, an operator resource, the factor, another
            ' resource, the mean range, then the result.
            AddGridItem(GetFirstList(Me), ConcatStringArray(New String() {CStr(FormatValue(SumOfColumns, GetResourceObject(6982))), CStr(GetResourceObject(50796)), CStr(FormatValue(CopyObjectValue(ItemsA(CurrentIndex)), GetResourceObject(31726))), CStr(GetResourceObject(5354)), CStr(FormatValue(TotalRange, GetResourceObject(6982))), CStr(GetResourceObject(19244)), CStr(FormatValue(ResultB, GetResourceObject(6982)))}))
            ResultA = ToDoubleValue(SubtractObjects(SumOfColumns, MultiplyObjects(ItemsA(CurrentIndex), TotalRange)))
            AddGridItem(GetFirstList(Me), GetResourceObject(258866))
            AddGridItem(GetFirstList(Me), ConcatStringArray(New String() {CStr(FormatValue(SumOfColumns, GetResourceObject(6982))), CStr(GetResourceObject(33012)), CStr(FormatValue(CopyObjectValue(ItemsA(CurrentIndex)), GetResourceObject(31726))), CStr(GetResourceObject(5354)), CStr(FormatValue(TotalRange, GetResourceObject(6982))), CStr(GetResourceObject(19244)), CStr(FormatValue(ResultA, GetResourceObject(6982)))}))
        Else
            ' Otherwise both limits scale only TotalRange, by ItemsB and ItemsC at CurrentIndex;
            ' SumOfColumns is not used. With TotalRange 4 and a factor of 2, ResultB = 8.
            ResultB = ToDoubleValue(MultiplyObjects(ItemsB(CurrentIndex), TotalRange))
            AddGridItem(GetFirstList(Me), GetResourceObject(258820))
            AddGridItem(GetFirstList(Me), ConcatStringArray(New String() {CStr(FormatValue(CopyObjectValue(ItemsB(CurrentIndex)), GetResourceObject(31726))), CStr(GetResourceObject(5354)), CStr(FormatValue(TotalRange, GetResourceObject(6982))), CStr(GetResourceObject(19244)), CStr(FormatValue(ResultB, GetResourceObject(6982)))}))
            ResultA = ToDoubleValue(MultiplyObjects(ItemsC(CurrentIndex), TotalRange))
            AddGridItem(GetFirstList(Me), GetResourceObject(258866))
            AddGridItem(GetFirstList(Me), ConcatStringArray(New String() {CStr(FormatValue(CopyObjectValue(ItemsC(CurrentIndex)), GetResourceObject(31726))), CStr(GetResourceObject(5354)), CStr(FormatValue(TotalRange, GetResourceObject(6982))), CStr(GetResourceObject(19244)), CStr(FormatValue(ResultA, GetResourceObject(6982)))}))
        End If
    End Sub

    'Hilfe anzeigen
    Private Sub HandleHelpClick(sender As Object, e As EventArgs)
        ' Passes the help click on to HilfeAufrufen; it has no logic of its own.
        HilfeAufrufen()
    End Sub

    ''' <summary>
    ''' DirectCast throws InvalidCastException if target does not implement IDisposable; a Nothing
    ''' target casts to Nothing, and the Dispose call then throws NullReferenceException.
    ''' </summary>
    Friend Shared Sub DisposeObject(target As Object)
        DirectCast(target, IDisposable).Dispose()
    End Sub

    ''' <summary>
    ''' Calls the form's own Dispose overload with the given flag; owner must be a prozkon, or the
    ''' cast throws.
    ''' </summary>
    Friend Shared Sub DisposeForm(owner As Object, disposing As Boolean)
        DirectCast(owner, prozkon).Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Like each setter below: owner must be a prozkon and value the named control type, or
    ''' DirectCast throws InvalidCastException. A Nothing value is stored as Nothing.
    ''' </summary>
    Friend Shared Sub AssignMenuStrip(owner As Object, value As Object)
        DirectCast(owner, prozkon).MenuStrip1 = DirectCast(value, System.Windows.Forms.MenuStrip)
    End Sub

    Friend Shared Sub AssignFileMenuItem(owner As Object, value As Object)
        DirectCast(owner, prozkon).DateiToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignOpenMenuItem(owner As Object, value As Object)
        DirectCast(owner, prozkon).ÖffnenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignSaveMenuItem(owner As Object, value As Object)
        DirectCast(owner, prozkon).SpeichernToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignViewMenuItem(owner As Object, value As Object)
        DirectCast(owner, prozkon).AnsichtToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignXMapMenuItem(owner As Object, value As Object)
        DirectCast(owner, prozkon).XKarteToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignRMapMenuItem(owner As Object, value As Object)
        DirectCast(owner, prozkon).RKarteToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignExitMenuItem(owner As Object, value As Object)
        DirectCast(owner, prozkon).EndeToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    ''' <summary>
    ''' Unlike the other setters, this passes the provider to SetErrorProvider1 instead of assigning
    ''' a field directly.
    ''' </summary>
    Friend Shared Sub ApplyErrorProvider(owner As Object, value As Object)
        DirectCast(owner, prozkon).SetErrorProvider1(DirectCast(value, System.Windows.Forms.ErrorProvider))
    End Sub

    Friend Shared Sub AssignSizer(owner As Object, value As Object)
        DirectCast(owner, prozkon).C1Sizer1 = DirectCast(value, C1.Win.C1Sizer.C1Sizer)
    End Sub

    Friend Shared Sub AssignChart(owner As Object, value As Object)
        DirectCast(owner, prozkon).FlexChart1 = DirectCast(value, C1.Win.Chart.FlexChart)
    End Sub

    Friend Shared Sub AssignList2Grid(owner As Object, value As Object)
        DirectCast(owner, prozkon).list2 = DirectCast(value, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub AssignList1Grid(owner As Object, value As Object)
        DirectCast(owner, prozkon).list1 = DirectCast(value, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub AssignGlsysGrid(owner As Object, value As Object)
        DirectCast(owner, prozkon).glsys = DirectCast(value, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub AssignTableLayoutPanel(owner As Object, value As Object)
        DirectCast(owner, prozkon).TableLayoutPanel1 = DirectCast(value, System.Windows.Forms.TableLayoutPanel)
    End Sub

    Friend Shared Sub AssignButton2(owner As Object, value As Object)
        DirectCast(owner, prozkon).Button2 = DirectCast(value, System.Windows.Forms.Button)
    End Sub

    Friend Shared Sub AssignSampleSizeLabel(owner As Object, value As Object)
        DirectCast(owner, prozkon).lblStichprobenumfang = DirectCast(value, System.Windows.Forms.Label)
    End Sub

    Friend Shared Sub AssignNPBox(owner As Object, value As Object)
        DirectCast(owner, prozkon).NPBox = DirectCast(value, System.Windows.Forms.TextBox)
    End Sub

    Friend Shared Sub AssignButton1(owner As Object, value As Object)
        DirectCast(owner, prozkon).Button1 = DirectCast(value, System.Windows.Forms.Button)
    End Sub

    Friend Shared Sub AssignContextMenuStrip2(owner As Object, value As Object)
        DirectCast(owner, prozkon).ContextMenuStrip2 = DirectCast(value, System.Windows.Forms.ContextMenuStrip)
    End Sub

    Friend Shared Sub AssignImageSaveMenuItem(owner As Object, value As Object)
        DirectCast(owner, prozkon).BildSpeichernToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignImageCopyMenuItem(owner As Object, value As Object)
        DirectCast(owner, prozkon).BildKopierenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignImagePrintMenuItem(owner As Object, value As Object)
        DirectCast(owner, prozkon).BildDruckenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignContextMenuStrip1(owner As Object, value As Object)
        DirectCast(owner, prozkon).ContextMenuStrip1 = DirectCast(value, System.Windows.Forms.ContextMenuStrip)
    End Sub

    Friend Shared Sub AssignCopyMenuItem(owner As Object, value As Object)
        DirectCast(owner, prozkon).KopierenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignTeXClipboardMenuItem(owner As Object, value As Object)
        DirectCast(owner, prozkon).TeXFormatInsClipboardToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignExcelSaveMenuItem(owner As Object, value As Object)
        DirectCast(owner, prozkon).ExcelDateiSpeichernToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignPrintMenuItem(owner As Object, value As Object)
        DirectCast(owner, prozkon).DruckenToolStripMenuItem = DirectCast(value, System.Windows.Forms.ToolStripMenuItem)
    End Sub

End Class
End Namespace
