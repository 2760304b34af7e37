' Picks a sequencing mode from the form's radio buttons, rebuilds the grid values for that mode
' and then redraws the Gantt chart, showing any chart error in a message box. The FCFS choice is
' refused when every entry of _cellWidths is equal, and the index option is used instead.
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.Devices
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing.PrintDocument
Imports System.Drawing.Imaging

Namespace PMT
Partial Public Class Ablauf
    Inherits Form

    Private Sub ApplySequencingRule()
        Dim modus As Integer
        Dim spalte As Integer
        Dim letzteSpalte As Integer
        List2.Clear()
        Ergeb.Visible = True
        If radFCFS.Checked Then
            modus = 1
            _hasPendingChanges = False
            letzteSpalte = _columnCount
            For spalte = 2 To letzteSpalte
                ' _hasPendingChanges serves here as a flag that some adjacent pair differs; with
                ' widths 3, 3, 3 it stays False.
                If _cellWidths(spalte) <> _cellWidths(spalte - 1) Then
                    _hasPendingChanges = True
                End If
            Next
            If Not _hasPendingChanges Then
                MsgBox(ResourceKeys.CellText.nnhBVXZcXUf, MsgBoxStyle.Exclamation, Me.Text)
                _hasPendingChanges = True
                ' Checking this button makes the later radAuftragsIndex test set mode 9 in place
                ' of 1.
                radAuftragsIndex.Checked = True
            End If
        End If
        ' A later check overrides an earlier one, and if no button is checked modus stays 0.
        If radKOZ.Checked Then
            modus = 2
        End If
        If radLiefertermin.Checked Then
            modus = 3
        End If
        If radHodgson.Checked Then
            modus = 4
        End If
        If radAuftragsIndex.Checked Then
            modus = 9
        End If
        If radLOZ.Checked Then
            modus = 6
        End If
        RebuildGridValues(modus)
        Try
            Ganttchart()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

End Class
End Namespace
