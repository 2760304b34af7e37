' Fills a two-column grid with one of three built-in example tables and keeps the check marks on
' the three example menu items in step with the table that is loaded. Each example menu handler
' calls LoadExample. LoadExample clears the grid, writes the header and data rows, sets
' PeriodCount and the text box, then ticks the matching menu item through CheckAktualisieren. It
' then cuts List1 to one row, relabels Button1, resets _selectedIndex, and calls Summeausgeben and
' RefreshGrid so the shown results follow the new data. Two other handlers keep their pair of menu
' items mutually exclusive and rerun CalculateShortages.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class EFDiskr
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Loads example a, which is 1, 2 or 3. Any other value clears the grid and writes only the
        ''' header row, leaves PeriodCount and the text box as they were, and still runs every reset
        ''' at the end.
        ''' </summary>
        Private Sub LoadExample(ByVal a As Integer)
            ' Clearing content first stops rows from a longer earlier example from surviving under
            ' a shorter one. For example, rows 6 to 9 of example 1 would otherwise remain after
            ' example 3 is loaded.
            ClearGrid(GetFgProb(Me), ClearFlags.Content)
            SetCellValue(GetFgProb(Me), 0, 0, LookupResource(56248))
            SetCellValue(GetFgProb(Me), 0, 1, LookupResource(42400))
            ' In every branch PeriodCount equals the number of data rows written below the header:
            ' 9, 7 and 5. The second-column values of each example sum to 1; for example 3 that is
            ' 0.14 + 0.54 + 0.27 + 0.04 + 0.01.
            If a = 1 Then
                SetTextBoxText(GetMLControl(Me), LookupResource(42272))
                PeriodCount = 9
                SetCellValue(GetFgProb(Me), 1, 0, LookupResource(2254))
                ' Example 1 formats its values with the format from resource 6982, and its
                ' literals carry up to four decimals. Examples 2 and 3 use the format from
                ' resource 5492.
                SetCellValue(GetFgProb(Me), 1, 1, FormatValue(0.1351, LookupResource(6982)))
                SetCellValue(GetFgProb(Me), 2, 0, LookupResource(28086))
                SetCellValue(GetFgProb(Me), 2, 1, FormatValue(0.2707, LookupResource(6982)))
                SetCellValue(GetFgProb(Me), 3, 0, LookupResource(5342))
                SetCellValue(GetFgProb(Me), 3, 1, FormatValue(0.2708, LookupResource(6982)))
                SetCellValue(GetFgProb(Me), 4, 0, LookupResource(41182))
                SetCellValue(GetFgProb(Me), 4, 1, FormatValue(0.1806, LookupResource(6982)))
                SetCellValue(GetFgProb(Me), 5, 0, LookupResource(5348))
                SetCellValue(GetFgProb(Me), 5, 1, FormatValue(0.0902, LookupResource(6982)))
                SetCellValue(GetFgProb(Me), 6, 0, LookupResource(21934))
                SetCellValue(GetFgProb(Me), 6, 1, FormatValue(0.0361, LookupResource(6982)))
                SetCellValue(GetFgProb(Me), 7, 0, LookupResource(31782))
                SetCellValue(GetFgProb(Me), 7, 1, FormatValue(0.012, LookupResource(6982)))
                SetCellValue(GetFgProb(Me), 8, 0, LookupResource(21928))
                SetCellValue(GetFgProb(Me), 8, 1, FormatValue(0.0034, LookupResource(6982)))
                SetCellValue(GetFgProb(Me), 9, 0, LookupResource(2194))
                SetCellValue(GetFgProb(Me), 9, 1, FormatValue(0.0011, LookupResource(6982)))
            ElseIf a = 2 Then
                SetTextBoxText(GetMLControl(Me), LookupResource(21928))
                PeriodCount = 7
                SetCellValue(GetFgProb(Me), 1, 0, LookupResource(28086))
                SetCellValue(GetFgProb(Me), 1, 1, FormatValue(0.01, LookupResource(5492)))
                SetCellValue(GetFgProb(Me), 2, 0, LookupResource(21934))
                SetCellValue(GetFgProb(Me), 2, 1, FormatValue(0.04, LookupResource(5492)))
                SetCellValue(GetFgProb(Me), 3, 0, LookupResource(21928))
                SetCellValue(GetFgProb(Me), 3, 1, FormatValue(0.11, LookupResource(5492)))
                SetCellValue(GetFgProb(Me), 4, 0, LookupResource(2194))
                SetCellValue(GetFgProb(Me), 4, 1, FormatValue(0.14, LookupResource(5492)))
                SetCellValue(GetFgProb(Me), 5, 0, LookupResource(42278))
                SetCellValue(GetFgProb(Me), 5, 1, FormatValue(0.44, LookupResource(5492)))
                SetCellValue(GetFgProb(Me), 6, 0, LookupResource(42286))
                SetCellValue(GetFgProb(Me), 6, 1, FormatValue(0.16, LookupResource(5492)))
                SetCellValue(GetFgProb(Me), 7, 0, LookupResource(56254))
                SetCellValue(GetFgProb(Me), 7, 1, FormatValue(0.1, LookupResource(5492)))
            ElseIf a = 3 Then
                SetTextBoxText(GetMLControl(Me), LookupResource(21934))
                PeriodCount = 5
                SetCellValue(GetFgProb(Me), 1, 0, LookupResource(2254))
                SetCellValue(GetFgProb(Me), 1, 1, FormatValue(0.14, LookupResource(5492)))
                SetCellValue(GetFgProb(Me), 2, 0, LookupResource(28086))
                SetCellValue(GetFgProb(Me), 2, 1, FormatValue(0.54, LookupResource(5492)))
                SetCellValue(GetFgProb(Me), 3, 0, LookupResource(5348))
                SetCellValue(GetFgProb(Me), 3, 1, FormatValue(0.27, LookupResource(5492)))
                SetCellValue(GetFgProb(Me), 4, 0, LookupResource(21934))
                SetCellValue(GetFgProb(Me), 4, 1, FormatValue(0.04, LookupResource(5492)))
                SetCellValue(GetFgProb(Me), 5, 0, LookupResource(31782))
                SetCellValue(GetFgProb(Me), 5, 1, FormatValue(0.01, LookupResource(5492)))
            End If
            ' Ticks the menu item for the loaded example and unticks the other two. For a value
            ' outside 1 to 3 the ticks stay unchanged.
            CheckAktualisieren(a)
            ' Cuts List1 down to a single row, so rows filled for the previous data do not stay on
            ' screen.
            SetRowCount(GetGridRows(GetList1(Me)), 1)
            SetButtonBaseText(GetButton1Control(Me), ConcatStrings(LookupResource(5418), Resources2.Keys2.CaptionSuffix))
            SetControlEnabled(GetMLControl(Me), True)
            ' _selectedIndex is reset before Summeausgeben and RefreshGrid run, so both see -1
            ' rather than a selection made on the old data.
            _selectedIndex = -1
            Summeausgeben()
            RefreshGrid(Nothing, Nothing)
        End Sub

        ''' <summary>
        ''' Sets the three example menu items so that exactly one is checked when i is 1, 2 or 3.
        ''' Any other value changes nothing.
        ''' </summary>
        Public Sub CheckAktualisieren(ByVal i As Integer)
            Dim selected As Integer = i
            Select Case selected
                Case 1
                    SetToolStripMenuItemChecked(GetBeispiel1MenuItem(Me), True)
                    SetToolStripMenuItemChecked(GetBeispiel2MenuItem(Me), False)
                    SetToolStripMenuItemChecked(GetBeispiel3MenuItem(Me), False)
                Case 2
                    SetToolStripMenuItemChecked(GetBeispiel1MenuItem(Me), False)
                    SetToolStripMenuItemChecked(GetBeispiel2MenuItem(Me), True)
                    SetToolStripMenuItemChecked(GetBeispiel3MenuItem(Me), False)
                Case 3
                    SetToolStripMenuItemChecked(GetBeispiel1MenuItem(Me), False)
                    SetToolStripMenuItemChecked(GetBeispiel2MenuItem(Me), False)
                    SetToolStripMenuItemChecked(GetBeispiel3MenuItem(Me), True)
            End Select
        End Sub

        ''' <summary>
        ''' Checks this item and unchecks FehlmengeEFMenuItem, leaving exactly one of the pair
        ''' checked. CalculateShortages runs only after both ticks are set.
        ''' </summary>
        Private Sub OnReorderPointClick(ByVal a As Object, ByVal b As System.EventArgs) Handles BestellpunktSMenuItem.Click
            SetToolStripMenuItemChecked(GetFehlmengeEFMenuItem(Me), False)
            SetToolStripMenuItemChecked(GetBestellpunktSMenuItem(Me), True)
            CalculateShortages()
        End Sub

        ''' <summary>
        ''' Mirrors OnReorderPointClick with the two ticks swapped, then reruns the same
        ''' CalculateShortages.
        ''' </summary>
        Private Sub OnShortageClick(ByVal a As Object, ByVal b As System.EventArgs) Handles FehlmengeEFMenuItem.Click
            SetToolStripMenuItemChecked(GetFehlmengeEFMenuItem(Me), True)
            SetToolStripMenuItemChecked(GetBestellpunktSMenuItem(Me), False)
            CalculateShortages()
        End Sub

        ''' <summary>
        ''' Each of the three example handlers ignores its sender and event arguments and passes its
        ''' own fixed number to LoadExample.
        ''' </summary>
        Private Sub OnExample1Click(ByVal a As Object, ByVal b As System.EventArgs) Handles Beispiel1MenuItem.Click
            LoadExample(1)
        End Sub

        Private Sub OnExample2Click(ByVal a As Object, ByVal b As System.EventArgs) Handles Beispiel2MenuItem.Click
            LoadExample(2)
        End Sub

        Private Sub OnExample3Click(ByVal a As Object, ByVal b As System.EventArgs) Handles Beispiel3MenuItem.Click
            LoadExample(3)
        End Sub
    End Class
End Namespace
