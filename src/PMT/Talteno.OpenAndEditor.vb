' Handles two menu actions on this form: loading a file picked in an open dialog, and an editor
' round trip that rebuilds the grids. DataPath carries the last chosen file between opens. The
' editor path runs in a fixed order: reset colours, hand data out, show the editor, clear the
' diagram and grids, take the data back, refill the grids.
Imports Lassalle.Flow

Namespace PMT
Partial Public Class Talteno
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Empty until a file is chosen; afterwards the dialog preselects it.
    ''' </summary>
    Private DataPath As String


    Private Sub OnOpenClick(sender As Object, e As EventArgs) Handles ÖffnenToolStripMenuItem.Click

        Dim strFileName As String

        With OpenFileDialog1
            .DefaultExt = SprichWort(2354)
            .CheckFileExists = True
            .Filter = SprichWort(125712)
            .InitialDirectory = Localization.SharedState.FileFilter

            If DataPath = "" Then
                .FileName = ""
            Else
                .FileName = DataPath
            End If

            ' Show open file dialog box
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                ' Get name of file user selected  
                strFileName = .FileName

            Else
                ' Cancelling leaves the path, title and loaded data unchanged.
                Exit Sub
            End If
        End With

        DataPath = strFileName

        OpenXMLFile(strFileName)

        Geometry.UiDefaults.NullValue = DataPath
        Me.Text = Geometry.UiDefaults.EmptyValue & SprichWort(2414) & Geometry.UiDefaults.NullValue
        Button1.Text = SprichWort(5418) & Localization.SharedState.ButtonSuffix

    End Sub


    Private Sub OnGozintographClick(sender As Object, e As EventArgs) Handles GozintographToolStripMenuItem.Click

        ' Column K+1 gets the window colour, rows 0..K in glsys and 1..K in ergeb; for K=3 that is
        ' column 4.
        _cellRange = glsys.GetCellRange(0, K + 1, K, K + 1)
        _cellRange.StyleNew.BackColor = SystemColors.Window
        _cellRange = ergeb.GetCellRange(1, K + 1, K, K + 1)
        _cellRange.StyleNew.BackColor = SystemColors.Window

        DatenUebergabe()

        Geometry.UiDefaults.EmptyText = SprichWort(45090)
        Editor.ShowDialog(Me)

        CType(EquationDiagramm, AddFlow).Items.Clear()

        glsys.BeginUpdate()
        ' glsys loses only content and keeps styles, while ergeb is cleared completely.
        glsys.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        ergeb.Clear(C1.Win.C1FlexGrid.ClearFlags.All)
        glsys.EndUpdate()

        ' Runs after the clears, so the data taken back lands in empty grids.
        DatenUebernahme()

        NpBox.Text = Format(K, "")
        ResizeGridColumns(Nothing, Nothing)
        PopulateGrid(K)

        With glsys
            .Focus()
            .Select(1, K + 1)
        End With

        ' Repeated after the grid is refilled and a cell is selected.
        ResizeGridColumns(Nothing, Nothing)

    End Sub

End Class
End Namespace
