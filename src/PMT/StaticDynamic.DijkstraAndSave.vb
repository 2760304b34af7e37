' Form code that keeps per-period base values, scaled values and row counts in sync with a grid,
' finds shortest paths over a cost matrix, and writes the period data to a file. The factor box
' and grid edits both derive _scaledValues from _baseValues times _minimumStock and mirror the
' result into grid column 2. Dijkstra fills _distances and _markerIndices for nodes 1 to
' _periodCount + 1 from _costMatrix. The save menu asks for a path and passes it to SaveXMLFile,
' which writes header values and then one block per period.
Imports Lassalle.Flow
Imports Lassalle.PrnFlow
Imports C1.Win.C1FlexGrid
Imports System.Math
Imports System.ComponentModel
Namespace PMT
Partial Public Class StaticDynamic
    Inherits System.Windows.Forms.Form


    Private Sub RecalculateScaledValues(sender As Object, e As EventArgs) Handles CVBox.Leave
        Dim n As Integer
        ' Val yields 0 for text that is not numeric, so a zero or negative factor leaves the
        ' scaled column as it was.
        _minimumStock = CSng(Val(CvBox.Text))
        Try
            If _minimumStock > 0.0F Then
                For n = 1 To _periodCount
                    _scaledValues(n) = _baseValues(n) * _minimumStock
                    GrdBeg.SetData(n, 2, Format(_scaledValues(n), ""))
                Next
            End If
        Catch ex As Exception
        End Try


    End Sub

    Private Sub ValidateGridEdit(sender As Object, e As ValidateEditEventArgs) Handles GridThree.ValidateEdit

        Dim r As C1.Win.C1FlexGrid.CellRange
        Dim Value As Single
        Dim Coltyp As Integer

        ' Only data rows 1 to _periodCount and non-header columns are validated; other cells pass
        ' unchecked.
        If Not (e.Col > 0 And e.Row > 0 And e.Row <= _periodCount) Then
            Exit Sub
        End If

        ' Input that is not numeric, or is negative, jumps to the error label, which cancels the
        ' edit.
        If Not IsNumeric(GrdBeg.Editor.Text) Then GoTo tastfehler
        Value = CSng(GrdBeg.Editor.Text)
        If Not (Value >= 0.0F) Then GoTo tastfehler

        Coltyp = e.Col

        Select Case Coltyp
            ' Column 1 sets the base value and recomputes the scaled value when a positive factor
            ' is set: base 4 with factor 2.5 shows 10 in column 2.
            Case 1
                _baseValues(e.Row) = Value
                If _minimumStock > 0.0F Then
                    _scaledValues(e.Row) = Value * _minimumStock
                    GrdBeg.SetData(e.Row, 2, Format(_scaledValues(e.Row), ""))
                End If
            Case 2
                _scaledValues(e.Row) = Value
                ' A scaled value typed directly no longer follows the factor, so the factor box is
                ' cleared.
                CvBox.Text = ""
            Case 6

                ' A positive entry sets the row count in column 3 to 1. Zero sets it to 0 and
                ' empties column 6 with a white background.
                If Value > 0.0F Then
                    _rowCounts(e.Row) = 1
                    GrdBeg.SetData(e.Row, 3, Format(1, ""))

                Else
                    _rowCounts(e.Row) = 0
                    GrdBeg.SetData(e.Row, 3, Format(0, ""))
                    GrdBeg.SetData(e.Row, 6, "")
                    r = GrdBeg.GetCellRange(e.Row, 6, e.Row, 6)
                    r.StyleNew.BackColor = Color.White

                End If

            Case 3
                ' Any positive entry is clamped to 1 in both the editor and _rowCounts, so the
                ' count stays 0 or 1.
                If Value > 0.0F Then

                    Value = 1
                    GrdBeg.Editor.Text = CStr(1)

                End If
                _rowCounts(e.Row) = CInt(Value)
        End Select

        Exit Sub

