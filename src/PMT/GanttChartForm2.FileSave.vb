' Saves a planning model to a text file and keeps two pieces of Gantt-view state: a
' manual-selection toggle and font scaling that follows the chart's height. Speichern writes
' sections in a fixed order: a header, counts and three parameters, the cell matrix by column, a
' four-value line per row, then scheduled items only while the Gantt control is visible.
Namespace PMT
Partial Public Class GanttChartForm2
    Inherits Form

#Region "Globale Variablen"

#End Region

    ''' <summary>
    ''' Each click inverts the check mark and _isMinimizing together, keeping them in step.
    ''' </summary>
    Private Sub OnManualSelectionClick(sender As Object, e As EventArgs) Handles _manualProductSelectMenuItem.Click

        If GetMenuItemChecked(GetManualSelectionMenuItem(Me)) Then

            SetMenuItemChecked(GetManualSelectionMenuItem(Me), False)

            _isMinimizing = False

        Else

            SetMenuItemChecked(GetManualSelectionMenuItem(Me), True)

            _isMinimizing = True

        End If

    End Sub

    Private Sub ScaleGanttFontsToHeight(sender As Object, e As EventArgs)

        Dim factor As Double
        Dim newHeight As Double

        newHeight = GetControlHeight(GetGanttControl(Me))

        ' Scaling is skipped while the stored height is zero or negative, which also avoids
        ' dividing by zero; _divisor must be seeded with a positive value before any scaling can
        ' happen.
        If _divisor > 0 Then

            ' The factor is relative to the last height, e.g. growing from 200 to 300 gives 1.5.
            factor = newHeight / _divisor

            Dim gantt As Object = GetGanttControl(Me)
            AdjustGanttFontSizes(gantt, factor)
            RefreshGantt(gantt)

            ' Storing the new height makes the next resize scale from this size rather than the
            ' earlier one.
            _divisor = newHeight

        End If

    End Sub

    Public Sub Speichern(Datei As String)

        Dim F As Object
        Dim i As Integer, j As Integer, k As Integer
        Dim Zeile As String
        Dim m As Single

        m = 7

        F = FreeFile()
        FileOpen(F, Datei, OpenMode.Output)
        ' The Finally block closes the file handle even if a write throws.
        Try

        Print(F, m & ResolveLookupValue(2424))

        Print(F, _rowCount.ToString() & Geometry.UiDefaults.delimiter & _columnCount.ToString() & ResolveLookupValue(2424))

        Print(F, _gamma & ResolveLookupValue(2424))

        Print(F, _delta & ResolveLookupValue(2424))

        Print(F, _epsilon & ResolveLookupValue(2424))

        ' A column line lists every row's value, then the result and parent index, so 3 rows give
        ' five fields.
        For j = 1 To _columnCount

            Zeile = ""

            For i = 1 To _rowCount
                Zeile = Zeile & Format(CellValues(i, j)) & Geometry.UiDefaults.delimiter
            Next i

            Zeile = Zeile & Format(_resultValues(j))
            Zeile = Zeile & Geometry.UiDefaults.delimiter & Format(ParentIndex(j))
            Zeile = Zeile & ResolveLookupValue(2424)

            Print(F, Zeile)

        Next j

        For i = 1 To _rowCount

            Zeile = Format(Column1Values(i)) & Geometry.UiDefaults.delimiter
            Zeile = Zeile & Format(Column2Values(i)) & Geometry.UiDefaults.delimiter
            Zeile = Zeile & Format(Column3Values(i)) & Geometry.UiDefaults.delimiter
            Zeile = Zeile & Format(Column4Values(i)) & ResolveLookupValue(2424)

            Print(F, Zeile)

        Next i

        If GetControlVisible(GetGanttControl(Me)) Then

            Zeile = Position.ToString() & ResolveLookupValue(2424)

            Print(F, Zeile)

            For k = 1 To Position

                ' For an unfixed item, the label is also reset to "0" in memory, not just in the
                ' file.
                If _fixedFlags(k) = 0 Then

                    Zeile = ResolveLookupValue(5336) & Geometry.UiDefaults.delimiter

                    Labels(k) = CStr(0.0)

                Else

                    Zeile = ResolveLookupValue(55072) & Geometry.UiDefaults.delimiter

                End If

                Zeile = Zeile & ItemIndices(k) & Geometry.UiDefaults.delimiter
                Zeile = Zeile & Labels(k) & Geometry.UiDefaults.delimiter
                Zeile = Zeile & ResultCosts(k).ToString(ResolveLookupValue(31726)) & Geometry.UiDefaults.delimiter
                Zeile = Zeile & SubtotalCosts(k).ToString(ResolveLookupValue(31726)) & ResolveLookupValue(2424)

                Print(F, Zeile)

            Next k

        End If

        Finally
        FileClose(F)
        End Try

    End Sub

End Class
End Namespace
