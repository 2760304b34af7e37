' Reads a GAMS result text file picked by the user and parses comma-separated records until a
' dashed separator line. Each record's values go into form-level arrays indexed by row and column.
' The fgErgebnis grid is then rebuilt with a header, a cost matrix and a total-cost line, and
' FillGrid refreshes the main grid. A second routine shows or hides the optimization menu items
' from four Geometry.UiDefaults flags.
Imports System.Text.RegularExpressions
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class GanttChartForm2
    Inherits System.Windows.Forms.Form

#Region "GAMS-Ergebnis einlesen"
    Public Sub GAMSErgebnisEinlesen()

        Dim Nr As Integer
        Dim Ausgabe As String
        Dim Ofd As OpenFileDialog
        Dim Ergebnis As String
        Dim Zeilen() As String
        Dim Zeile As Integer
        Dim Spalte As Integer
        Dim UntereGrenze As Single
        Dim Wert As Single
        Dim Zuordnung As Single
        Dim Meldung As String
        Dim Zelle As CellRange
        Dim Felder() As String

        Ofd = OpenFileDialog1
        Ofd.DefaultExt = "txt"
        Ofd.Filter = "GAMS-Ergebnis (*.txt)|*.txt|Alle Dateien (*.*)|*.*"
        Ofd.Title = "GAMS-Results \ *.txt"
        Ofd.FileName = "ergebnis.txt"
        ' Replaces the bare name with the same file name in the user's Personal (Documents)
        ' folder.
        Ofd.FileName = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\ergebnis.txt"
        If Ofd.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        If Len(Ofd.FileName) = 0 Then Exit Sub

        Using Sr As New IO.StreamReader(Ofd.FileName)
            Ergebnis = Sr.ReadToEnd
        End Using
        ReDim Zeilen(200)
        ' Splits only on CRLF, so a file with bare LF line endings yields a single element.
        Zeilen = Split(Ergebnis, vbCrLf, -1)
        Meldung = ""

        ' Nr starts at 0. If no line contains the dashed separator, the loop reads past the last
        ' element and throws.
        Do Until Zeilen(Nr).Contains("-----------------------------------------------------------------------------")
            ReDim Felder(10)
            Felder = Split(Zeilen(Nr), ",", -1)
            Nr += 1
            ' A line such as "v(a, 2, 4), 1" splits into four fields: spaces are removed to give
            ' row 2, ")" is stripped to give column 4, and the trimmed value is 1.
            If Felder(0).Contains("eps") Then
                Zeile = CInt(Regex.Replace(Felder(1), " ", ""))
                Spalte = CInt(Felder(2).Replace(")", ""))
                UntereGrenze = CSng(Trim(Felder(3)))
                _lowerBounds(Zeile, Spalte) = UntereGrenze
                ' Lower bounds also seed CostGrid, so the cost matrix shown below starts from
                ' these values.
                CostGrid(Zeile, Spalte) = UntereGrenze
            ElseIf Felder(0).Contains("v(") Then
                Zeile = CInt(Regex.Replace(Felder(1), " ", ""))
                Spalte = CInt(Felder(2).Replace(")", ""))
                Zuordnung = CSng(Trim(Felder(3)))
                ' CInt rounds the Single, so 0.9999 is stored as 1.
                _assignmentMatrix(Zeile, Spalte) = CInt(Zuordnung)
            ElseIf Felder(0).Contains("x(") Then
                Zeile = CInt(Regex.Replace(Felder(1), " ", ""))
                Spalte = CInt(Felder(2).Replace(")", ""))
                Wert = CSng(Trim(Felder(3)))
                ValueGrid(Zeile, Spalte) = Wert
            End If
        Loop

        fgErgebnis.Rows.Count = 0
        ' Column 0 holds the row labels, hence _columnCount + 1 columns.
        fgErgebnis.Cols.Count = _columnCount + 1
        fgErgebnis.Rows.Count = 0
        fgErgebnis.Cols.Count = _columnCount + 1
        fgErgebnis.AddItem("GAMS-Ergebnis")
        With fgErgebnis
            Zelle = .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1)
            Zelle.StyleNew.BackColor = Color.AliceBlue
        End With

        ' The objective value is taken before BerechneKostenundZeiten runs.
        _objectiveValue = _resultValues(1)
        BerechneKostenundZeiten()
        Ausgabe = "Kosten und Zeiten"
        fgErgebnis.AddItem(Ausgabe)

        Ausgabe = "i \ j"
        For Nr = 1 To _columnCount
            ' Nr is reused as the column counter. "00" formats the headers as 01, 02, and so on.
            Ausgabe = Ausgabe & vbTab & Format(Nr, "00")
        Next
        fgErgebnis.AddItem(Ausgabe)
        With fgErgebnis
            Zelle = .GetCellRange(.Rows.Count - 1, 1, .Rows.Count - 1, .Cols.Count - 1)
            Zelle.StyleNew.BackColor = Color.LightYellow
        End With

        For Zeile = 1 To _rowCount
            ' Widths are set only for indexes below the column count, so extra rows leave the
            ' widths unchanged.
            If Zeile < fgErgebnis.Cols.Count Then fgErgebnis.Cols(Zeile).Width = CInt(fgErgebnis.ClientSize.Width / fgErgebnis.Cols.Count)
            Ausgabe = Format(Zeile, "")
            For Spalte = 1 To _columnCount
                Ausgabe = Ausgabe & vbTab & CostGrid(Zeile, Spalte)
            Next
            fgErgebnis.AddItem(Ausgabe)
        Next
        With fgErgebnis
            ' Starting _rowCount rows above the end covers exactly the cost rows just added.
            Zelle = .GetCellRange(.Rows.Count - _rowCount, 1, .Rows.Count - 1, .Cols.Count - 1)
            Zelle.StyleNew.BackColor = Color.LightGreen
        End With

        Ausgabe = "Gesamtkosten: " & Format(TotalCost, "")
        fgErgebnis.AddItem(Ausgabe)
        ' Meldung is never filled in, so this clears the status label.
        ToolStripStatusLabel1.Text = Meldung
        FillGrid(Nothing, Nothing)
    End Sub
