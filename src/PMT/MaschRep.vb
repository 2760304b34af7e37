' Handles the menu, help and keyboard events of this grid report form: print and Excel menu items
' call drucken and exportToExcel, help opens a PDF named by a language resource, and key presses
' resize the font of list2. The other handlers are empty.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class MaschRep
    Inherits System.Windows.Forms.Form


    Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click
        drucken()
    End Sub

    Private Sub CloseForm(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub HandlePaint(sender As Object, e As PaintEventArgs)

    End Sub

    Private Sub HandleUnusedEvent(sender As Object, e As EventArgs)

    End Sub

    Private Sub Maschine_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Opens the same PDF as OnHelpRequested does, but without checking FlexGridHelpers.IsReady
    ''' first.
    ''' </summary>
    Public Sub HilfeAufrufen()
        Dim hilfedatei As String
        hilfedatei = SprachRessource(12310)
        Call HilfeAnzeigenPDF(Me, hilfedatei)
        Exit Sub
    End Sub

    Private Sub OnHelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
        ' While IsReady is false, help opens a fixed topic instead of the PDF.
        If Not Helpers.FlexGridHelpers.IsReady Then
            Call HilfeAnzeigenTHEMA(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, 171868)
            Exit Sub
        End If
        Dim hilfedatei As String
        hilfedatei = SprachRessource(12310)
        Call HilfeAnzeigenPDF(Me, hilfedatei)
        Exit Sub
    End Sub

    Private Sub OnGridKeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress

        ' Escape is left unhandled, so it reaches the form's other handling.
        If e.KeyChar = ChrW(Keys.Escape) Then
            Exit Sub
        End If
        ' Font scaling works only while showHelpHints is set.
        If Geometry.UiDefaults.showHelpHints Then
            Dim fsize As Single
            Dim key As Char
            key = e.KeyChar

            Select Case key
                ' Each press multiplies the size by 1.1, so 10 pt becomes 11 pt. Setting Handled
                ' stops the key from being processed further.
                Case "+", "#"
                    Dim flx As C1FlexGrid
                    flx = Me.list2
                    fsize = flx.Font.Size
                    fsize = fsize * 1.1
                    flx.Font = New Font(flx.Font.Name, fsize, flx.Font.Style, flx.Font.Unit)
                    e.Handled = True
                    flx = Nothing
                ' Dividing by 1.1 reverses one enlargement (11 pt back to 10 pt). The new Font
                ' keeps the name, style and unit.
                Case "-", "'"
                    Dim flx2 As C1FlexGrid
                    flx2 = Me.list2
                    fsize = flx2.Font.Size
                    fsize = fsize / 1.1
                    flx2.Font = New Font(flx2.Font.Name, fsize, flx2.Font.Style, flx2.Font.Unit)
                    e.Handled = True
                    flx2 = Nothing
            End Select
        End If
    End Sub

    Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        exportToExcel()
    End Sub
End Class
End Namespace
