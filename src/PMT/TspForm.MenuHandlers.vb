' Handles input and menu events for a grid of distances between cities. Key-press filters accept
' only digits and control keys in text boxes and grid cells. Leaving the count box checks
' CityCount, rebuilds the grid from Distances and resizes the sizer row. Leaving the start box
' limits Rounds to CityCount. Menu items load examples, switch between closest and farthest
' insertion, close the form or open help.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class TspForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Accepted keys clear any earlier error. Any other key is cancelled and the numeric-input
    ''' error is shown on the sender, which must be a Control because of the cast.
    ''' </summary>
    Public Sub NumeinInt(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ErrorProvider1.SetError(CType(sender, Control), "")
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            ErrorProvider1.SetError(CType(sender, Control), Localization.SharedState.NumericInputError)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same filter for cell edits, but the error is attached to the grid's active editor rather
    ''' than to the sender.
    ''' </summary>
    Public Sub NumeinFG(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
        ErrorProvider1.SetError(SystemGrid.Editor, "")
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            ErrorProvider1.SetError(SystemGrid.Editor, Localization.SharedState.NumericInputError)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Row 0 and column 0 hold the numbers 1..CityCount as headers, and cell (i, j) holds
    ''' Distances(i, j). With CityCount 3 the grid is 4x4, so Distances must cover indices
    ''' 1..CityCount in both dimensions.
    ''' </summary>
    Private Sub FillGrid()
        With SystemGrid
            ' Content and styles are cleared first so nothing from an earlier, larger grid
            ' survives the resize.
            .Clear(ClearFlags.Content Or ClearFlags.Style)
            .Cols.Count = CityCount + 1
            .Rows.Count = CityCount + 1
            For Iteration = 0 To .Cols.Count - 1
                .Cols(Iteration).TextAlign = TextAlignEnum.CenterCenter
                .Cols(Iteration).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
        End With
        SystemGrid(0, 0) = ""
        For Candidate = 1 To CityCount
            If Candidate > CityCount Then
                SystemGrid(0, Candidate) = ""
            Else
                SystemGrid(0, Candidate) = "" & Format(Candidate, "")
            End If
        Next
        For Iteration = 1 To CityCount
            If Iteration > CityCount Then
                SystemGrid(Iteration, 0) = ""
            Else
                SystemGrid(Iteration, 0) = "" & Format(Iteration, "")
            End If
        Next
        For Iteration = 1 To CityCount
            For Candidate = 1 To CityCount
                SystemGrid(Iteration, Candidate) = Format(Distances(Iteration, Candidate), "")
            Next
        Next
        ' A rebuilt grid marks the run as stopped.
        IsRunning = False
    End Sub

    Private Sub OnNaTextBoxLostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles NaTextBox.LostFocus
        ' Val reads only a leading number, so text that is not numeric gives 0 and lands in the "<
        ' 2" branch. CInt rounds the result, so "5.6" becomes 6.
        CityCount = CInt(Val(NaBox.Text))
        ' Accepted range is 2..24. An out-of-range value shows the bound and returns focus without
        ' rebuilding the grid.
        If CityCount < 2 Then
            MsgBox("" & Format(2, ""), MsgBoxStyle.OkOnly)
            NaBox.Focus()
        ElseIf CityCount > 24 Then
            MsgBox("" & Format(24, ""), MsgBoxStyle.OkOnly)
            NaBox.Focus()
        Else
            Call FillGrid()
            ButtonOne.Enabled = True
            ' Keeps the start within the new count. Lowering the count to 5 while the start is 8
            ' sets the start to 5.
            If Val(NbBox.Text) > CityCount Then
                NbBox.Text = CityCount.ToString()
            End If
            ' Fits the header row, CityCount rows and one extra row, plus 3. With a row height of
            ' 20 and 5 cities, this is 20*7+3 = 143.
            C1Sizer1.Grid.Rows(1).Size = SystemGrid.Rows(0).HeightDisplay * (CityCount + 2) + 3
        End If
    End Sub

    Private Sub OnNbTextBoxLostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles NbTextBox.LostFocus
        ButtonOne.Enabled = True
        Rounds = CInt(Val(NbBox.Text))
        ' Unlike OnNaTextBoxLostFocus, an out-of-range start falls back to 1 here.
        If Rounds > CityCount Then
            Rounds = 1
            NbBox.Text = CStr(1)
        End If
        ' Clears the AddFlow1 drawing so nothing drawn for the old start stays on screen.
        AddFlow1.Clear()
    End Sub

#Region "von Menu"
    Private Sub OnExample1Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExampleOneMenuItem.Click
        LoadExample(1)
    End Sub
    Private Sub OnExample2Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExampleTwoMenuItem.Click
        LoadExample(2)
    End Sub
    Private Sub OnExample3Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExampleThreeMenuItem.Click
        LoadExample(3)
    End Sub
    Private Sub OnExitClick(ByVal sender As Object, ByVal e As EventArgs) Handles EndMenuItem.Click
        Me.Close()
    End Sub
    Private Sub OnClosestInsertionClick(ByVal sender As Object, ByVal e As EventArgs) Handles ClosestInsertionMenuItem.Click
        ' The two insertion items act as a radio pair. Each empties ListGrid down to its first row
        ' and resets CurrentStep, using 0 for closest and -1 for farthest.
        ListGrid.Rows.Count = 1
        ClosestInsertionMenuItem.Checked = True
        FarthestInsertionMenuItem.Checked = False
        CurrentStep = 0
    End Sub
    Private Sub OnFarthestInsertionClick(ByVal sender As Object, ByVal e As EventArgs) Handles FarthestInsertionMenuItem.Click
        ListGrid.Rows.Count = 1
        ClosestInsertionMenuItem.Checked = False
        FarthestInsertionMenuItem.Checked = True
        CurrentStep = -1
    End Sub
#End Region

    ''' <summary>
    ''' Builds the same help path as OnHelpRequested but does not check IsReady first.
    ''' </summary>
    Public Sub HilfeAufrufen()
        Dim helpFile As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(25220)
        Help.ShowHelp(Me, helpFile)
    End Sub

#Region "Textänderungen"
    Private Overloads Sub OnHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Dim helpFile As String
        ' If the helpers are not ready, help falls back to ContentTopic.
        If Helpers.FlexGridHelpers.IsReady Then
            helpFile = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(25220)
            Help.ShowHelp(Me, helpFile)
        Else
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic)
        End If
    End Sub
#End Region
End Class
End Namespace
