Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class RCPSPinventory
    Inherits System.Windows.Forms.Form


    Private Sub ClearGridCells(g As C1FlexGrid, von As Integer, bis As Integer)
        Dim i As Integer
        Dim j As Integer
        For i = von To g.Rows.Count - 1
            For j = bis To g.Cols.Count - 1
                g(i, j) = ""
            Next j
        Next i
    End Sub

    Private Sub VollstToolStripMenuItem_Click(sender As Object, e As EventArgs)
        VollstToolStripMenuItem.Checked = True
        SchrittweiseToolStripMenuItem.Checked = False
        FirstButton.Visible = True
        FirstButton.Enabled = True
        NextButton.Visible = False
    End Sub

    Private Sub RefreshInventoryView(sender As Object, e As EventArgs)
        VollstToolStripMenuItem.Checked = False
        SchrittweiseToolStripMenuItem.Checked = True
        NextLabel.Text = Localization.SharedState.StatusText
        FirstButton.Text = GetResourceByIndex(5418) & Localization.SharedState.StatusText
        FirstButton.Enabled = True
        FirstButton.Visible = True
        NextButton.Visible = True
        NextButton.Enabled = False
    End Sub

#Region "Bediener SOP DEfinition"
    Private Sub OnInteractiveRequested(sender As Object, e As EventArgs)
        PSSInteraktiv()
    End Sub
#End Region

    Private Sub UpdateToolbarStates(sender As Object, e As EventArgs)
        KuerzesteOperationszeitToolStripMenuItem.Checked = True
        LaengsteOperationszeitToolStripMenuItem.Checked = False
        AnzahlDirekterNachfolgerToolStripMenuItem.Checked = False
        GesamtPufferzeitToolStripMenuItem.Checked = False
        KapazitaetsbedarfToolStripMenuItem.Checked = False
        PositionswertToolStripMenuItem.Checked = False
        GesamtanzahlAllerNachfolgerToolStripMenuItem.Checked = False
        _bestValue = 1
    End Sub

    Private Sub LaengsteOperationszeitToolStripMenuItem_Click(sender As Object, e As EventArgs)
        KuerzesteOperationszeitToolStripMenuItem.Checked = False
        LaengsteOperationszeitToolStripMenuItem.Checked = True
        AnzahlDirekterNachfolgerToolStripMenuItem.Checked = False
        GesamtPufferzeitToolStripMenuItem.Checked = False
        KapazitaetsbedarfToolStripMenuItem.Checked = False
        PositionswertToolStripMenuItem.Checked = False
        GesamtanzahlAllerNachfolgerToolStripMenuItem.Checked = False
        _bestValue = 2
    End Sub

    Private Sub UpdateGridStates(sender As Object, e As EventArgs)
        KuerzesteOperationszeitToolStripMenuItem.Checked = False
        LaengsteOperationszeitToolStripMenuItem.Checked = False
        AnzahlDirekterNachfolgerToolStripMenuItem.Checked = True
        GesamtPufferzeitToolStripMenuItem.Checked = False
        KapazitaetsbedarfToolStripMenuItem.Checked = False
        PositionswertToolStripMenuItem.Checked = False
        GesamtanzahlAllerNachfolgerToolStripMenuItem.Checked = False
        _bestValue = 3
    End Sub

    Private Sub UpdateStatusStates(sender As Object, e As EventArgs)
        KuerzesteOperationszeitToolStripMenuItem.Checked = False
        LaengsteOperationszeitToolStripMenuItem.Checked = False
        AnzahlDirekterNachfolgerToolStripMenuItem.Checked = False
        GesamtPufferzeitToolStripMenuItem.Checked = True
        KapazitaetsbedarfToolStripMenuItem.Checked = False
        PositionswertToolStripMenuItem.Checked = False
        GesamtanzahlAllerNachfolgerToolStripMenuItem.Checked = False
        _bestValue = 4
    End Sub

    Private Sub UpdateSaveStates(sender As Object, e As EventArgs)
        KuerzesteOperationszeitToolStripMenuItem.Checked = False
        LaengsteOperationszeitToolStripMenuItem.Checked = False
        AnzahlDirekterNachfolgerToolStripMenuItem.Checked = False
        GesamtPufferzeitToolStripMenuItem.Checked = False
        KapazitaetsbedarfToolStripMenuItem.Checked = True
        PositionswertToolStripMenuItem.Checked = False
        GesamtanzahlAllerNachfolgerToolStripMenuItem.Checked = False
        _bestValue = 5
    End Sub

    Private Sub UpdateExportStates(sender As Object, e As EventArgs)
        KuerzesteOperationszeitToolStripMenuItem.Checked = False
        LaengsteOperationszeitToolStripMenuItem.Checked = False
        AnzahlDirekterNachfolgerToolStripMenuItem.Checked = False
        GesamtPufferzeitToolStripMenuItem.Checked = False
        KapazitaetsbedarfToolStripMenuItem.Checked = False
        PositionswertToolStripMenuItem.Checked = True
        GesamtanzahlAllerNachfolgerToolStripMenuItem.Checked = False
        _bestValue = 6
    End Sub

    Private Sub UpdateEditStates(sender As Object, e As EventArgs)
        KuerzesteOperationszeitToolStripMenuItem.Checked = False
        LaengsteOperationszeitToolStripMenuItem.Checked = False
        AnzahlDirekterNachfolgerToolStripMenuItem.Checked = False
        GesamtPufferzeitToolStripMenuItem.Checked = False
        KapazitaetsbedarfToolStripMenuItem.Checked = False
        PositionswertToolStripMenuItem.Checked = False
        GesamtanzahlAllerNachfolgerToolStripMenuItem.Checked = True
        _bestValue = 7
    End Sub

    Private Sub OpenInventoryFile(sender As Object, e As EventArgs)
        Dim Filename As String
        Dim dialog As OpenFileDialog
        SystemGrid.Clear()
        ResultGrid.Clear()
        FirstGantt.Reset()
        FirstGantt.Refresh()
        FirstGantt.Visible = False
        dialog = OpenFileDialog1
        dialog.DefaultExt = GetResourceByIndex(25320)
        dialog.Filter = GetResourceByIndex(262824)
        ' Dialogbox Dateiauswahl
        dialog.Title = Localization.SharedState.FileFilter
        If _inventoryFilePath = "" Then
            dialog.FileName = GetResourceByIndex(181224)
        Else
            dialog.FileName = _inventoryFilePath
        End If
        If dialog.ShowDialog(Me) = DialogResult.OK Then
            Filename = dialog.FileName
            _inventoryFilePath = Filename
            Array.Clear(Geometry.UiDefaults.Slots, 0, Geometry.UiDefaults.Slots.Length)
            OpenXMLFile(Filename)
            C1Sizer1.Refresh()
        End If
        Geometry.UiDefaults.CurrentFilePath = _inventoryFilePath
        Me.Text = Geometry.UiDefaults.TitleText & GetResourceByIndex(2414) & Geometry.UiDefaults.CurrentFilePath
    End Sub

    Private Sub SaveInventoryData(sender As Object, e As EventArgs)
        FormatResultGrid(CStr(Localization.SharedState.CurrentResult))
        Array.Clear(_startTimes, 0, _startTimes.Length)
        Array.Clear(_finishTimes, 0, _finishTimes.Length)
        Try
            PythonModellerzeugen()
        Catch ex As Exception
        End Try
    End Sub
End Class
End Namespace
