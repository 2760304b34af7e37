' Builds and sizes the node grids on the form. glsys holds a square matrix of values between nodes
' plus a totals row of costs, and list1 and list2 are resized alongside it. Gridauf fills glsys
' from Geometry.UiDefaults and then calls SizeGridColumns, which sets column counts, widths and
' header colours for all three grids before calling bild3. OnEditorClick pushes link values out
' through DatenUebergabe, shows the editor modally, reloads data, rebuilds the grid and resets
' per-route state. NumeinFG filters keystrokes while a cell is being edited.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class MainForm5
    Inherits Form

#Region "Declarations"
    Dim IDForTablesUebergabe(), ObjectTypeFromDB() As Integer
    ''' <summary>
    ''' Set back to False each time the editor dialog closes and the data is reloaded.
    ''' </summary>
    Dim GridColSchonAufgemacht As Boolean
#End Region

    Public Sub NumeinFG(sender As Object, e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
        ErrorProvider1.SetError(glsys.Editor, "")
        If e.Col > 0 And e.Row > 0 Then
            ' And binds tighter than Or, so the check that the editor text does not already
            ' contain the DefaultValue character applies only to that character. Digits and
            ' control keys always pass.
            If Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And glsys.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1 Then
            Else
                ErrorProvider1.SetError(glsys.Editor, Localization.SharedState.OkOnly2)
                ' Rejected keys are swallowed and leave the error icon on the editor until the
                ' next keystroke clears it.
                e.Handled = True
            End If
        End If
    End Sub

#Region "Spaltenbreite"

    ''' <summary>
    ''' Header row and column 0 are coloured on glsys and list1. Any exception is shown in a message
    ''' box, and bild3 still runs afterwards.
    ''' </summary>
    Private Sub SizeGridColumns(ByVal a As Object, ByVal b As EventArgs)

        Dim r As Integer
        Dim range As CellRange
        Dim rangesum As CellRange

        Try
            ' Writes back into the shared field, so later readers such as Gridauf also see 10.
            If _rowCount = 0 Then
                _rowCount = 10
            End If

            With list2
                .Cols.Count = 1
                .Cols.Fixed = 0
                .Cols(0).Width = .ClientSize.Width
                .Cols(0).TextAlign = TextAlignEnum.LeftCenter
                .Cols(0).TextAlignFixed = TextAlignEnum.LeftCenter
            End With

            With glsys
                .Cols.Count = _rowCount + 1
                .Cols.Fixed = 0
                For r = 0 To .Cols.Count - 1
                    ' Width is divided by at most 10 columns. At 800 pixels with _rowCount 4, each
                    ' of 5 columns gets 160 and fills the width; with _rowCount 20, each of 21
                    ' columns gets 80, so the grid extends past its client area.
                    .Cols(r).Width = CInt(.ClientSize.Width / Math.Min(_rowCount + 1, 10))
                    .Cols(r).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(r).TextAlignFixed = TextAlignEnum.CenterCenter
                Next
                range = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                range.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                range.StyleNew.ForeColor = Color.Blue
                range = .GetCellRange(0, 0, .Rows.Count - 1, 0)
                range.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                range.StyleNew.ForeColor = Color.Blue
            End With

            With list1
                .Cols.Count = _rowCount + 1
                ' Unlike glsys, list1 keeps column 0 fixed.
                .Cols.Fixed = 1
                For r = 0 To .Cols.Count - 1
                    .Cols(r).Width = CInt(.ClientSize.Width / Math.Min(_rowCount + 1, 10))
                    .Cols(r).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(r).TextAlignFixed = TextAlignEnum.CenterCenter
                Next
                rangesum = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                rangesum.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                rangesum.StyleNew.ForeColor = Color.Blue
                rangesum = .GetCellRange(0, 0, .Rows.Count - 1, 0)
                rangesum.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                rangesum.StyleNew.ForeColor = Color.Blue
            End With
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        bild3()

    End Sub
#End Region

#Region "Grid Aufbau der Koten"
    ''' <summary>
    ''' Sizes come from _rowCount. Row 0 and column 0 hold labels and the last row holds totals. For
    ''' _rowCount 3, that gives 4 columns and 5 rows with totals in row 4.
    ''' </summary>
    Public Sub Gridauf(numNodes As Integer) 'numNodes ist die Anzahl der Knoten 
        Dim A As Integer
        Dim B As Integer

        list1.Rows.Count = 0
        list2.Rows.Count = 0

        glsys.Cols.Count = _rowCount + 1
        glsys.Rows.Count = _rowCount + 1 + 1
        ' Redraw stays suspended until SizeGridColumns has also run.
        glsys.BeginUpdate()
        glsys(0, 0) = ""
        glsys.Clear(ClearFlags.Content)

        For A = 1 To _rowCount
            glsys(0, A) = Geometry.UiDefaults.LabelTexts(A)
            glsys(A, 0) = Geometry.UiDefaults.LabelTexts(A)
        Next
        glsys(_rowCount + 1, 0) = Localization.SharedState.TotalLabel

        For A = 1 To _rowCount
            For B = 1 To _rowCount
                ' The diagonal pairs a node with itself, so it stays blank.
                If A = B Then
                    glsys(A, B) = ""
                Else
                    glsys(A, B) = Format(Geometry.UiDefaults.Slots(A, B), "")
                End If
            Next
        Next
        glsys(0, 0) = ""

        For B = 1 To _rowCount
            glsys(_rowCount + 1, B) = _costs(B)
        Next

        SizeGridColumns(Nothing, Nothing)
        glsys.EndUpdate()

    End Sub
#End Region

#Region "NeuEinlesen()/Speichern und Übergabe"

    Private Sub OnEditorClick(ByVal a As Object, ByVal b As EventArgs) Handles EditorToolStripMenuItem.Click
        Dim count As Integer

        ' Must run before the dialog so LinkValues reflect the current Slots.
        DatenUebergabe()
        Geometry.UiDefaults.EmptyText = ""
        GetEditor(My.Forms).ShowDialog(Me)

        AddFlow1.Items.Clear()

        glsys.BeginUpdate()
        glsys.Clear(ClearFlags.Content)
        glsys.EndUpdate()

        DatenUebernahme()
        NPbox.Text = Format(_rowCount)
        Gridauf(_rowCount)
        GridColSchonAufgemacht = False

        ' Touches indexes 1 to 30, so both arrays need at least 31 elements.
        For count = 1 To 30
            ObjectTypeFromDB(count) = 0
            _currentRoute(count) = 0
        Next

        _currentNode = 0
        Array.Clear(IDForTablesUebergabe, 0, IDForTablesUebergabe.Length)
        Array.Clear(_bufferPrimary, 0, IDForTablesUebergabe.Length)
        Array.Clear(_currentRoute, 0, _currentRoute.Length)
        GridColSchonAufgemacht = False

        bild3()
        Button1.Text = "" & Localization.SharedState.ButtonSuffix
        SizeGridColumns(Nothing, Nothing)

    End Sub
#End Region

#Region "Übergabe"

    ''' <summary>
    ''' Copies, for each link 1 to LinkCount, the Slots cell addressed by the link's two LinkTable
    ''' entries into LinkValues column 1. If LinkTable(2,1) is 3 and LinkTable(2,2) is 5, then
    ''' LinkValues(2,1) receives Slots(3,5). A LinkCount of 0 copies nothing.
    ''' </summary>
    Public Sub DatenUebergabe()

        Dim number As Integer
        Dim maxzeilen As Integer
        maxzeilen = Geometry.UiDefaults.LinkCount

        For number = 1 To maxzeilen
            Geometry.UiDefaults.LinkValues(number, 1) = Geometry.UiDefaults.Slots(Geometry.UiDefaults.LinkTable(number, 1), Geometry.UiDefaults.LinkTable(number, 2))
        Next

    End Sub
#End Region

End Class
End Namespace
