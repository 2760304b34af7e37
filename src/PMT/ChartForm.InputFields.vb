' Reads one entry of four numeric series from text boxes, scales each with ComputeScaleValue and
' stores it at the shared index MaxFirstArraysDim, then adds up the fourth series by groups into
' AverageValues and lists the totals in list2. It also opens help and lets the keyboard enlarge or
' shrink the fonts of the two grids. The LostFocus handlers write the current entry, while
' AccumulateTotals reads only entries 1 to MaxFirstArraysDim - 1, the ones before it.
Namespace PMT
Partial Public Class ChartForm
    Inherits System.Windows.Forms.Form

    ' Arrays für Berechnungen dynamische Lexis-Graphik

    Private MaxFirstArraysDim As Integer


    Private Sub OnExitClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' When ClTextBox loses focus, the scaled text of ClientTextBox goes into YValues at the
    ''' current entry index. The next three handlers do the same for MaxValues, XValues and
    ''' MinValues.
    ''' </summary>
    Private Sub StoreSecondSeries(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClTextBox.LostFocus
        YValues(MaxFirstArraysDim) = ComputeScaleValue(ClientTextBox.Text)
    End Sub

    Private Sub StoreThirdSeries(ByVal sender As Object, ByVal e As System.EventArgs) Handles CpTextBox.LostFocus
        MaxValues(MaxFirstArraysDim) = ComputeScaleValue(PathTextBox.Text)
    End Sub

    Private Sub StoreFirstSeries(ByVal sender As Object, ByVal e As System.EventArgs) Handles CrTextBox.LostFocus
        XValues(MaxFirstArraysDim) = ComputeScaleValue(ReferenceTextBox.Text)
    End Sub

    Private Sub StoreFourthSeries(ByVal sender As Object, ByVal e As System.EventArgs) Handles DjTextBox.LostFocus
        ' An empty box or text that is not a number reads as 0, which the check below refuses for
        ' the first entry.
        MinValues(MaxFirstArraysDim) = ComputeScaleValue(SourceTextBox.Text)

        ' Only the first entry must be positive. The error is shown and focus returns to the box
        ' so the value can be corrected, but the stored value is not undone.
        If MaxFirstArraysDim = 1 And MinValues(MaxFirstArraysDim) <= 0 Then
            MsgBox(Localization.SharedState.MessagePrefix & GetResourceObject(28152), MsgBoxStyle.Critical, Me.Text)
            SourceTextBox.Focus()
        End If
    End Sub

    Private Sub AccumulateTotals(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim pos As Integer
        Dim n As Integer

        ' Totals are cleared first so that a repeated run does not add to old sums. Group start
        ' indexes must stay within 1 to 50.
        For n = 1 To 50
            AverageValues(n) = 0
        Next

        pos = MaxFirstArraysDim - 1
        ' Walks the groups backwards, from the last complete entry down. PointIndexes(pos) is the
        ' first index of the group that ends at pos, and that group's MinValues are summed into
        ' AverageValues at that first index. Example: with MaxFirstArraysDim = 5, PointIndexes(4)
        ' = 3 and PointIndexes(2) = 1, entries 3 to 4 go into AverageValues(3), entries 1 to 2 go
        ' into AverageValues(1), and the walk stops at pos 0. It ends only if each
        ' PointIndexes(pos) lies between 1 and pos.
        Do While pos > 0
            For n = PointIndexes(pos) To pos
                AverageValues(PointIndexes(pos)) = AverageValues(PointIndexes(pos)) + MinValues(n)
            Next
            pos = PointIndexes(pos) - 1
        Loop

        list2.AddItem(Localization.SharedState.ListPrefix & GetResourceObject(2656))

        ' Only positive totals are listed, so a group whose values sum to 0 or less is left out.
        For pos = 1 To MaxFirstArraysDim - 1
            If AverageValues(pos) > 0 Then
                list2.AddItem(GetResourceObject(50720) & CStr(pos) & GetResourceObject(50728) & CStr(AverageValues(pos)))
            End If
        Next

        ' Scrolls the grid so that the newest rows are in view.
        list2.TopRow = list2.Rows.Count - 1

        SourceTextBox.Focus()
    End Sub

    ''' <summary>
    ''' Aufruf des Hilfedokuments
    ''' </summary>
    Public Sub HilfeAufrufen()
        Dim HilfeThemaID As String
        HilfeThemaID = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(24410)
        Help.ShowHelp(Me, HilfeThemaID)


    End Sub

    ''' <summary>
    ''' Aufruf der OnLine Hilfe
    ''' </summary>
    Private Sub HandleHelpRequest(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Dim HilfeThemaID As String
        ' When IsReady is set, help opens at the built file path; otherwise it opens a topic by ID
        ' in the default help content.
        If Helpers.FlexGridHelpers.IsReady Then
            HilfeThemaID = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(24410)
            Help.ShowHelp(Me, HilfeThemaID)
        Else
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, GetResourceObject(50738))
        End If

    End Sub


    Private Sub HandleKeyPressZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress


        Dim form_font As Single = 8
        Dim ascii As Char
        Dim list1 As C1.Win.C1FlexGrid.C1FlexGrid
        Dim list2 As C1.Win.C1FlexGrid.C1FlexGrid
        Dim list1Klein As C1.Win.C1FlexGrid.C1FlexGrid
        Dim list2Klein As C1.Win.C1FlexGrid.C1FlexGrid

        ' Escape passes through untouched, and zooming works only while showHelpHints is on.
        If e.KeyChar = Chr(Keys.Escape) Then
            Exit Sub
        End If

        If Not Geometry.UiDefaults.showHelpHints Then
            Exit Sub
        End If

        ascii = e.KeyChar

        Select Case ascii

            ' Schriftart größer machen
            Case "+"c, "#"c
                list2 = Me.list2
                form_font = CSng(list2.Font.Size)
                ' Each step scales by 1.1, and shrinking divides by the same factor, so a step up
                ' followed by a step down returns to the start size: 8 becomes 8.8, then 8 again.
                ' Setting Handled stops the key from reaching the focused control as text.
                form_font *= 1.1
                list2.Font = New System.Drawing.Font(list2.Font.Name, form_font, list2.Font.Style, list2.Font.Unit)
                e.Handled = True
                list2 = Nothing

                list1 = Me.list1
                form_font = CSng(list1.Font.Size)
                form_font *= 1.1
                list1.Font = New System.Drawing.Font(list1.Font.Name, form_font, list1.Font.Style, list1.Font.Unit)
                e.Handled = True
                list1 = Nothing

            ' Schriftart kleiner machen
            Case "-"c, "'"c
                list2Klein = Me.list2
                form_font = CSng(list2Klein.Font.Size)
                form_font /= 1.1
                list2Klein.Font = New System.Drawing.Font(list2Klein.Font.Name, form_font, list2Klein.Font.Style, list2Klein.Font.Unit)
                e.Handled = True
                list2Klein = Nothing

                list1Klein = Me.list1
                form_font = CSng(list1Klein.Font.Size)
                form_font /= 1.1
                list1Klein.Font = New System.Drawing.Font(list1Klein.Font.Name, form_font, list1Klein.Font.Style, list1Klein.Font.Unit)
                e.Handled = True
                list1Klein = Nothing

        End Select

    End Sub

End Class
End Namespace
