' Partial form code that lets the user pick one of eight numbered rules, clear a flag and open or
' save a project file. Each rule method ticks its own menu item, unticks the other seven and
' stores the rule's number in the shared field Regel. The open and save methods share Dateiname as
' the current file name: it seeds each dialog and is updated after a confirmed choice. Opening
' empties both tables and the AddFlow1 diagram before OpenXMLFile reads the chosen file, while
' saving copies NumVor into AnzKnoten before SaveXMLFile runs.
Namespace PMT
Partial Public Class rcpsp
    Inherits Form

    ''' <summary>
    ''' The only effect is to set the shared blnFlag field to False, so any code that reads that
    ''' flag afterwards sees False.
    ''' </summary>
    Private Sub cmdWeiter_Click(sender As Object, e As EventArgs)
        blnFlag = False
    End Sub

    ''' <summary>
    ''' All eight rule methods follow the same pattern, so at most one rule item stays ticked after
    ''' any of them runs. Adding a ninth rule means adding a line for its item to every one of these
    ''' methods.
    ''' </summary>
    Private Sub KürzesteOperationszeitToolStripMenuItem_Click(sender As Object, e As EventArgs)
        KürzesteOperationszeitToolStripMenuItem.Checked = True
        LängsteOperationszeitToolStripMenuItem.Checked = False
        AnzahlDirekterNachfolgerToolStripMenuItem.Checked = False
        GesamtPufferzeitToolStripMenuItem.Checked = False
        KapazitätsbedarfToolStripMenuItem.Checked = False
        PositionswertToolStripMenuItem.Checked = False
        GesamtanzahlAllerNachfolgerToolStripMenuItem.Checked = False
        VorgangsindexToolStripMenuItem.Checked = False
        ' Regel holds the chosen rule as a number from 1 to 8. This item gives 1, and the numbers
        ' rise in menu order.
        Regel = 1
    End Sub

    Private Sub LängsteOperationszeitToolStripMenuItem_Click(sender As Object, e As EventArgs)
        KürzesteOperationszeitToolStripMenuItem.Checked = False
        LängsteOperationszeitToolStripMenuItem.Checked = True
        AnzahlDirekterNachfolgerToolStripMenuItem.Checked = False
        GesamtPufferzeitToolStripMenuItem.Checked = False
        KapazitätsbedarfToolStripMenuItem.Checked = False
        PositionswertToolStripMenuItem.Checked = False
        GesamtanzahlAllerNachfolgerToolStripMenuItem.Checked = False
        VorgangsindexToolStripMenuItem.Checked = False
        Regel = 2
    End Sub

    Private Sub AnzahlDirekterNachfolgerToolStripMenuItem_Click(sender As Object, e As EventArgs)
        KürzesteOperationszeitToolStripMenuItem.Checked = False
        LängsteOperationszeitToolStripMenuItem.Checked = False
        AnzahlDirekterNachfolgerToolStripMenuItem.Checked = True
        GesamtPufferzeitToolStripMenuItem.Checked = False
        KapazitätsbedarfToolStripMenuItem.Checked = False
        PositionswertToolStripMenuItem.Checked = False
        GesamtanzahlAllerNachfolgerToolStripMenuItem.Checked = False
        VorgangsindexToolStripMenuItem.Checked = False
        Regel = 3
    End Sub

    Private Sub GesamtPufferzeitToolStripMenuItem_Click(sender As Object, e As EventArgs)
        KürzesteOperationszeitToolStripMenuItem.Checked = False
        LängsteOperationszeitToolStripMenuItem.Checked = False
        AnzahlDirekterNachfolgerToolStripMenuItem.Checked = False
        GesamtPufferzeitToolStripMenuItem.Checked = True
        KapazitätsbedarfToolStripMenuItem.Checked = False
        PositionswertToolStripMenuItem.Checked = False
        GesamtanzahlAllerNachfolgerToolStripMenuItem.Checked = False
        VorgangsindexToolStripMenuItem.Checked = False
        Regel = 4
    End Sub

    Private Sub KapazitätsbedarfToolStripMenuItem_Click(sender As Object, e As EventArgs)
        KürzesteOperationszeitToolStripMenuItem.Checked = False
        LängsteOperationszeitToolStripMenuItem.Checked = False
        AnzahlDirekterNachfolgerToolStripMenuItem.Checked = False
        GesamtPufferzeitToolStripMenuItem.Checked = False
        KapazitätsbedarfToolStripMenuItem.Checked = True
        PositionswertToolStripMenuItem.Checked = False
        GesamtanzahlAllerNachfolgerToolStripMenuItem.Checked = False
        VorgangsindexToolStripMenuItem.Checked = False
        Regel = 5
    End Sub

    Private Sub PositionswertToolStripMenuItem_Click(sender As Object, e As EventArgs)
        KürzesteOperationszeitToolStripMenuItem.Checked = False
        LängsteOperationszeitToolStripMenuItem.Checked = False
        AnzahlDirekterNachfolgerToolStripMenuItem.Checked = False
        GesamtPufferzeitToolStripMenuItem.Checked = False
        KapazitätsbedarfToolStripMenuItem.Checked = False
        PositionswertToolStripMenuItem.Checked = True
        GesamtanzahlAllerNachfolgerToolStripMenuItem.Checked = False
        VorgangsindexToolStripMenuItem.Checked = False
        Regel = 6
    End Sub

    Private Sub GesamtanzahlAllerNachfolgerToolStripMenuItem_Click(sender As Object, e As EventArgs)
        KürzesteOperationszeitToolStripMenuItem.Checked = False
        LängsteOperationszeitToolStripMenuItem.Checked = False
        AnzahlDirekterNachfolgerToolStripMenuItem.Checked = False
        GesamtPufferzeitToolStripMenuItem.Checked = False
        KapazitätsbedarfToolStripMenuItem.Checked = False
        PositionswertToolStripMenuItem.Checked = False
        GesamtanzahlAllerNachfolgerToolStripMenuItem.Checked = True
        VorgangsindexToolStripMenuItem.Checked = False
        Regel = 7
    End Sub

    Private Sub VorgangsindexToolStripMenuItem_Click(sender As Object, e As EventArgs)
        KürzesteOperationszeitToolStripMenuItem.Checked = False
        LängsteOperationszeitToolStripMenuItem.Checked = False
        AnzahlDirekterNachfolgerToolStripMenuItem.Checked = False
        GesamtPufferzeitToolStripMenuItem.Checked = False
        KapazitätsbedarfToolStripMenuItem.Checked = False
        PositionswertToolStripMenuItem.Checked = False
        GesamtanzahlAllerNachfolgerToolStripMenuItem.Checked = False
        VorgangsindexToolStripMenuItem.Checked = True
        ' 8 is the highest number any of these methods assigns to Regel.
        Regel = 8
    End Sub

    ''' <summary>
    ''' Reuses the form's OpenFileDialog1, so its filter, title and file name stay set between
    ''' calls.
    ''' </summary>
    Private Sub ÖffnenToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim Pfad As String
        Dim Datei As OpenFileDialog
        Datei = OpenFileDialog1
        Datei.Filter = Local.strTextWord
        Datei.DefaultExt = ""
        Datei.Title = ""
        ' An empty Dateiname means no file has been opened or saved through these methods yet, so
        ' the default name from Local.strFile is offered instead.
        If Dateiname = "" Then
            Datei.FileName = Local.strFile
        Else
            Datei.FileName = Dateiname
        End If
        If Datei.ShowDialog(Me) = DialogResult.OK Then
            ' The tables and diagram are cleared only for a confirmed file, so cancelling keeps
            ' the project that is loaded.
            Tabelle1.Clear()
            tblEingabe.Clear()
            ' SelectAll followed by DeleteSel removes every item from the diagram. Node drawing is
            ' then turned off while the file loads.
            AddFlow1.SelectAll()
            AddFlow1.DeleteSel()
            AddFlow1.CanDrawNode = False
            Pfad = Datei.FileName
            ' Dateiname is set before OpenXMLFile runs, so if loading throws, the new path is
            ' still recorded.
            Dateiname = Pfad
            OpenXMLFile(Pfad)
        End If
        ' This also runs after a cancel, and the title then shows the unchanged Dateiname.
        Aktuellerpfad = Dateiname
        Me.Text = AktuellerFormName & "" & Aktuellerpfad
    End Sub

    ''' <summary>
    ''' Uses the same dialog pattern as opening, but with SaveFileDialog1 and a title from
    ''' Local.strSpeichern.
    ''' </summary>
    Private Sub SpeichernToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim Pfad As String
        Dim Datei As SaveFileDialog
        Datei = SaveFileDialog1
        Datei.Filter = Local.strTextWord
        Datei.DefaultExt = ""
        Datei.Title = Local.strSpeichern
        If Dateiname = "" Then
            Datei.FileName = Local.strFile
        Else
            Datei.FileName = Dateiname
        End If
        ' A cancelled dialog returns here, before anything is written and before Dateiname
        ' changes.
        If Datei.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Pfad = Datei.FileName
        ' AnzKnoten is set to NumVor just before the save, so both fields hold the same count when
        ' SaveXMLFile runs.
        AnzKnoten = NumVor
        SaveXMLFile(Pfad)
        ' Dateiname is updated only after SaveXMLFile returns, so a save that throws keeps the
        ' previous name. Unlike opening, this method leaves the window title unchanged.
        Dateiname = Datei.FileName
    End Sub

End Class
End Namespace
