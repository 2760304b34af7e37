' Fills a grid of up to ten columns of statistics text boxes on this form, based on a count typed
' into an input box. The count sets the column total of the first table layout panel. Each column
' from ten down to two is then either shown and filled or hidden, while column one is always
' filled. Each column has three boxes, one per row, filled from the same index of three parallel
' arrays: arrival rates, column ratios and bucket hits. All of them are formatted with the same
' lookup entry, and the pass ends by relabelling a button, clearing the row selection and
' disabling one cell control in a second table.
Namespace PMT
Partial Public Class FMSStat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the visible grid from the current count. The three arrays must already hold values
    ''' at indices 1 up to the count, because only those slots are read; index 0 is never used here.
    ''' </summary>
    Private Sub ApplyLayoutState()
        ' Reused for each of the thirty boxes in turn, so it only ever holds the box being set up
        ' at that moment.
        Dim textBox As Object

        ' The parsed count is stored in the shared field, so later reads of _currentIndex see the
        ' number used for this layout. With a count of 4, columns 1 to 4 are shown and 5 to 10
        ' hidden. With 0 or a negative value only column 1 remains. With more than 10, all ten
        ' columns show and there are no further boxes to fill.
        _currentIndex = ParseStringToInt(ReadTextBoxText(GetNPbox(Me)))
        ' One fixed width applied to every visible box, whatever the column count.
        Dim columnWidth As Integer = 57
        ' The panel column total is set from the raw count before any box is touched, so it is not
        ' limited to the range 1 to 10 that the boxes cover.
        SetColumnCount(GetTableLayoutPanel1(Me), _currentIndex)

        ' Each column has its own separate test rather than a nested chain, so every column from
        ' 10 down to 2 is decided only by comparing its own number with the count.
        If _currentIndex >= 10 Then
            textBox = GetTextBox10(Me)
            SetControlVisible(textBox, True)
            ' The top row box shows the arrival rate at the column's index, formatted with the
            ' same lookup entry used for every box in the grid.
            WriteTextBoxText(textBox, FormatValueText(_arrivalRates(10), GetLookupEntry(2440)))
            SetControlWidth(textBox, columnWidth)
            ' The anchor is read from the form and cast to AnchorStyles for each box, so all
            ' thirty boxes share one anchoring setting.
            SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))

            textBox = GetTextBox20(Me)
            SetControlVisible(textBox, True)
            ' Only the middle row is explicitly enabled when shown, so a ratio box that was
            ' disabled becomes usable again; the top and bottom rows keep whatever enabled state
            ' they already had.
            SetControlEnabled(textBox, True)
            ' Middle row takes the column ratio at the same index as the arrival rate above it.
            WriteTextBoxText(textBox, FormatValueText(_columnRatios(10), GetLookupEntry(2440)))
            SetControlWidth(textBox, columnWidth)
            SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))

            textBox = GetTextBox30(Me)
            SetControlVisible(textBox, True)
            ' The bottom row shows the bucket hit value for the same index, completing the three
            ' rows of column 10.
            WriteTextBoxText(textBox, FormatValueText(_bucketHits(10), GetLookupEntry(2440)))
            SetControlWidth(textBox, columnWidth)
            SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))
        Else
            ' Hiding leaves the text, width and anchor of these boxes as they were; they are
            ' rewritten only when a later count reaches this column again.
            SetControlVisible(GetTextBox10(Me), False)
            SetControlVisible(GetTextBox20(Me), False)
            SetControlVisible(GetTextBox30(Me), False)
        End If

        ' Same pattern for column 9: index 9 of each array goes to boxes 9, 19 and 29, one per
        ' row.
        If _currentIndex >= 9 Then
            textBox = GetTextBox9(Me)
            SetControlVisible(textBox, True)
            WriteTextBoxText(textBox, FormatValueText(_arrivalRates(9), GetLookupEntry(2440)))
            SetControlWidth(textBox, columnWidth)
            SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))

            textBox = GetTextBox19(Me)
            SetControlVisible(textBox, True)
            SetControlEnabled(textBox, True)
            WriteTextBoxText(textBox, FormatValueText(_columnRatios(9), GetLookupEntry(2440)))
            SetControlWidth(textBox, columnWidth)
            SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))

            textBox = GetTextBox29(Me)
            SetControlVisible(textBox, True)
            WriteTextBoxText(textBox, FormatValueText(_bucketHits(9), GetLookupEntry(2440)))
            SetControlWidth(textBox, columnWidth)
            SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))
        Else
            SetControlVisible(GetTextBox9(Me), False)
            SetControlVisible(GetTextBox19(Me), False)
            SetControlVisible(GetTextBox29(Me), False)
        End If

        ' Box numbers follow the column number plus 0, 10 and 20 for the three rows, so column 8
        ' uses boxes 8, 18 and 28 and array index 8.
        If _currentIndex >= 8 Then
            textBox = GetTextBox8(Me)
            SetControlVisible(textBox, True)
            WriteTextBoxText(textBox, FormatValueText(_arrivalRates(8), GetLookupEntry(2440)))
            SetControlWidth(textBox, columnWidth)
            SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))

            textBox = GetTextBox18(Me)
            SetControlVisible(textBox, True)
            SetControlEnabled(textBox, True)
            WriteTextBoxText(textBox, FormatValueText(_columnRatios(8), GetLookupEntry(2440)))
            SetControlWidth(textBox, columnWidth)
            SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))

            textBox = GetTextBox28(Me)
            SetControlVisible(textBox, True)
            WriteTextBoxText(textBox, FormatValueText(_bucketHits(8), GetLookupEntry(2440)))
            SetControlWidth(textBox, columnWidth)
            SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))
        Else
            SetControlVisible(GetTextBox8(Me), False)
            SetControlVisible(GetTextBox18(Me), False)
            SetControlVisible(GetTextBox28(Me), False)
        End If

        If _currentIndex >= 7 Then
            textBox = GetTextBox7(Me)
            SetControlVisible(textBox, True)
            WriteTextBoxText(textBox, FormatValueText(_arrivalRates(7), GetLookupEntry(2440)))
            SetControlWidth(textBox, columnWidth)
            SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))

            textBox = GetTextBox17(Me)
            SetControlVisible(textBox, True)
            SetControlEnabled(textBox, True)
            WriteTextBoxText(textBox, FormatValueText(_columnRatios(7), GetLookupEntry(2440)))
            SetControlWidth(textBox, columnWidth)
            SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))

            textBox = GetTextBox27(Me)
            SetControlVisible(textBox, True)
            WriteTextBoxText(textBox, FormatValueText(_bucketHits(7), GetLookupEntry(2440)))
            SetControlWidth(textBox, columnWidth)
            SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))
        Else
            SetControlVisible(GetTextBox7(Me), False)
            SetControlVisible(GetTextBox17(Me), False)
            SetControlVisible(GetTextBox27(Me), False)
        End If

        ' With a count of 6, this is the highest column that passes its test; the blocks for 7 to
        ' 10 above have already hidden their boxes.
        If _currentIndex >= 6 Then
            textBox = GetTextBox6(Me)
            SetControlVisible(textBox, True)
            WriteTextBoxText(textBox, FormatValueText(_arrivalRates(6), GetLookupEntry(2440)))
            SetControlWidth(textBox, columnWidth)
            SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))

            textBox = GetTextBox16(Me)
            SetControlVisible(textBox, True)
            SetControlEnabled(textBox, True)
            WriteTextBoxText(textBox, FormatValueText(_columnRatios(6), GetLookupEntry(2440)))
            SetControlWidth(textBox, columnWidth)
            SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))

            textBox = GetTextBox26(Me)
            SetControlVisible(textBox, True)
            WriteTextBoxText(textBox, FormatValueText(_bucketHits(6), GetLookupEntry(2440)))
            SetControlWidth(textBox, columnWidth)
            SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))
        Else
            SetControlVisible(GetTextBox6(Me), False)
            SetControlVisible(GetTextBox16(Me), False)
            SetControlVisible(GetTextBox26(Me), False)
        End If

        ' A count of 5 makes this the last column shown; every column below it passes as well,
        ' because each test is a plain lower bound.
        If _currentIndex >= 5 Then
            textBox = GetTextBox5(Me)
            SetControlVisible(textBox, True)
            WriteTextBoxText(textBox, FormatValueText(_arrivalRates(5), GetLookupEntry(2440)))
            SetControlWidth(textBox, columnWidth)
            SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))

            textBox = GetTextBox15(Me)
            SetControlVisible(textBox, True)
            SetControlEnabled(textBox, True)
            WriteTextBoxText(textBox, FormatValueText(_columnRatios(5), GetLookupEntry(2440)))
            SetControlWidth(textBox, columnWidth)
            SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))

            textBox = GetTextBox25(Me)
            SetControlVisible(textBox, True)
            WriteTextBoxText(textBox, FormatValueText(_bucketHits(5), GetLookupEntry(2440)))
            SetControlWidth(textBox, columnWidth)
            SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))
        Else
            SetControlVisible(GetTextBox5(Me), False)
            SetControlVisible(GetTextBox15(Me), False)
            SetControlVisible(GetTextBox25(Me), False)
        End If

        If _currentIndex >= 4 Then
            textBox = GetTextBox4(Me)
            SetControlVisible(textBox, True)
            WriteTextBoxText(textBox, FormatValueText(_arrivalRates(4), GetLookupEntry(2440)))
            SetControlWidth(textBox, columnWidth)
            SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))

            textBox = GetTextBox14(Me)
            SetControlVisible(textBox, True)
            SetControlEnabled(textBox, True)
            WriteTextBoxText(textBox, FormatValueText(_columnRatios(4), GetLookupEntry(2440)))
            SetControlWidth(textBox, columnWidth)
            SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))

            textBox = GetTextBox24(Me)
            SetControlVisible(textBox, True)
            WriteTextBoxText(textBox, FormatValueText(_bucketHits(4), GetLookupEntry(2440)))
            SetControlWidth(textBox, columnWidth)
            SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))
        Else
            SetControlVisible(GetTextBox4(Me), False)
            SetControlVisible(GetTextBox14(Me), False)
            SetControlVisible(GetTextBox24(Me), False)
        End If

        ' Column 3 keeps the same three-row layout; a count of 2 fails here and hides boxes 3, 13
        ' and 23.
        If _currentIndex >= 3 Then
            textBox = GetTextBox3(Me)
            SetControlVisible(textBox, True)
            WriteTextBoxText(textBox, FormatValueText(_arrivalRates(3), GetLookupEntry(2440)))
            SetControlWidth(textBox, columnWidth)
            SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))

            textBox = GetTextBox13(Me)
            SetControlVisible(textBox, True)
            SetControlEnabled(textBox, True)
            WriteTextBoxText(textBox, FormatValueText(_columnRatios(3), GetLookupEntry(2440)))
            SetControlWidth(textBox, columnWidth)
            SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))

            textBox = GetTextBox23(Me)
            SetControlVisible(textBox, True)
            WriteTextBoxText(textBox, FormatValueText(_bucketHits(3), GetLookupEntry(2440)))
            SetControlWidth(textBox, columnWidth)
            SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))
        Else
            SetControlVisible(GetTextBox3(Me), False)
            SetControlVisible(GetTextBox13(Me), False)
            SetControlVisible(GetTextBox23(Me), False)
        End If

        ' Column 1 has no threshold test and is shown for every count. Columns 2 to 10 are hidden
        ' when the count is below their column number.
        If _currentIndex >= 2 Then
            textBox = GetTextBox2(Me)
            SetControlVisible(textBox, True)
            WriteTextBoxText(textBox, FormatValueText(_arrivalRates(2), GetLookupEntry(2440)))
            SetControlWidth(textBox, columnWidth)
            SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))

            textBox = GetTextBox12(Me)
            SetControlVisible(textBox, True)
            SetControlEnabled(textBox, True)
            WriteTextBoxText(textBox, FormatValueText(_columnRatios(2), GetLookupEntry(2440)))
            SetControlWidth(textBox, columnWidth)
            SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))

            textBox = GetTextBox22(Me)
            SetControlVisible(textBox, True)
            WriteTextBoxText(textBox, FormatValueText(_bucketHits(2), GetLookupEntry(2440)))
            SetControlWidth(textBox, columnWidth)
            SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))
        Else
            SetControlVisible(GetTextBox2(Me), False)
            SetControlVisible(GetTextBox12(Me), False)
            SetControlVisible(GetTextBox22(Me), False)
        End If

        ' Index 1 of each array is read on every call, so each array needs a slot at index 1 even
        ' when the count is zero or negative.
        textBox = GetTextBox1(Me)
        SetControlVisible(textBox, True)
        WriteTextBoxText(textBox, FormatValueText(_arrivalRates(1), GetLookupEntry(2440)))
        SetControlWidth(textBox, columnWidth)
        SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))

        textBox = GetTextBox11(Me)
        SetControlVisible(textBox, True)
        ' Like the other middle row boxes, the first ratio box is re-enabled each pass, so it
        ' never stays disabled across layouts.
        SetControlEnabled(textBox, True)
        WriteTextBoxText(textBox, FormatValueText(_columnRatios(1), GetLookupEntry(2440)))
        SetControlWidth(textBox, columnWidth)
        SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))

        textBox = GetTextBox21(Me)
        SetControlVisible(textBox, True)
        WriteTextBoxText(textBox, FormatValueText(_bucketHits(1), GetLookupEntry(2440)))
        SetControlWidth(textBox, columnWidth)
        SetAnchor(textBox, CType(GetBoxAnchor(Me), AnchorStyles))

        ' The button caption is rebuilt on every layout pass by joining a lookup entry with a
        ' resource string.
        SetButtonText(GetButton1(Me), JoinTwoStrings(GetLookupEntry(5418), ResourceKeys.CellText.XRfBuxOOhxQ))
        ' -1 marks that no row is chosen, so a selection made under the previous column count does
        ' not carry over.
        _selectedRow = -1
        ' The control found in the second panel at the cell given by the count and 1 is disabled.
        ' This relies on _currentIndex having been set at the top of this method, so the disabled
        ' cell moves with the count, for example to the cell at 4 and 1 when the count is 4.
        SetControlEnabled(FindTableCellControl(GetTableLayoutPanel2(Me), _currentIndex, 1), False)
    End Sub

End Class
End Namespace
