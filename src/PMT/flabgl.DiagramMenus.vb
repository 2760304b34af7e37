' Connects the chart menu items to the form's chart routines through Handles clauses, so each
' click only forwards to afChartSpeichern, afChartClipboard or afChartDrucken, while the GAMS item
' passes a looked-up value to GAMSModellSchreiben.
Namespace PMT
    Partial Public Class flabgl
        Inherits System.Windows.Forms.Form

        Private Sub SaveChartClick(sender As Object, e As EventArgs) Handles AddflowSpeichernImWMFFormatToolStripMenuItem.Click
            afChartSpeichern()
        End Sub

        Private Sub CopyChartClick(sender As Object, e As EventArgs) Handles AddflowKopierenToolStripMenuItem.Click
            afChartClipboard()
        End Sub

        Private Sub PrintChartClick(sender As Object, e As EventArgs) Handles AddflowDruckenToolStripMenuItem.Click
            afChartDrucken()
        End Sub

        Private Sub NoOpClick(sender As Object, e As EventArgs)
        End Sub

        Private Sub WriteGamsModelClick(sender As Object, e As EventArgs) Handles GAMSDateiErzeugenToolStripMenuItem.Click
            ' The argument is what GetLookupItem returns for key 7058, converted with CStr; a
            ' value that cannot become a String throws here, before GAMSModellSchreiben runs.
            GAMSModellSchreiben(CStr(GetLookupItem(7058)))
        End Sub
    End Class
End Namespace
