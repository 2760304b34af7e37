' Loads an equation system from UiDefaults into two grids and writes edits back. F1Parameter holds
' the square coefficient matrix plus a factor column, and G2Werte gets matching labels.
' DatenUebernahme sets iFlx from MaxIndex, copies Offsets into Factors and InverseMatrix, rebuilds
' Slots from the LinkTable entries, then calls PopulateGrid. DatenUebergabe copies values back the
' other way using iFlx and LinkTable. NumeinFG filters keystrokes while a cell is edited.
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Localization

Namespace PMT
Partial Public Class Talteno
    Inherits System.Windows.Forms.Form


    'für Grid1 Parameterdefinition
    Public Sub NumeinFG(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)

        ErrorProvider1.SetError(F1Parameter.Editor, "")

        ' Column 0 holds the row labels, so only data columns are filtered.
        If e.Col > 0 Then

            ' Accepts digits, control keys and a single UiDefaults.DefaultValue character, which
            ' is rejected once the editor text already contains it; any other key is blocked and
            ' the error shown.
            If Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = UiDefaults.DefaultValue And F1Parameter.Editor.Text.IndexOf(UiDefaults.DefaultValue) = -1) Then

            Else
                ErrorProvider1.SetError(F1Parameter.Editor, SharedState.OkOnly2)
                e.Handled = True
            End If

        End If

    End Sub

    Private Sub PopulateGrid(ByVal n As Integer)
        Dim i, j As Integer

        With F1Parameter
            ' For n = 3 the columns are 0 for labels, 1–3 for coefficients and 4 for factors, and
            ' the rows are 0 for the header and 1–3 for equations.
            .Cols.Count = n + 2
            .Rows.Count = n + 1
        End With
        With G2Werte
            .Cols.Count = n + 2
            .Rows.Count = n + 1
        End With
        ' F1Parameter loses only content, while G2Werte is cleared completely.
        F1Parameter.Clear(ClearFlags.Content)
        G2Werte.Clear(ClearFlags.All)

        For i = 1 To n
            F1Parameter.SetData(0, i, UiDefaults.LabelTexts(i))
            F1Parameter.SetData(i, 0, UiDefaults.LabelTexts(i))
        Next
        F1Parameter.SetData(0, 0, CreateItemByIndex(54490))
        F1Parameter.SetData(0, n + 1, CreateItemByIndex(125976))

        For i = 1 To n
            For j = 1 To n
                F1Parameter.SetData(i, j, UiDefaults.Slots(i, j))
            Next
            F1Parameter.SetData(i, n + 1, UiDefaults.Factors(i))
        Next

        For i = 1 To n
            G2Werte.SetData(0, i, UiDefaults.LabelTexts(i))
            G2Werte.SetData(i, 0, UiDefaults.LabelTexts(i))
        Next
        F1Parameter.SetData(0, 0, CreateItemByIndex(54490))
        G2Werte.SetData(0, n + 1, CreateItemByIndex(125988))
        G2Werte.SetData(0, 0, CreateItemByIndex(125928))

        F1Parameter.EndUpdate()
        G2Werte.EndUpdate()
        ResizeGridColumns(Nothing, Nothing)
    End Sub

    Public Sub DatenUebergabe()
        ' Factors go back to column 1 of Offsets; Slots are saved only at positions listed in
        ' LinkTable.
        For i As Integer = 1 To iFlx

            UiDefaults.Offsets(i, 1) = UiDefaults.Factors(i)

        Next
        For i As Integer = 1 To UiDefaults.LinkCount
            Dim x As Integer = UiDefaults.LinkTable(i, 1)
            Dim y As Integer = UiDefaults.LinkTable(i, 2)
            UiDefaults.LinkValues(i, 1) = UiDefaults.Slots(x, y)
        Next
    End Sub

    Public Sub DatenUebernahme()
        Dim i, x, y, z As Integer

        ' A MaxIndex below 1 is reported and forced to 1, so at least one equation is shown.
        If UiDefaults.MaxIndex < 1 Then
            MsgBox(CreateItemByIndex(33038), MsgBoxStyle.Critical, Me.Text)
            UiDefaults.MaxIndex = 1
        End If
        iFlx = UiDefaults.MaxIndex

        For i = 1 To iFlx
            UiDefaults.Factors(i) = UiDefaults.Offsets(i, 1)
            InverseMatrix(i, 1) = UiDefaults.Offsets(i, 1)
        Next

        ' Zeroing all 30×30 slots first leaves only linked entries nonzero; for example,
        ' LinkTable(z) = (2,3) with LinkValues(z,1) = 5 gives Slots(2,3) = 5.
        For x = 1 To 30
            For y = 1 To 30
                UiDefaults.Slots(x, y) = 0
            Next
        Next
        For z = 1 To UiDefaults.LinkCount
            x = UiDefaults.LinkTable(z, 1)
            y = UiDefaults.LinkTable(z, 2)
            UiDefaults.Slots(x, y) = UiDefaults.LinkValues(z, 1)
        Next

        Me.ufgleng.Text = Format(iFlx, "")

        If iFlx > 0 Then
            F1Parameter.BeginUpdate()
            ' This row count is temporary, because PopulateGrid resets it to iFlx + 1.
            F1Parameter.Rows.Count = 50
            F1Parameter.Cols.Count = iFlx + 2
            G2Werte.Rows.Count = 50
            G2Werte.Cols.Count = iFlx + 2

            PopulateGrid(iFlx)

            With F1Parameter
                .Focus()
                ' Puts the cursor on the first equation's factor column.
                .Select(1, iFlx + 1)
            End With
            F1Parameter.EndUpdate()

            Button1.Text = CreateItemByIndex(5418) & SharedState.ButtonSuffix
        End If

    End Sub

End Class
End Namespace