tastfehler:
        MsgBox("", vbCritical, Me.Text)
        GrdBeg.Editor.Text = ""
        ' Cancelling the edit keeps the cell's previous value.
        e.Cancel = True
        'Setzt den alten Wert ein

    End Sub

    Public Sub Dijkstra(start As Integer)
        ' Indices run 0 to 21, so nodeCount, which is _periodCount + 1, must not exceed 21.
        Dim queued(21) As Integer
        Dim done(21) As Integer
        Dim node As Integer
        Dim neighbor As Integer
        Dim current As Integer
        Dim nodeCount As Integer
        Dim found As Integer
        Dim minDistance As Single

        nodeCount = _periodCount + 1
        For node = 1 To nodeCount
            queued(node) = 0
            ' 100000000 serves as an unreachable distance, and a marker of 0 means no predecessor.
            _distances(node) = 100000000.0F
            _markerIndices(node) = 0
            done(node) = 0
        Next
        ' A node is marked as queued by storing its own index, so any value above 0 means it is
        ' pending.
        queued(start) = start
        _distances(start) = 0.0F

        Do
            For node = 1 To nodeCount
                If queued(node) > 0 Then
                    found = 1
                    Exit For
                Else
                    found = 0
                End If
            Next
            If found = 0 Then Exit Do

            minDistance = 100000000.0F
            ' Picks the pending node with the smallest tentative distance.
            For node = 1 To nodeCount
                If queued(node) > 0 Then
                    If _distances(node) < minDistance Then
                        minDistance = _distances(node)
                        current = node
                    End If
                End If
            Next
            done(current) = 1

            For neighbor = 1 To nodeCount
                ' Only positive costs count as edges. If the current node's distance is 3, the
                ' cost to node 5 is 2 and node 5's distance is 10, node 5 becomes 5 with the
                ' current node as its predecessor and is queued again.
                If _costMatrix(current, neighbor) > 0.0F Then
                    If _distances(neighbor) > _distances(current) + _costMatrix(current, neighbor) Then
                        _distances(neighbor) = _distances(current) + _costMatrix(current, neighbor)
                        _markerIndices(neighbor) = current
                        queued(neighbor) = neighbor
                    End If
                End If
            Next
            queued(current) = 0
        Loop
    End Sub

    Private Sub OnSaveClick(sender As Object, e As EventArgs) Handles SpeichernToolStripMenuItem.Click

        Dim dlg As New SaveFileDialog()
        Dim DateiPfadname As String = ""
        With dlg
            .InitialDirectory = ""
            .Filter = "BRIMEVEL-XML-Dateien (*.xml)|*.xml"
            .Title = Localization.SharedState.XmlFilter
            If _defaultFileName = "" Then
                .FileName = ""
            Else
                .FileName = _defaultFileName
            End If
            .FilterIndex = 1
            .RestoreDirectory = True
        End With

        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            DateiPfadname = dlg.FileName
            SaveXMLFile(DateiPfadname)
        End If
    End Sub

    Public Sub SaveXMLFile(ByVal PfadDateiName As String)
        Dim node As String
        Dim zähler As Integer
        Dim fNummer As Integer

        Space(1024)
        ' FreeFile returns an unused number for the FileOpen and PrintLine calls.
        fNummer = FreeFile()
        ' BetaTarget must hold a number, or CSng throws before the file is opened.
        _firstValue = CSng(BetaTarget.Text)
        ' Output mode creates the file or truncates an existing one.
        FileOpen(fNummer, PfadDateiName, OpenMode.Output)
        Try

        node = LTrim("")
        PrintLine(fNummer, node)
        PrintLine(fNummer, "")
        PrintLine(fNummer, "")
        PrintLine(fNummer, "")

        ' The header holds the period count, then the maximum stock, the average and the first
        ' value, one per line.
        node = LTrim("             <DE_Bauw>" & Format(_periodCount, "") & "</DE_Bauw>")
        PrintLine(fNummer, node)
        node = LTrim("" & Format(_maximumStock, "") & "")
        PrintLine(fNummer, node)
        node = LTrim("" & Format(_averageValue, "") & "")
        PrintLine(fNummer, node)
        node = LTrim("" & Format(_firstValue, "") & "")
        PrintLine(fNummer, node)
        PrintLine(fNummer, "")

        ' Each period writes its index, base value, scaled value and row count.
        For zähler = 1 To _periodCount
            PrintLine(fNummer, "")
            PrintLine(fNummer, "" & Format(zähler, "") & "")
            PrintLine(fNummer, "" & Format(_baseValues(zähler), "") & "")
            PrintLine(fNummer, "" & Format(_scaledValues(zähler), "") & "")
            PrintLine(fNummer, "" & Format(_rowCounts(zähler), "") & "")
            PrintLine(fNummer, "")
        Next

        PrintLine(fNummer, "")
        PrintLine(fNummer, "")
        node = LTrim("    </root>")
        PrintLine(fNummer, node)
        Finally
        ' Finally closes the file even when a write throws. The exception still propagates, so the
        ' flag below is not reset.
        FileClose(fNummer)
        End Try
        Geometry.UiDefaults.ShowWarnings2 = False
    End Sub

End Class
End Namespace 'PMT
