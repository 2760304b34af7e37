' Moves the project network between this form and the shared Module1 store used by a separate
' network editor window. DatenUebergabe copies durations, edge values and resource capacities out
' to Module1. DatenUebernahme reads them back, rebuilds the Dirbed distance matrix and resizes the
' grids. The menu handler ties these together: it resets the form, exports, opens the editor
' modally, then imports and rebuilds the result table.
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Math

Namespace PMT
Partial Public Class rcpsp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies only index 1 upward, so slot 0 of each array is never touched and Module1 must
    ''' already be sized for AnzKnoten, Anzlinien and NumRes entries.
    ''' </summary>
    Sub DatenUebergabe()
        Dim i As Integer
        Dim j As Integer
        Dim jj As Integer
        Dim AnzKanten As Integer
        Dim AnzKnotenCopy As Integer
        Dim AnzVor As Integer
        AnzVor = Module1.AnzKnoten
        '*****************************************************
        'Die zum Netzplan gehörigen Daten werden eingelesen
        '*****************************************************
        For i = 1 To AnzVor
            Module1.Knotendaten(i, 1) = d(i)
        Next i
        '*****************************************************
        'Die Kantendaten werden eingelesen
        '*****************************************************
        AnzKanten = Module1.Anzlinien
        ' Each edge stores the Dirbed value between its two end nodes; for example, if
        ' Linie(3,1)=2 and Linie(3,2)=5, then Kantendaten(3,1) receives Dirbed(2,5).
        For jj = 1 To AnzKanten
            Module1.Kantendaten(jj, 1) = Module1.Dirbed(Linie(jj, 1), Linie(jj, 2))
        Next jj
        AnzKnotenCopy = NumRes
        '**************************************************
        'Die Kapazitäten werden eingelesen
        '**************************************************
        For j = 1 To AnzKnotenCopy
            Module1.RCPSPDaten(j, 1) = ResKap(j)
        Next j
    End Sub

    ''' <summary>
    ''' Reverse of DatenUebergabe; it also clears both grids and sets ErsterStart to False so the
    ''' next start is not treated as the first one.
    ''' </summary>
    Sub DatenUebernahme()
        Dim i As Integer
        Dim j As Integer
        Dim jj As Integer
        Dim AnzKnotenCopy As Integer
        Dim AnzVor As Integer
        Dim AnzKanten As Integer

        ' With fewer than two nodes a warning appears and the count is forced to 1, but the import
        ' still continues with that single node.
        If Module1.AnzKnoten < 2 Then
            MsgBox(Local.strZuwenigKnoten & "", MsgBoxStyle.Critical, Me.Text)
            Module1.AnzKnoten = 1
        End If
        NumVor = Module1.AnzKnoten

        AnzVor = Module1.AnzKnoten
        For i = 1 To AnzVor
            d(i) = Module1.Knotendaten(i, 1)
        Next i

        'Die Kapazitäten werden eingelesen
        AnzKnotenCopy = NumRes
        For j = 1 To AnzKnotenCopy
            ResKap(j) = Module1.RCPSPDaten(j, 1)
        Next j

        EingabeGrid.Clear(ClearFlags.Content)
        ErgebnisGrid.Clear(ClearFlags.Content)
        ' One extra row because row 0 holds the column headers and activities occupy rows 1
        ' through AnzKnoten.
        EingabeGrid.Rows.Count = Module1.AnzKnoten + 1
        ErgebnisGrid.Rows.Count = Module1.AnzKnoten + 1

        AnzVor = Module1.AnzKnoten
        For i = 1 To AnzVor
            EingabeGrid(i, 1) = d(i)
        Next i

        'In einer Schleife alle dirbed auf unendlich setzen
        For i = 1 To 30
            For j = 1 To 30
                Module1.Dirbed(i, j) = INF
            Next j
        Next i

        'Matrix dirbed erzeugen
        AnzKanten = Module1.Anzlinien
        ' Dirbed was reset to INF first, so a pair with no edge in Kantendaten stays INF instead
        ' of keeping a value from before the edit.
        For jj = 1 To AnzKanten
            i = Linie(jj, 1)
            j = Linie(jj, 2)
            Module1.Dirbed(i, j) = Module1.Kantendaten(jj, 1)
        Next jj

        AnzahlTextBox.Text = Module1.AnzKnoten & ""
        If Module1.AnzKnoten > 0 Then
            EingabeGrid.BeginUpdate()
            EingabeGrid.Rows.Count = Module1.AnzKnoten + 1
            EingabeGrid.Cols.Count = 10
            ErgebnisGrid.Rows.Count = Module1.AnzKnoten + 1
            ErgebnisGrid.Cols.Count = 5
            EingabeGrid.EndUpdate()
            StartButton.Text = "" & Local.strStart
        End If
        ErsterStart = False
    End Sub

    ''' <summary>
    ''' Opens the network editor and refreshes every view from whatever the editor leaves in
    ''' Module1.
    ''' </summary>
    Private Sub NetzplanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer
        Dim k As Integer

        ' Module1 gets the form's activity count before the export, so DatenUebergabe copies
        ' exactly NumVor durations.
        Module1.AnzKnoten = NumVor
        ErsterStart = False
        Diagramm.Series.Clear()
        Netzplan.Clear()
        Netzplan.Refresh()
        StartButton.Enabled = True
        ErgebnisPanel.Visible = False
        ResetTmpWerte()
        ' The export must come before ShowDialog so the editor starts from the current data.
        DatenUebergabe()
        Module1.MasterModul = "netzplntl_ini"
        ' ShowDialog waits for the window to close, so the data below are read back after editing.
        My.Forms.frmNetz.ShowDialog(Me)
        Diagramm.Annotations.Clear()

        NumVor = Module1.AnzKnoten
        AnzahlTextBox.Text = NumVor & ""
        DatenUebernahme()
        ErgebnisGrid.Clear(ClearFlags.Content)
        'Fehlende Daten für die Tabelle eingeben
        ErgebnisGrid(0, 0) = Local.strVorgang
        ErgebnisGrid(0, 1) = Local.strFAZ & ""
        ErgebnisGrid(0, 2) = Local.strFEZ & ""
        ErgebnisGrid(0, 3) = Local.strSAZ & ""
        ErgebnisGrid(0, 4) = Local.strSEZ & ""
        ' Rows are labelled from KnotBez after the import, using the possibly changed activity
        ' count.
        k = NumVor
        For i = 1 To k
            ErgebnisGrid(i, 0) = KnotBez(i)
        Next i

        Gridaufbau()
        bild3(0)
        TabControl1.SelectedIndex = 2
        ProfilGrid.Rows.Count = 1
        ErgebnisGrid.Rows.Count = NumVor + 1
        AnzahlTextBox.Enabled = True
        StartButton.Text = "" & Local.strStart
        StartButton.Focus()
    End Sub

End Class
End Namespace
