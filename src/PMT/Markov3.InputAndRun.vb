' Backs a Markov-chain form: key-press filters limit text boxes to numbers, and one button runs a
' two-step cycle chosen by its own caption. In the first step the click sizes and fills a FlexGrid
' with the transition matrix and initial probabilities, empties a second grid down to its header
' row, and changes the caption. In the second step it sets run fields, solves, computes
' transitions, draws a chart and restores the first caption, so each click alternates the two
' steps.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class Markov3
    Inherits Form

    Private Mode As Integer
    Private StateCount As Integer
    Private FirstCharCode As Integer
    Private Iterations As Integer
    Private GridRows As Integer
    Private ColumnCount As Integer

    Public Sub Numein(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' Clearing the sender's error first means a valid key also removes an earlier message.
        SetErrorMessage(GetErrorProvider(Me), CType(sender, Control), "")
        ' digits, control keys and a single separator
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or
                (CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And
                 CallByName(CallByName(sender, CStr(GetObjectFromId(2510)), CallType.Get),
                            CStr(GetObjectFromId(2522)), CallType.Get, Geometry.UiDefaults.DefaultValue) = -1)) Then
            ' A key passes if it is a digit, a control key such as Backspace, or the separator
            ' while the nested CallByName lookup on the sender returns -1; anything else shows the
            ' error and Handled drops the character.
            SetErrorMessage(GetErrorProvider(Me), CType(sender, Control), Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

    Public Sub NumeinInt(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        SetErrorMessage(GetErrorProvider(Me), CType(sender, Control), "")
        ' integers only
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            ' Same as Numein but with no separator allowed.
            SetErrorMessage(GetErrorProvider(Me), CType(sender, Control), Localization.SharedState.IntegersOnly)
            e.Handled = True
        End If
    End Sub

    Private Sub OnCalculateClick(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        ' The caption text is the only state that tells which step this click runs.
        If CStr(GetButton1(Me).Text) = CStr(GetObjectFromId(169742)) Then
            GetGlsys(Me).BeginUpdate()
            PopulateGrid()
            GetGlsys(Me).EndUpdate()
            ' A row count of 1 leaves only the header row of the second grid.
            GetList2(Me).Rows.Count = 1
            GetButton1(Me).Text = CStr(GetObjectFromId(5418)) & Localization.SharedState.ButtonCaption
        ElseIf CStr(GetButton1(Me).Text) = CStr(GetObjectFromId(5418)) & Localization.SharedState.ButtonCaption Then
            ' These fields are set before the three steps below, which run in this order.
            Mode = 1
            FirstCharCode = 65
            Iterations = 1
            SolveGaussJordan()
            CalculateTransitions()
            BuildChart(3)
            GetButton1(Me).Text = GetObjectFromId(169742)
        End If
    End Sub

    Private Sub PopulateGrid()
        Dim row, col As Integer
        Dim maxVisibleColumns As Integer
        Dim k As CellRange

        ' Columns that fit on screen, about 100 pixels each: an 850-pixel form gives 8.
        maxVisibleColumns = CInt(Int(Me.Width / 100))

        With CType(GetGlsys(Me), C1FlexGrid)
            For col = 0 To .Cols.Count - 1
                .Cols(col).TextAlign = TextAlignEnum.CenterCenter
                .Cols(col).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
        End With

        ' CInt throws if a box is empty, since the key filter blocks letters but not an empty box.
        GridRows = CInt(GetNPbox2(Me).Text)
        ColumnCount = CInt(GetNPBox3(Me).Text)
        FillMarkovGrid(GridRows, ColumnCount)

        With CType(GetGlsys(Me), C1FlexGrid)
            ' One label column, one column per state, plus a final column; one header row plus one
            ' row per state.
            .Cols.Count = StateCount + 2
            .Rows.Count = StateCount + 1
            ' header row
            k = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            k.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            k.StyleNew.ForeColor = Color.Blue
            ' header column
            k = .GetCellRange(0, 0, .Rows.Count - 1, 0)
            k.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            k.StyleNew.ForeColor = Color.Blue
        End With

        ' With more states than fit, columns keep a fixed width and the grid scrolls: 800 client
        ' pixels, an 80-pixel label column and 8 visible columns give 90 each.
        If StateCount > maxVisibleColumns Then
            For col = 1 To GetGlsys(Me).Cols.Count - 1
                GetGlsys(Me).Cols(col).Width = CInt((GetGlsys(Me).ClientSize.Width - GetGlsys(Me).Cols(0).Width) / maxVisibleColumns)
            Next
        Else
            For col = 1 To GetGlsys(Me).Cols.Count - 1
                GetGlsys(Me).Cols(col).Width = CInt((GetGlsys(Me).ClientSize.Width - GetGlsys(Me).Cols(0).Width) / StateCount)
            Next
        End If

        GetGlsys(Me)(0, 0) = GetObjectFromId(169942)
        For col = 1 To GetGlsys(Me).Rows.Count - 1
            If col > StateCount Then
                GetGlsys(Me)(0, col) = ""
            Else
                GetGlsys(Me)(0, col) = Labels(col)
            End If
        Next
        ' Header of the extra last column.
        GetGlsys(Me)(0, StateCount + 1) = GetObjectFromId(171130)

        For row = 1 To GetGlsys(Me).Rows.Count - 1
            If row > StateCount Then
                GetGlsys(Me)(row, 0) = ""
            Else
                GetGlsys(Me)(row, 0) = Labels(row)
            End If
        Next

        ' Each row takes its matrix entries, then its initial probability in the last column.
        For row = 1 To StateCount
            For col = 1 To StateCount
                GetGlsys(Me)(row, col) = CStr(TransitionMatrix(row, col))
            Next
            GetGlsys(Me)(row, StateCount + 1) = CStr(InitialProbabilities(row, 1))
        Next
    End Sub
End Class
End Namespace
