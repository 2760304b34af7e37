' Writes the equation system's size, per-row data and row-to-row links to a text file in XML form.
' It also toggles one button between setting up and solving a linear system held in grids. The
' setup pass reads C1FlexGridSystem into Coefficients, column 1 of InverseMatrix and UiDefaults.
' The solve pass calls InvertMatrix and shows what those arrays then hold in C1FlexGridResult.
' Button1's text alone picks the pass, so setup must run before solve. Saving reads UiDefaults
' arrays that the setup pass partly fills, for rows 1 to _matrixSize.
Imports System.Text
Imports C1.Win.C1FlexGrid
Imports C1.Win.FlexChart
Imports System.Xml
Imports Geometry
Imports Localization

Namespace PMT
Partial Public Class Talteno
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set together with _columnIndex and EndIndex just before InvertMatrix runs.
    ''' </summary>
    Private _exportStarted As Integer
    Private _columnIndex As Integer
    Private EndIndex As Integer

    ' Anzahl Zeilen/Spalten des Gleichungssystems
    Private _matrixSize As Integer

    ' zuletzt verwendeter Dateiname
    Private _lastFileName As String

    ''' <summary>
    ''' Holds the result grid's right-hand column range, taken again on each button click so its
    ''' background can be restyled.
    ''' </summary>
    Private _cellRange As CellRange

    ''' <summary>
    ''' Writes line by line with the file-number API. Finally releases the file number even if a
    ''' write throws. All row and link numbers are 1-based and run up to _matrixSize.
    ''' </summary>
    Public Sub SaveXMLFile(ByVal PfadDateiName As String)
        Dim filenumber As Integer

        ' Hilfsvariable für Schleife
        Dim index As Integer
        Dim index2 As Integer
        Dim sZeile As String

        filenumber = FreeFile()

        FileOpen(filenumber, PfadDateiName, OpenMode.Output)
        Try
        sZeile = LTrim("<?xml version=""1.0"" encoding=""UTF-8""?> ")
        PrintLine(filenumber, sZeile)
        PrintLine(filenumber, "")
        PrintLine(filenumber, "")
        PrintLine(filenumber, "")
        sZeile = LTrim("" & Format(_matrixSize, "") & "")
        PrintLine(filenumber, sZeile)
        PrintLine(filenumber, "")

        ' One block per row, holding its number, label, factor and the two Sizes entries.
        For index = 1 To _matrixSize
            PrintLine(filenumber, "")
            PrintLine(filenumber, "" & Format(index, "") & "")
            PrintLine(filenumber, "" & UiDefaults.LabelTexts(index) & "")
            PrintLine(filenumber, "" & UiDefaults.Factors(index) & "")
            PrintLine(filenumber, "" & Format(UiDefaults.Sizes(index, 1), "") & "")
            PrintLine(filenumber, "" & Format(UiDefaults.Sizes(index, 2), "") & "")
            PrintLine(filenumber, "")
        Next

        PrintLine(filenumber, "")
        PrintLine(filenumber, "")

        ' The reset makes link numbers start at 1 in every file and run on across rows. For
        ' example, if row 1 has two children and row 3 has one, the links are numbered 1, 2, 3 and
        ' LinkCount ends at 3.
        UiDefaults.LinkCount = 0

        For index = 1 To _matrixSize
            If UiDefaults.ChildCounts(index) > 0 Then
                For index2 = 1 To UiDefaults.ChildCounts(index)
                    UiDefaults.LinkCount = UiDefaults.LinkCount + 1
                    PrintLine(filenumber, "")
                    PrintLine(filenumber, "" & Format(UiDefaults.LinkCount, "") & "")
                    PrintLine(filenumber, "" & Format(index, "") & "")
                    PrintLine(filenumber, "" & Format(UiDefaults.Ranks(index, index2), "") & "")
                    ' Slots is indexed by the rank value itself as its column, not by index2.
                    PrintLine(filenumber, "" & Format(UiDefaults.Slots(index, UiDefaults.Ranks(index, index2)), "") & "")
                    PrintLine(filenumber, "")
                Next
            End If
        Next

        PrintLine(filenumber, "")
        PrintLine(filenumber, "")
        sZeile = LTrim("</file>")
        PrintLine(filenumber, sZeile)
        Finally
        FileClose(filenumber)
        End Try

        ' Reached only when no write threw, since Finally does not swallow the exception.
        UiDefaults.ShowWarnings2 = False

    End Sub

#Region "NeueGrid Datumstabellen"

#Region "alt für Umdenkensvorlage"

    Private Sub OnSaveClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SpeichernToolStripMenuItem.Click
        Dim DateiName As String
        Dim SaveDialog1 As SaveFileDialog

        ' Save-Dialog anzeigen
        SaveDialog1 = Me.SaveFileDialog1

        SaveDialog1.DefaultExt = ""
        SaveDialog1.Filter = ""
        SaveDialog1.Title = SharedState.XmlFilter

        If _lastFileName = "" Then
            SaveDialog1.FileName = ""
        Else
            SaveDialog1.FileName = _lastFileName
        End If

        If SaveDialog1.ShowDialog(Me) = DialogResult.OK Then
            DateiName = SaveDialog1.FileName
        Else
            ' Cancelling writes nothing and leaves UiDefaults.MaxIndex unchanged.
            Exit Sub
        End If

        UiDefaults.MaxIndex = _matrixSize

        SaveXMLFile(DateiName)

    End Sub
#End Region
    ''' <summary>
    ''' Any text other than the setup or solve text does nothing. Each pass switches the text to the
    ''' other pass.
    ''' </summary>
    Private Sub OnSetUpOrSolveClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim i As Integer
        Dim j As Integer

        ' sichern, um Initiator zu prüfen
        Dim sSchalterText As String

        sSchalterText = Me.Button1.Text

        If sSchalterText = "" & SharedState.SetupText Then

            ' Koeffizienten zurücksetzen
            For i = 1 To _matrixSize
                ' Everything is zeroed first, because blank off-diagonal cells are skipped below
                ' and must leave 0.
                For j = 1 To _matrixSize
                    Coefficients(i, j) = 0
                Next
            Next

            ' Koeffizienten und rechte Seite aus dem Grid übernehmen
            For i = 1 To _matrixSize
                ' Column _matrixSize+1 holds the right-hand side. A blank cell keeps
                ' InverseMatrix's earlier value, which is still copied into Factors.
                If CStr(Me.C1FlexGridSystem(i, _matrixSize + 1)) <> "" Then
                    InverseMatrix(i, 1) = CSng(Me.C1FlexGridSystem(i, _matrixSize + 1))
                End If
                UiDefaults.Factors(i) = InverseMatrix(i, 1)

                For j = 1 To _matrixSize
                    ' The diagonal is fixed at 1 whatever the grid holds, and off-diagonal values
                    ' are negated, giving the identity minus the grid. For example, 0.3 in row 1,
                    ' column 2 gives Slots(1,2)=0.3 and Coefficients(1,2)=-0.3.
                    If j = i Then
                        Coefficients(i, j) = 1
                    Else
                        ' CSng throws on non-numeric text, leaving the arrays partly updated.
                        If CStr(Me.C1FlexGridSystem(i, j)) <> "" Then
                            UiDefaults.Slots(i, j) = CSng(Me.C1FlexGridSystem(i, j))
                        Else
                            UiDefaults.Slots(i, j) = 0
                        End If
                        If CStr(Me.C1FlexGridSystem(i, j)) <> "" Then
                            Coefficients(i, j) = -CSng(Me.C1FlexGridSystem(i, j))
                        End If
                    End If
                Next
            Next

            ' Koeffizienten anzeigen
            For i = 1 To _matrixSize
                For j = 1 To _matrixSize
                    Me.C1FlexGridResult(i, j) = Coefficients(i, j)
                Next
                ' The solution column is emptied and its background reset to the window colour
                ' until a solve fills it.
                Me.C1FlexGridResult(i, _matrixSize + 1) = ""
            Next

            Me.C1FlexGridResult(0, 0) = ""
            _cellRange = Me.C1FlexGridResult.GetCellRange(1, _matrixSize + 1, _matrixSize, _matrixSize + 1)
            _cellRange.StyleNew.BackColor = SystemColors.Window
            Me.Button1.Text = "" & SharedState.SolveText

        ElseIf sSchalterText = "" & SharedState.SolveText Then

            _exportStarted = 1
            _columnIndex = 30
            EndIndex = 1

            ' Whatever InvertMatrix leaves in Coefficients and column 1 of InverseMatrix is what
            ' gets displayed below.
            InvertMatrix()

            ' Ergebnis anzeigen
            For i = 1 To _matrixSize
                For j = 1 To _matrixSize
                    Me.C1FlexGridResult(i, j) = Coefficients(i, j)
                Next
                Me.C1FlexGridResult(i, _matrixSize + 1) = InverseMatrix(i, 1)
            Next

            Me.C1FlexGridResult(0, 0) = ""
            _cellRange = Me.C1FlexGridResult.GetCellRange(1, _matrixSize + 1, _matrixSize, _matrixSize + 1)
            ' Light green sets the filled right-hand column apart after solving.
            _cellRange.StyleNew.BackColor = Color.LightGreen
            Me.Button1.Text = "" & SharedState.SetupText

        End If

    End Sub
#End Region

End Class
End Namespace
