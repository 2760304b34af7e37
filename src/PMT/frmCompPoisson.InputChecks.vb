' Checks typed input and validates the value/probability pairs entered in the fgProb grid. The
' key-press handlers accept only digits, control keys and a single separator character, and they
' flag any rejected key through ErrorProvider1. Leaving MR limits the level count to the range 1
' to 8, clears the grid rows beyond that count and redisplays the sum. ComputeStatistics reads the
' active rows into arrays, requires the probabilities to total 1 and the values to be
' nondecreasing, then places each probability into _cumulativeValues at the index equal to its
' value.
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class frmCompPoisson
    Inherits System.Windows.Forms.Form

    Private _currentLevel As Integer
    Private _calcState As Integer
    Private _inputText As String
    Private _maxValue As Single
    Private _count As Long

    Public Sub NumeinFG(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
        ErrorProvider1.SetError(fgProb.Editor, "")
        ' A key passes if it is a digit, a control key, or the separator while the editor text
        ' does not yet contain it. Any other key sets the error, and e.Handled discards the key.
        If Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And fgProb.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1) Then
        Else
            ErrorProvider1.SetError(fgProb.Editor, Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

    Public Sub Numein(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ErrorProvider1.SetError(sender, "")
        ' Uses the same rule as NumeinFG but reaches the sender's contents through late-bound
        ' CallByName calls, so it can be attached to the KeyPress event of any control.
        If Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And CallByName(CallByName(sender, "", CallType.Get), "", CallType.Method, Geometry.UiDefaults.DefaultValue) = -1) Then
        Else
            ErrorProvider1.SetError(sender, Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

    Private Sub OnExitClick(ByVal sender As Object, ByVal e As EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub OnAutoDisplayClick(ByVal sender As Object, ByVal e As EventArgs) Handles AutomatischeAnzeigeToolStripMenuItem.Click
        If AutomatischeAnzeigeToolStripMenuItem.Checked Then
            AutomatischeAnzeigeToolStripMenuItem.Checked = False
        Else
            AutomatischeAnzeigeToolStripMenuItem.Checked = True
        End If
    End Sub

    Private Sub ValidateMrBox(ByVal sender As Object, ByVal e As EventArgs) Handles MR.Leave
        Dim Bereich As CellRange

        fgProb(0, 0) = ""
        fgProb(0, 1) = ""
        Panel1.Visible = True
        If Not IsNumeric(MR.Text) Then
            MR.Text = ""
        End If
        _currentLevel = CInt(MR.Text)
        ' Out-of-range levels are reported and clamped, for example 0 becomes 1 and 12 becomes 8.
        ' These branches return focus to MR without clearing the grid or redisplaying the sum.
        If _currentLevel <= 0 Then
            MsgBox(Localization.SharedState.MsgLevelTooLow & "", MsgBoxStyle.Exclamation, Me.Text)
            _currentLevel = 1
            MR.Text = Str(1)
            MR.Focus()
        ElseIf _currentLevel > 8 Then
            MsgBox(Localization.SharedState.MsgLevelTooHigh & "" & Format(8, "") & "", MsgBoxStyle.Exclamation, Me.Text)
            _currentLevel = 8
            MR.Text = Str(8)
            MR.Focus()
        Else
            ' Clears columns 0 and 1 from row _currentLevel+1 to the last row. With level 3,
            ' everything from row 4 down is emptied, so stale rows are not left behind.
            fgProb.Select(_currentLevel + 1, 0, fgProb.Rows.Count - 1, 1, False)
            Bereich = fgProb.Selection
            Bereich.Clear(ClearFlags.Content)
            ' With only one level, its probability must be 1, so it is filled in automatically.
            If _currentLevel = 1 Then
                fgProb(1, 1) = Format(1.0, "")
            End If
            Summeausgeben()
            lblSuche.Visible = False
            lblSuche.Visible = False
        End If
    End Sub

    Private Sub ComputeStatistics()
        Dim index As Integer
        Dim position As Integer
        Dim target As Integer
        Dim total As Single
        Dim notSorted As Single

        If IsNumeric(MR.Text) Then
            If IsNumeric(Lambda.Text) Then
                _maxValue = CSng(Lambda.Text)
                _currentLevel = CInt(MR.Text)
                total = 0
                ' Grid rows 1 to _currentLevel hold a value in column 0 and a probability in
                ' column 1. The arrays use the same 1-based indexes.
                For index = 1 To _currentLevel
                    _factorialValues(index) = CLng(fgProb(index, 0))
                    _errorTerms(index) = CSng(CStr(fgProb(index, 1)))
                    total = total + _errorTerms(index)
                Next
                notSorted = 0
                ' Equal neighbouring values pass this check. Only a strict decrease marks the
                ' input as unsorted.
                For index = 2 To _currentLevel
                    If _factorialValues(index) < _factorialValues(index - 1) Then
                        notSorted = 1
                    End If
                Next
                ' Adds 0.00005 and then cuts the formatted text to five characters, so a sum
                ' slightly below 1 can still compare equal to 1.0.
                _inputText = Strings.Left(Format(total + 0.00005, ""), 5)
                total = CSng(_inputText)
                ' The sum check runs before the order check, so a wrong sum is reported first and
                ' ends the method.
                If total = 1.0 Then
                    Button1.Text = "" & Localization.SharedState.StateValid
                Else
                    MsgBox(Localization.SharedState.MsgSumNotOne & "" & Format(total, ""), MsgBoxStyle.Critical, Me.Text)
                    Button1.Text = "" & Localization.SharedState.StateInvalid
                    Exit Sub
                End If
                If notSorted = 1 Then
                    MsgBox(Localization.SharedState.MsgValuesNotSorted, MsgBoxStyle.Critical, Me.Text)
                    Button1.Text = "" & Localization.SharedState.StateInvalid
                    Exit Sub
                End If
                ' Resets slots 1 to _count, then writes each probability at its value's index.
                ' Values 2 and 5 with probabilities 0.3 and 0.7 fill only those two slots, and a
                ' repeated value overwrites the earlier one instead of adding to it.
                For position = 1 To CInt(_count)
                    _cumulativeValues(position) = 0
                Next
                For index = 1 To _currentLevel
                    target = CInt(_factorialValues(index))
                    _cumulativeValues(target) = _errorTerms(index)
                Next
                Button1.Text = "" & Localization.SharedState.StateValid
                ' _calcState is set to -1 only when both checks have passed and the array has been
                ' filled.
                _calcState = -1
            End If
        End If
    End Sub
End Class
End Namespace
