Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart


Namespace PMT
Partial Public Class ZeitReih
    Inherits System.Windows.Forms.Form

#Region "Kopieren und Einfügen aus Excel"

    'Diese Routine wird aufgerufen, wenn der Anwender eine Taste drückt.
    'Je nachdem welche Taste der Anwender drückt, kopiert er Daten oder fügt sie ein
    Private Sub HandleKeyDown(sender As Object, e As KeyEventArgs) Handles Ergeb.KeyDown
        Dim Data As String = String.Empty
        Dim range() As String = Nothing
        Dim flexGrid As C1.Win.C1FlexGrid.C1FlexGrid
        Dim IData As IDataObject
        Dim selected As Boolean
        Dim clipped As Boolean
        Dim sep() As Char
        Dim startcol As Integer
        Dim maxcol As Integer
        Dim counter As Integer
        Dim cpObject As Object

        ' Any key in the header row or outside column 1 empties the clipboard and ends handling,
        ' so copying and pasting work only on value cells.
        If ergeb.Row = 0 Then
            Clipboard.Clear()
            Return
        End If
        If ergeb.Col = 1 Then
            flexGrid = ergeb
        Else
            Clipboard.Clear()
            Return
        End If

        'Wenn Strg+C gedrückt wird, soll der ausgewählte Bereich kopiert werden
        If e.KeyCode = Keys.C And e.Modifiers = Keys.Control Then
            selected = True
        End If
        ' Ctrl+X copies just like Ctrl+C, and no cells are cleared here.
        If e.KeyCode = Keys.X And e.Modifiers = Keys.Control Then
            selected = True
        End If
        'Wenn Strg+Insert gedrückt wird, sollen die Daten kopiert werden
        If e.KeyCode = Keys.Insert And e.Modifiers = Keys.Control Then
            selected = True
        End If
        'Wenn Strg+v gedrückt wird, sollen die Daten einfügt werden
        If e.KeyCode = Keys.V And e.Modifiers = Keys.Control Then
            clipped = True
        End If
        If e.KeyCode = Keys.Insert And e.Modifiers = Keys.Shift Then
            clipped = True
        End If

        If selected Then
            Clipboard.Clear()
            Clipboard.SetText(flexGrid.Clip)
        ElseIf clipped Then
            'Daten vom Clipboard in den selektierten Bereich einfügen
            IData = Clipboard.GetDataObject()
            If IData.GetDataPresent(DataFormats.Text) Then
                Data = IData.GetData(DataFormats.Text)
                sep = New Char() {";"c}
                ' Line breaks are dropped rather than split on, so only semicolons separate
                ' values: "4;5;" followed by a line break and "6" gives 4, 5 and 6. Empty entries
                ' from ";;" are skipped.
                Data = Data.Replace(Environment.NewLine, "")
                range = Data.Split(sep, StringSplitOptions.RemoveEmptyEntries)
            End If
            ' If the clipboard holds no text, range stays Nothing and GetLength throws, so the
            ' empty Catch ends the paste with nothing written. Errors from ReadInputData are
            ' swallowed the same way.
            Try
                Dim rangeLength As Integer = range.GetLength(0)
                ' startcol is the grid row where pasting begins.
                startcol = ergeb.Row
                'Überprüfen, ob beim Einfügen die maximale Zahl der Zeilen überschritten wird
                maxcol = startcol + rangeLength - 1
                'Überprüfen, ob die Zahl der Zeilen erweitert werden muss und dementsprechend erweitern
                If maxcol >= ergeb.Rows.Count Then
                    ' The grid only grows here, so a shorter paste leaves later rows and the
                    ' period count unchanged.
                    ergeb.Rows.Count = maxcol + 1
                    ' Row 0 is the header, so the last row index equals the number of periods. For
                    ' example, the cursor in row 3 with 5 values writes rows 3 to 7, so a shorter
                    ' grid gets 8 rows and a period count of 7.
                    PointCount = maxcol
                    NPBox.Text = PointCount.ToString
                End If
                For counter = 0 To rangeLength - 1
                    Data = range(counter)
                    cpObject = Data
                    ergeb(startcol + counter, 1) = cpObject
                    ' Column 0 gets the row number as its period label.
                    ergeb(startcol + counter, 0) = (startcol + counter).ToString
                Next
                ' The grid is read again so the pasted values take effect.
                ReadInputData()
            Catch ex As Exception
            End Try
        End If
        flexGrid = Nothing
    End Sub

#End Region

    Private Sub HelpMenuClick(sender As Object, e As EventArgs)
        HilfeAufrufen()
    End Sub

End Class
End Namespace
