' Rebuilds the machine grid and the schedule grid whenever the machine-count field loses focus,
' and saves the current data through a file dialog. PopulateGrid2 validates the count, then sizes
' and labels GridSystem, fills fgSchedule, styles the headers and finally clears the results list,
' status text and Gantt chart. The number of grid columns comes from the _columnCount field, while
' the number of machine rows comes from the text field.
Option Strict Off

Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports System.Management

Namespace PMT
Partial Public Class NEHnonPertub
    Inherits System.Windows.Forms.Form

    Private Sub PopulateGrid2(ByVal sender As Object, ByVal e As System.EventArgs) Handles NMASCH.LostFocus
        '-------------------------------
        ' Declare variables and objects
        '------------------------------
        Dim i As Integer
        Dim j As Integer
        Dim r As C1.Win.C1FlexGrid.CellRange

        'Get the number of machines
        ColumnCount = CInt(Val(Me.nmasch.Text))
        ' Val returns 0 for empty or non-numeric text, so any input below 1 resets the field to 2
        ' and exits before any grid is rebuilt.
        If ColumnCount <= 0 Then
            ColumnCount = 2
            ApplyGridCellChange(Me.nmasch, 2, LookupByIndex(100302))
            Me.nmasch.Text = Format(2, "")
            Exit Sub
        End If
        ' Counts above 10 are reported with 10 as the limit, and the method exits before any grid
        ' is rebuilt.
        If ColumnCount > 10 Then
            DispatchGridCellChange(Me.nmasch, CInt(10.ToString()), LookupByIndex(100302))
            Exit Sub
        End If

        Me.Button1.Enabled = True
        Me.Button1.Text = LookupByIndex(32438)

        ' Row 0 is the header, rows 1 to ColumnCount hold the machines, and the last row holds the
        ' totals, so 3 machines give 5 rows.
        Me.GridSystem.Rows.Count = ColumnCount + 2
        Me.GridSystem.SetData(0, 0, Localization.SharedState.CornerLabel)
        For i = 1 To ColumnCount
            Me.GridSystem.SetData(i, 0, Localization.SharedState.RowLabelPrefix & LookupByIndex(2248) & i.ToString())
        Next

        ' Column 0 holds the row labels, so data columns are 1 to _columnCount and are numbered in
        ' the header.
        Me.GridSystem.Cols.Count = _columnCount + 1
        For i = 1 To _columnCount
            Me.GridSystem.SetData(0, i, i.ToString())
        Next

        For i = _columnCount + 1 To Me.GridSystem.Cols.Count - 1
            Me.GridSystem.SetData(0, i, "")
            For j = 1 To ColumnCount
                Me.GridSystem.SetData(j, i, "")
            Next
        Next

        ' IsExportEnabled decides whether the last row shows RowValues(1.._columnCount) under a
        ' total label or is blanked.
        If IsExportEnabled Then
            Me.GridSystem.SetData(ColumnCount + 1, 0, Localization.SharedState.TotalRowLabel)
            For i = 1 To _columnCount
                Me.GridSystem.SetData(ColumnCount + 1, i, RowValues(i))
            Next
        Else
            Me.GridSystem.SetData(ColumnCount + 1, 0, "")
            For i = 1 To _columnCount
                Me.GridSystem.SetData(ColumnCount + 1, i, "")
            Next
        End If

        'Fill in the schedule grid
        Me.fgSchedule.Clear()
        ' Each machine row receives the sequence 1.._columnCount, so with _columnCount 4 every row
        ' reads 1, 2, 3, 4.
        For i = 1 To _columnCount
            Me.fgSchedule.SetData(0, i, LookupByIndex(204510) & i.ToString())
        Next
        For j = 1 To CInt(Me.nmasch.Text)
            Me.fgSchedule.SetData(j, 0, LookupByIndex(115708) & j.ToString())
        Next
        For i = 1 To CInt(Me.nmasch.Text)
            For j = 1 To _columnCount
                Me.fgSchedule.SetData(i, j, j.ToString())
            Next
        Next

        With Me.GridSystem
            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            For i = 1 To .Cols.Count - 1
                .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                .Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
        End With

        'Highlight the header row and column
        With Me.GridSystem
            ' The first range covers the whole header row and the second the whole label column,
            ' so the corner cell is styled by both.
            r = Me.GridSystem.GetCellRange(0, 0, 0, .Cols.Count - 1)
            r.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            r.StyleNew.ForeColor = Color.Blue
            r = Me.GridSystem.GetCellRange(0, 0, .Rows.Count - 1, 0)
            r.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            r.StyleNew.ForeColor = Color.Blue
        End With

        ' Earlier results no longer match the new grid, so the status text, the List1 rows and the
        ' Gantt chart are cleared, and SelectedIndex is reset to -1.
        Me.StatusLabel.Text = ""
        Me.List1.Rows.Count = 0
        Me.List1.Cols.Count = _columnCount + 1
        ResetGantt(Me.PomGantt1)
        RefreshGantt(Me.PomGantt1)
        SelectedIndex = -1
        ResizeGridColumns(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The dialog is prefilled with _lastFilePath when one is stored and offers XML and HTML types.
    ''' Only an OK result passes the chosen name to SaveXMLFile, and cancelling saves nothing.
    ''' </summary>
    Private Sub SaveGridToFile(ByVal sender As Object, ByVal e As System.EventArgs) Handles SpeichernToolStripMenuItem.Click
        Dim filename As String
        Dim Savefiledialog1 As SaveFileDialog

        Savefiledialog1 = Me.Savefiledialog1
        Savefiledialog1.DefaultExt = LookupByIndex(25320)
        Savefiledialog1.Filter = "xml files (*.xml)|*.xml|HTML|*.htm"
        Savefiledialog1.Title = Localization.SharedState.XmlFilter

        If _lastFilePath = "" Then
            Savefiledialog1.FileName = ""
        Else
            Savefiledialog1.FileName = _lastFilePath
        End If

        If (Savefiledialog1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK) Then
            filename = CStr(Savefiledialog1.FileName)

            SaveXMLFile(filename)
        End If
    End Sub

End Class
End Namespace
