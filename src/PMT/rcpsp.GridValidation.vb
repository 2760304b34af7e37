' Validates edits to the glsys grid: column 0 renames an activity in KnotBez, while other cells
' must parse as numbers, with column 1 feeding d and column 3 feeding ResKap. An accepted numeric
' edit hides netzplan, zeroes FAZ, FEZ, SAZ, SEZ and GP, and rebuilds the grid before calling
' ResetTmpWerte and bild3(0).
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class rcpsp
    Inherits System.Windows.Forms.Form

#Region "Categories"
#End Region

    Private Sub glsys_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs)
        Dim i, j As Integer
        If e.Col = 0 And e.Row = 0 Then Exit Sub
        ' Rows past NumVor hold no activity, so edits there change nothing.
        If e.Row > NumVor Then Exit Sub
        If e.Col = 0 And e.Row <= NumVor Then
            KnotBez(e.Row) = sender.Editor.Text
            Exit Sub
        End If
        ErrorProvider1.SetError(CType(sender, Control), "")
        Try
            ' CDbl only tests that the text is numeric; on failure the Catch shows the error,
            ' blanks the editor and cancels the edit.
            Dim test As Double = CDbl(sender.Editor.Text)
            i = e.Row
            j = e.Col
            Select Case j
                Case 1
                    d(i) = CSng(sender.Editor.Text)
                Case 2
                Case 4
                Case 0
                    KnotBez(i) = sender.Editor.Text
                Case 3
                    If e.Row <= NumRes Then
                        ' "4.6" becomes CSng 4.6, then CInt rounds it to 5.
                        ResKap(i) = CInt(CSng(sender.Editor.Text))
                        Resmodif = True
                    End If
            End Select
            netzplan.Refresh()
            netzplan.Update()
            netzplan.Visible = False
        Catch ex As Exception
            ErrorProvider1.SetError(CType(sender, Control), Local.strEingabedatenfehler)
            sender.Editor.Text = ""
            e.Cancel = True
            Exit Sub
        End Try
        ' Clearing the content and zeroing the arrays keeps old results from sitting beside
        ' changed input.
        glsys.Clear(ClearFlags.Content)

        For i = 1 To NumVor
            FAZ(i) = 0
            FEZ(i) = 0
            SAZ(i) = 0
            SEZ(i) = 0
            GP(i) = 0
            glsys(i, 0) = KnotBez(i)
        Next

        glsys(0, 0) = Local.strVorgang
        glsys(0, 1) = Local.strFAZ & ""
        glsys(0, 2) = Local.strFEZ & ""
        glsys(0, 3) = Local.strSAZ & ""
        glsys(0, 4) = Local.strSEZ & ""
        ResetTmpWerte()
        bild3(0)
        lblStatus.Text = "" & Local.strStart
    End Sub

End Class
End Namespace
