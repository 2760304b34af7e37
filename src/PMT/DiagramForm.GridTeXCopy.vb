' Copies a grid's contents as TeX from a context-menu click: the handler finds which grid the menu
' was opened over, takes that grid's row and column counts, and hands them to CopyGridAsTex. A
' second handler only opens help.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class DiagramForm
        Inherits System.Windows.Forms.Form

        Private Sub OnTexCopyClick(ByVal sender As Object, ByVal e As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
            Dim zeilen As Integer
            Dim spalten As Integer

            ' SourceControl is the grid the menu was opened over; its Name is matched against
            ' names returned by GetResourceObject.
            Select Case Me.ContextMenuStrip1.SourceControl.Name
                Case GetResourceObject(31264)
                    zeilen = Me.List1.Rows.Count
                    spalten = Me.List1.Cols.Count
                Case GetResourceObject(110862)
                    zeilen = Me.List20.Rows.Count
                    spalten = Me.List20.Cols.Count
                Case GetResourceObject(110920)
                    zeilen = Me.List21.Rows.Count
                    spalten = Me.List21.Cols.Count
                Case GetResourceObject(111060)
                    zeilen = Me.Daten0.Rows.Count
                    spalten = Me.Daten0.Cols.Count
                Case GetResourceObject(111076)
                    zeilen = Me.Daten1.Rows.Count
                    spalten = Me.Daten1.Cols.Count
                Case GetResourceObject(110958)
                    zeilen = Me.Konstanten0.Rows.Count
                    spalten = Me.Konstanten0.Cols.Count
                Case GetResourceObject(110984)
                    zeilen = Me.Konstanten1.Rows.Count
                    spalten = Me.Konstanten1.Cols.Count
                Case GetResourceObject(111034)
                    zeilen = Me.Konstanten2.Rows.Count
                    spalten = Me.Konstanten2.Cols.Count
            End Select

            ' A name that matches no case leaves both counts at 0, and the copy still runs. Any
            ' exception from the C1FlexGrid cast or from the copy is swallowed, so the click
            ' reports nothing.
            Try
                CopyGridAsTex(CType(Me.ContextMenuStrip1.SourceControl, C1FlexGrid), zeilen, spalten)
            Catch ex As Exception
            End Try

        End Sub

        Private Sub HandleHelpRequest(ByVal sender As Object, ByVal e As EventArgs)
            ' Ignores sender and e.
            HilfeAufrufen()
        End Sub

    End Class
End Namespace
