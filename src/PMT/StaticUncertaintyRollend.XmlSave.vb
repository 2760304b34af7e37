' Saves the form's budget, capacity and cost factor, plus five per-period values, as tagged text
' lines, and reloads such a file through a menu command. SaveXMLFile reads _periodCount and the
' arrays Demand, Deviation, ChangeFlags, Availability and Values from index 1 upward. OnOpenClick
' lets the user pick a file and hands it to OpenXMLFile. Unless LoadFailed is set, it then resizes
' both grids to _periodCount and refills the input grid from the loaded arrays. _exportFilePath is
' shared between the dialog and the window title.
Imports C1.Win.C1FlexGrid
Imports System.Xml.Serialization

Namespace PMT
Partial Public Class StaticUncertaintyRollend
    Inherits System.Windows.Forms.Form



#Region "XML-SAVE"
    ''' <summary>
    ''' Each Print call writes one line through the legacy file-number API. Every array must hold at
    ''' least _periodCount + 1 elements. With _periodCount = 0 the loop is skipped, so only the root
    ''' tags and the three scalar values are written.
    ''' </summary>
    Public Sub SaveXMLFile(PfadDateiName As String)
        Dim i As Integer
        Dim fNr As Integer
        Dim SZeile As String
        Dim maxV As Integer

        fNr = FreeFile()

        ' OpenMode.Output creates or truncates the file. The Finally block releases the file
        ' number even if a Format or Print call throws.
        FileOpen(fNr, PfadDateiName, OpenMode.Output)
        Try

        SZeile = LTrim("<Root>")
        Print(fNr, SZeile)
        Print(fNr, "")
        Print(fNr, "")
        Print(fNr, "")

        SZeile = LTrim("" & Format(_periodCount, "") & "")
        Print(fNr, SZeile)

        SZeile = LTrim("<ProzBereich>" & Chr(34) & Format(Budget, "") & Chr(34) & "</ProzBereich>")
        Print(fNr, SZeile)

        SZeile = LTrim("<AbsBereich>" & Chr(34) & Format(MaxCapacity, "") & Chr(34) & "</AbsBereich>")
        Print(fNr, SZeile)

        SZeile = LTrim("<ZielAbw>" & Chr(34) & Format(CostFactor, "") & Chr(34) & "</ZielAbw>")
        Print(fNr, SZeile)
        Print(fNr, "")

        maxV = _periodCount
        ' Each period gets its own Punkte block holding five values, so periods 1 to 3 produce
        ' three blocks.
        For i = 1 To maxV
            Print(fNr, "")
            Print(fNr, "<Punkte" & Chr(34) & Format(i, "") & Chr(34) & ">")
            Print(fNr, "<ProzUns>" & Chr(34) & Format(Demand(i), "") & Chr(34) & "</ProzUns>")
            Print(fNr, "<ProzM_V>" & Chr(34) & Format(Deviation(i), "") & Chr(34) & "</ProzM_V>")
            Print(fNr, "" & Format(ChangeFlags(i), "") & "")
            Print(fNr, "<PrimaeraeUns>" & Chr(34) & Format(Availability(i), "") & Chr(34) & "</PrimaeraeUns>")
            Print(fNr, "<AbsolUns>" & Chr(34) & Format(Values(i), "") & Chr(34) & "</AbsolUns>")
            Print(fNr, "</Punkte>")
        Next
        Print(fNr, "")
        Print(fNr, "")

        SZeile = LTrim("</Root>")
        Print(fNr, SZeile)

        Finally
        FileClose(fNr)
        End Try
        ' This line runs only after a write without errors, because an exception leaves the method
        ' before reaching it.
        Geometry.UiDefaults.ShowWarnings2 = False
    End Sub

#End Region

#Region "XML-OPEN"

    Private Sub OnOpenClick(sender As Object, e As System.EventArgs) Handles ÖffnenToolStripMenuItem.Click
        Dim SFile As String
        Dim OpenDlg As OpenFileDialog
        Dim i As Integer
        Dim k As Integer

        OpenDlg = VAOpenFileDlg
        OpenDlg.DefaultExt = ""
        OpenDlg.Filter = "XML Dateien|*.xml"
        OpenDlg.Title = Localization.SharedState.FileFilter
        If _exportFilePath = "" Then
            OpenDlg.FileName = ""
        Else
            OpenDlg.FileName = _exportFilePath
        End If

        If OpenDlg.ShowDialog(Me) = DialogResult.OK Then
            SFile = OpenDlg.FileName
            ' The path is stored before loading, so even a failed load prefills the dialog the
            ' next time it opens.
            _exportFilePath = SFile

            OpenXMLFile(SFile)

            If Not LoadFailed Then
                Geometry.UiDefaults.CurrentFilePath = _exportFilePath
                Me.Text = Geometry.UiDefaults.TitleText & ": " & Geometry.UiDefaults.CurrentFilePath
            End If
        End If

        ' This check is also reached when the dialog is cancelled. In that case LoadFailed keeps
        ' its earlier value, and if it is False the grids are rebuilt from the current arrays.
        If LoadFailed Then Exit Sub

        FG_uncertaintyInput.Clear()
        FG_uncertaintyInput.Cols.Count = 11
        ' Row 0 holds the captions, and rows 1 to _periodCount hold one period each.
        FG_uncertaintyInput.Rows.Count = _periodCount + 1

        FG_uncertaintyOutput.Clear()
        FG_uncertaintyOutput.Cols.Count = 7
        ' The output grid gets ten rows beyond the period count.
        FG_uncertaintyOutput.Rows.Count = _periodCount + 11

        StatusLabel.Text = ""
        ResizeGridColumns(Nothing, Nothing)

        ' Set after ResizeGridColumns, so these captions are what stays in row 0.
        FG_uncertaintyInput.SetData(0, 0, "")
        FG_uncertaintyInput.SetData(0, 1, "")
        FG_uncertaintyInput.SetData(0, 2, Localization.SharedState.ErrorText & "")
        FG_uncertaintyInput.SetData(0, 3, Localization.SharedState.EmptyGridMessage)
        FG_uncertaintyInput.SetData(0, 4, "")
        FG_uncertaintyInput.SetData(0, 5, "")
        FG_uncertaintyInput.SetData(0, 6, "")
        FG_uncertaintyInput.SetData(0, 7, "")
        FG_uncertaintyInput.SetData(0, 8, "")
        FG_uncertaintyInput.SetData(0, 9, "")
        FG_uncertaintyInput.SetData(0, 10, Localization.SharedState.Caption2)

        TB_Start.Text = ""
        TB_Ende.Text = _periodCount.ToString("")
        In0Box.Text = ""

        ' The demands are summed and scaled by the cost factor. For demands 10, 20 and 30 with
        ' CostFactor 0.1, the sum is 60 and _adjustedTotal is 60 × 0.9 = 54.
        _holdingCostRate = 0
        For k = 1 To _periodCount
            _holdingCostRate += Demand(k)
        Next

        _demandMean = CostFactor
        _adjustedTotal = _holdingCostRate * (1 - _demandMean)

        For i = 1 To _periodCount
            FG_uncertaintyInput.SetData(i, 0, Format(i, ""))
            FG_uncertaintyInput.SetData(i, 1, Format(Demand(i), ""))
            FG_uncertaintyInput.SetData(i, 2, Format(Deviation(i), ""))
        Next

        With FG_uncertaintyInput
            ' The range covers header row 0 across all 11 columns.
            Dim RRange As CellRange = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            RRange.StyleNew.BackColor = Color.Yellow
            RRange.StyleNew.ForeColor = Color.Blue
        End With

        FG_uncertaintyInput.EndUpdate()
    End Sub

#End Region

End Class
End Namespace