#End Region
#Region "Menüeinträge aktualisieren"
    Private Sub UpdateMenuStates()
        ' The Optimization menu is hidden only when all four flags are false. Nothing in this
        ' routine sets it visible again.
        If Not Geometry.UiDefaults.IsLockedFlag And Not Geometry.UiDefaults.IsActiveFlag And Not Geometry.UiDefaults.IsVisibleFlag And Not Geometry.UiDefaults.IsDirtyFlag Then
            OptimizationToolStripMenuItem.Visible = False
        End If

        If Geometry.UiDefaults.IsLockedFlag Then
            AmplLocalFileToolStripMenuItem.Visible = True
            AmplNeosFileToolStripMenuItem.Visible = True
            OnlineOptimizeToolStripMenuItem.Visible = True
        Else
            AmplLocalFileToolStripMenuItem.Visible = False
            AmplNeosFileToolStripMenuItem.Visible = False
            OnlineOptimizeToolStripMenuItem.Visible = False
        End If

        If Geometry.UiDefaults.IsActiveFlag Then
            GamsFileToolStripMenuItem.Visible = True
            GamsResultImportToolStripMenuItem.Visible = True
        Else
            GamsFileToolStripMenuItem.Visible = False
            GamsResultImportToolStripMenuItem.Visible = False
        End If

        If Not Geometry.UiDefaults.IsLockedFlag And Not Geometry.UiDefaults.IsActiveFlag Then
            ' The separator is only ever hidden here. When IsDirtyFlag is false it is hidden again
            ' below, whatever these two flags say.
            PythonToolStripSeparator.Visible = False
        End If

        If Geometry.UiDefaults.IsDirtyFlag Then
            PythonModelToolStripMenuItem.Visible = True
        Else
            PythonToolStripSeparator.Visible = False
            PythonModelToolStripMenuItem.Visible = False
        End If
    End Sub
#End Region
End Class
End Namespace
