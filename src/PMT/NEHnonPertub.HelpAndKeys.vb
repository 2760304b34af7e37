' Handles closing, help display and keyboard zoom for the form. The exit menu item disposes and
' closes it. Help requests open either a topic by ID or a whole help file, depending on
' FlexGridHelpers.AutoSave. Key presses scale the fonts of GridSystem and List1 together and then
' resize the first sizer row from the grid's row height.
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Helpers

Namespace PMT
Partial Public Class NEHnonPertub
    Inherits System.Windows.Forms.Form

    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Dispose()
        Me.Close()
    End Sub

    Public Sub HilfeAufrufen()
        Dim sDateiname As String

        ' This builds the same help-file path as the AutoSave branch of HandleHelpRequested, so
        ' both open one file.
        sDateiname = FlexGridHelpers.HelpFilePath & FlexGridHelpers.ColorNames(25230)
        Help.ShowHelp(Me, sDateiname)
    End Sub

    '+++ Fenster ++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    Private Sub HandleHelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
        Dim sName As String

        If Not FlexGridHelpers.AutoSave Then
            ' With AutoSave off, help opens a single topic whose ID comes from LookupByIndex
            ' instead of a file path.
            Help.ShowHelp(Me, UiDefaults.ContentTopic, HelpNavigator.TopicId, LookupByIndex(202968))
        Else
            sName = FlexGridHelpers.HelpFilePath & FlexGridHelpers.ColorNames(25230)
            Help.ShowHelp(Me, sName)
        End If
    End Sub

    Private Sub HandleGridKeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        Dim newFontSize As Single
        Dim zeichen As Char
        Dim ctFg1, ctFg As C1FlexGrid
        Dim ctFee, ctListe As C1FlexGrid

        ' Escape returns before Handled is set, so the key passes through untouched.
        If e.KeyChar = ChrW(Keys.Escape) Then Exit Sub

        If UiDefaults.showHelpHints Then
            zeichen = e.KeyChar
            ' Either key grows both fonts by 10 percent per press; for example, size 10 becomes
            ' 11.
            If zeichen = "+"c Or zeichen = "#"c Then              'Plus Taste / vergrößern
                ctFg1 = GridSystem
                newFontSize = ctFg1.Font.Size
                newFontSize = CSng(newFontSize * 1.1)
                ctFg1.Font = New Font(ctFg1.Font.Name, newFontSize, ctFg1.Font.Style, ctFg1.Font.Unit)
                e.Handled = True
                ctFg1 = Nothing
                ctFee = List1
                newFontSize = ctFee.Font.Size
                newFontSize = CSng(newFontSize * 1.1)
                ctFee.Font = New Font(ctFee.Font.Name, newFontSize, ctFee.Font.Style, ctFee.Font.Unit)
                e.Handled = True
                ctFee = Nothing
            ElseIf zeichen = "-"c Or zeichen = "'"c Then          'Minus Taste / verkleinern
                ctFg = GridSystem
                newFontSize = ctFg.Font.Size
                ' Dividing by the same 1.1 reverses one enlargement, so 11 goes back to 10.
                newFontSize = CSng(newFontSize / 1.1)
                ctFg.Font = New Font(ctFg.Font.Name, newFontSize, ctFg.Font.Style, ctFg.Font.Unit)
                e.Handled = True
                ctFg = Nothing
                ctListe = List1
                newFontSize = ctListe.Font.Size
                newFontSize = CSng(newFontSize / 1.1)
                ctListe.Font = New Font(ctListe.Font.Name, newFontSize, ctListe.Font.Style, ctListe.Font.Unit)
                e.Handled = True
                ctListe = Nothing
            End If

            ' This runs after every non-Escape key while hints are on, not only after a zoom; with
            ' a row height of 20 and a ColumnCount of 5, the sizer row becomes 20 × 7 = 140.
            C1Sizer1.Grid.Rows(1).Size = GridSystem.Rows(0).HeightDisplay * (ColumnCount + 2)
        End If
    End Sub

End Class
End Namespace
