' Loads one of three preset probability tables into the two-column grid fgProb, resets the form's
' computed state, and shows the sum of the entered probabilities. Menu clicks call ApplyScenario,
' which fills rows 1 to _currentLevel, ticks the matching menu item through CheckAktualisieren,
' clears List1 and the selection fields, then calls Summeausgeben. Summeausgeben reads exactly
' those rows, so _currentLevel must be set before it runs. Resizing the form splits List1 into
' four equal columns and fgProb into two halves.
Option Explicit On
Option Strict On

Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class frmCompPoisson
    Inherits System.Windows.Forms.Form

    '******
    'Declare
    Dim iGPAREAktuell As Integer
    ''' <summary>
    ''' Reset to -1, together with iGPAREAktuell, whenever a preset is applied.
    ''' </summary>
    Dim _selectedIndex As Integer

    '******
    Private Sub ApplyScenario(ByVal iBeispiel As Integer)
        Dim i As Integer

        ' Clears entries 1 to _count only; index 0 is left alone, and the loop does nothing when
        ' _count is below 1.
        For i = 1 To CInt(_count)
            _cumulativeValues(i) = 0
        Next

        ' Each case writes exactly _currentLevel rows, e.g. case 1 gives 0.25+0.2+0.3+0.2+0.05 =
        ' 1. Any other number leaves the grid and _currentLevel unchanged but still runs the
        ' resets below.
        Select Case iBeispiel
            Case 1
                Lambda.Text = ""
                MR.Text = ""
                _currentLevel = 5
                fgProb(1, 0) = ""
                fgProb(1, 1) = Format(0.25, "")
                fgProb(2, 0) = ""
                fgProb(2, 1) = Format(0.2, "")
                fgProb(3, 0) = ""
                fgProb(3, 1) = Format(0.3, "")
                fgProb(4, 0) = ""
                fgProb(4, 1) = Format(0.2, "")
                fgProb(5, 0) = ""
                fgProb(5, 1) = Format(0.05, "")
            Case 2
                Lambda.Text = ""
                MR.Text = ""
                _currentLevel = 3
                fgProb(1, 0) = ""
                fgProb(1, 1) = Format(0.1, "")
                fgProb(2, 0) = ""
                fgProb(2, 1) = Format(0.4, "")
                fgProb(3, 0) = ""
                fgProb(3, 1) = Format(0.5, "")
            Case 3
                Lambda.Text = ""
                MR.Text = ""
                _currentLevel = 7
                fgProb(1, 0) = ""
                fgProb(1, 1) = Format(0.61, "")
                fgProb(2, 0) = ""
                fgProb(2, 1) = Format(0.11, "")
                fgProb(3, 0) = ""
                fgProb(3, 1) = Format(0.07, "")
                fgProb(4, 0) = ""
                fgProb(4, 1) = Format(0.05, "")
                fgProb(5, 0) = ""
                fgProb(5, 1) = Format(0.022, "")
                fgProb(6, 0) = ""
                fgProb(6, 1) = Format(0.1322, "")
                fgProb(7, 0) = ""
                fgProb(7, 1) = Format(0.006, "")
        End Select

        ' Only the menu item for this preset ends up checked.
        CheckAktualisieren(iBeispiel)
        FlexChart1.Visible = False
        ' Runs the MR validation handler directly with Nothing for sender and event args, so that
        ' handler must not use them.
        ValidateMrBox(Nothing, Nothing)
        MR.Enabled = True
        Button1.Text = "" & Localization.SharedState.LabelSuffix
        Button1.Enabled = True
        iGPAREAktuell = -1
        _selectedIndex = -1
        ' Keeps only row 0, dropping result rows from an earlier calculation.
        List1.Rows.Count = 1
        ' Called last so the total reflects the rows just written.
        Summeausgeben()
    End Sub
    '*****
    Public Sub Summeausgeben()
        Dim i As Integer
        Dim y As Single = 0

        ' Row 0 is skipped; rows above _currentLevel are ignored even if they hold values.
        For i = 1 To _currentLevel

            ' Converts through a string using the current culture; an empty or non-numeric cell
            ' throws, so every row up to _currentLevel must hold a number.
            y += CSng(CStr(fgProb(i, 1)))
        Next
        ' The total is a Single, so case 3 (0.61+0.11+0.07+0.05+0.022+0.1322+0.006) shows about
        ' 1.0002.
        txtSumD.Text = Format(y, "")

    End Sub
    '*******************************************************************************
    Private Sub FormatGridColumns(sender As Object, e As EventArgs) Handles MyBase.Resize
        Dim gCSpalte2 As C1FlexGrid

        ' Each of columns 0 to 3 gets ClientSize.Width divided by Cols.Count, e.g. 400 px with
        ' four columns gives 100 px each; the grid needs at least four columns.
        gCSpalte2 = List1

        'Einstellungen für C1FlexGrid Spalten
        gCSpalte2.Cols(0).Width = CInt(gCSpalte2.ClientSize.Width / gCSpalte2.Cols.Count)
        gCSpalte2.Cols(1).Width = CInt(gCSpalte2.ClientSize.Width / gCSpalte2.Cols.Count)
        gCSpalte2.Cols(2).Width = CInt(gCSpalte2.ClientSize.Width / gCSpalte2.Cols.Count)
        gCSpalte2.Cols(3).Width = CInt(gCSpalte2.ClientSize.Width / gCSpalte2.Cols.Count)

        gCSpalte2.Cols(0).TextAlign = TextAlignEnum.CenterCenter
        gCSpalte2.Cols(1).TextAlign = TextAlignEnum.CenterCenter
        gCSpalte2.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        gCSpalte2.Cols(3).TextAlign = TextAlignEnum.CenterCenter

        gCSpalte2.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        gCSpalte2.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        gCSpalte2.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        gCSpalte2.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter

        gCSpalte2 = Nothing

        Dim gCSpalte1 As C1FlexGrid

        ' The two columns each take half the client width, e.g. 300 px gives 150 px each.
        gCSpalte1 = fgProb

        'Einstellungen für C1FlexGrid Spalten
        gCSpalte1.Cols(0).Width = CInt(gCSpalte1.ClientSize.Width / 2)
        gCSpalte1.Cols(1).Width = CInt(gCSpalte1.ClientSize.Width / 2)

        gCSpalte1.Cols(0).TextAlign = TextAlignEnum.CenterCenter
        gCSpalte1.Cols(1).TextAlign = TextAlignEnum.CenterCenter

        gCSpalte1.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        gCSpalte1.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter

        gCSpalte1 = Nothing

    End Sub
    '*****
    Private Sub OnLambdaEnter(sender As Object, e As EventArgs) Handles Lambda.Enter
        ' Selecting all text on entry lets typing replace the old value.
        Lambda.Select(0, Lambda.TextLength)
    End Sub

    Private Sub ReadLambda(sender As Object, e As EventArgs) Handles Lambda.Leave
        ' Throws if Lambda is empty or not numeric.
        _maxValue = CSng(Lambda.Text)
        ' Resets the button caption, as ApplyScenario does after loading a preset.
        Button1.Text = "" & Localization.SharedState.LabelSuffix
    End Sub

    Private Sub OnExample1Click(sender As Object, e As EventArgs) Handles Beispiel1ToolStripMenuItem.Click
        ApplyScenario(1)
    End Sub

    Private Sub OnExample2Click(sender As Object, e As EventArgs) Handles Beispiel2ToolStripMenuItem.Click
        ApplyScenario(2)
    End Sub

    Private Sub OnExample3Click(sender As Object, e As EventArgs) Handles Beispiel3ToolStripMenuItem.Click
        ApplyScenario(3)
    End Sub
    '*****
    Public Sub CheckAktualisieren(ByVal i As Integer)
        Select Case i
            Case 1
                Beispiel1ToolStripMenuItem.Checked = True
                Beispiel2ToolStripMenuItem.Checked = False
                Beispiel3ToolStripMenuItem.Checked = False
            Case 2
                Beispiel1ToolStripMenuItem.Checked = False
                Beispiel2ToolStripMenuItem.Checked = True
                Beispiel3ToolStripMenuItem.Checked = False
            Case 3
                Beispiel1ToolStripMenuItem.Checked = False
                Beispiel2ToolStripMenuItem.Checked = False
                Beispiel3ToolStripMenuItem.Checked = True

            ' An unknown number leaves all three check marks as they were.
            Case Else
        End Select
    End Sub
End Class
End Namespace
