' Manages the task inputs for the form's balancing data. The precedence menu item hands the task
' count and factors to a modal editor through the shared Geometry.UiDefaults store, then rebuilds
' state after the editor closes. Grid edits rename tasks or set non-negative factors. Three linked
' boxes keep quantity equal to total time divided by cycle time. Changing cycle time or quantity
' clears earlier results and re-enables Button1.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class flabgl
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Geometry.UiDefaults is filled before ShowDialog because the editor runs modally.
        ''' Everything after ShowDialog runs only once the dialog closes: the result grids are cut
        ''' back to their header rows and the input boxes are unlocked.
        ''' </summary>
        Private Sub OnPrecedenceGraphClick(ByVal sender As Object, ByVal e As EventArgs) Handles VorranggraphToolStripMenuItem.Click
            Geometry.UiDefaults.MaxIndex = _maxIndex
            ClearFlow(AddFlow1)
            ResetChartData()
            DatenUebergabe()
            Geometry.UiDefaults.EmptyText = GetLookupItem(53966)
            GetEditor(My.Forms).ShowDialog(Me)
            AddFlow1.Items.Clear()
            DatenUebernahme()
            ShowValues = -1
            fgProt.Rows.Count = 1
            list2.Rows.Count = 1
            list1.Rows.Count = 2
            MengBox.Enabled = True
            TaktBox.Enabled = True
            ZeitBox.Enabled = True
            NPbox.Enabled = True
            Button1.Text = GetLookupItem(5418) & Localization.SharedState.XRfBuxOOhxQ
            Button1.Focus()
        End Sub

        ''' <summary>
        ''' Copies each factor into column 1 of Offsets for rows 1 to _maxIndex. Index 0 stays
        ''' untouched, matching the 1-based indexing used throughout.
        ''' </summary>
        Sub DatenUebergabe()
            For i As Integer = 1 To _maxIndex
                Geometry.UiDefaults.Offsets(i, 1) = Geometry.UiDefaults.Factors(i)
            Next
        End Sub

        Private Sub OnGridValidateEdit(ByVal a As System.Object, ByVal b As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles glsys.ValidateEdit
            Dim Grd As C1FlexGrid
            Dim Z As Integer
            Dim S As Integer
            Dim Wert As Single
            Grd = Me.glsys
            Z = b.Row
            S = b.Col

            ' Column 0 holds a task's label. After a rename, every link cell is rewritten, because
            ' any row may list this task as a link target. Row Z has Durations(Z) link cells
            ' starting at column 2; for example, Durations(3) = 2 fills columns 2 and 3 of row 3.
            If b.Col = 0 And b.Row <= _maxIndex Then
                glsys.SetData(Z, 0, Grd.Editor.Text)
                Geometry.UiDefaults.LabelTexts(b.Row) = Grd.Editor.Text
                bild3()
                For Z = 1 To _maxIndex
                    For S = 1 To Geometry.UiDefaults.Durations(Z)
                        glsys.SetData(Z, S + 1, Geometry.UiDefaults.LabelTexts(Geometry.UiDefaults.LinkTargets(Z, S)))
                    Next
                Next
            Else
                ErrorProvider1.SetError(glsys, "")
                ' Column 1 accepts only numbers of at least 0. For example, "2.5" is stored in
                ' Factors and kept. "-1" or "abc" fall through to the message, blank the editor
                ' and cancel the edit.
                If glsys.Col = 1 And glsys.Row <= _maxIndex Then
                    If IsNumeric(glsys.Editor.Text) Then
                        Wert = CSng(glsys.Editor.Text)
                        If Wert >= 0 Then
                            Geometry.UiDefaults.Factors(glsys.Row) = Wert
                            bild3()
                            Exit Sub
                        End If
                    End If
                    MsgBox(GetLookupItem(61152), MsgBoxStyle.Critical, Me.Text)
                    glsys.Editor.Text = ""
                    b.Cancel = True
                End If
            End If
        End Sub

        ''' <summary>
        ''' Raises the cycle time to the largest factor when the entry is smaller. For example,
        ''' factors 3, 7 and 5 with an entry of 6 give a cycle time of 7. Quantity and all per-row
        ''' state are then recomputed.
        ''' </summary>
        Private Sub RecalculateValues(ByVal sender As Object, ByVal e As EventArgs) Handles TaktBox.Leave
            Dim I As Integer
            Dim MaxWert As Object
            _threshold2 = CSng(TaktBox.Text)
            ' Starting at -1 lets any non-negative factor replace it.
            MaxWert = -1
            For I = 1 To _maxIndex
                If Geometry.UiDefaults.Factors(I) > MaxWert Then
                    MaxWert = Geometry.UiDefaults.Factors(I)
                End If
            Next
            For I = 1 To _maxIndex
                If MaxWert > _threshold2 Then
                    _threshold2 = CSng(MaxWert)
                    WriteHelperDouble(TaktBox, ReadHelperDouble(CStr(MaxWert)))
                    TaktBox.Text = Format(MaxWert, GetLookupItem(5492))
                End If
            Next
            ' Re-reading the box keeps _threshold2 equal to the value actually displayed.
            _threshold2 = CSng(TaktBox.Text)
            ' Quantity is total time divided by cycle time, for example 480 / 60 = 8. BottomMargin
            ' holds the last value read from ZeitBox.
            TopMargin = BottomMargin / _threshold2
            MengBox.Text = CStr(TopMargin)
            ' Per-row arrays are cleared and RowStates goes back to identity order, so results
            ' from the old cycle time are not shown.
            For I = 1 To 30
                HiddenFlags(I) = 0
                LabelValues(I) = 0
                Thresholds(I) = 0
                RowStates(I) = I
            Next
            _selectedIndex = 0
            ThresholdIndex = 0
            fgProt.Rows.Count = 1
            list2.Rows.Count = 1
            ShowValues = -1
            Button1.Enabled = True
        End Sub

        ''' <summary>
        ''' Keeps the cycle time and recomputes quantity. For example, a total of 300 with a cycle
        ''' time of 50 shows 6.
        ''' </summary>
        Private Sub UpdateRatio(ByVal sender As Object, ByVal e As EventArgs) Handles ZeitBox.Leave
            BottomMargin = CSng(ZeitBox.Text)
            TopMargin = BottomMargin / _threshold2
            MengBox.Text = Format(TopMargin, GetLookupItem(5492))
        End Sub

        ''' <summary>
        ''' Reverses UpdateRatio, so cycle time = total time / quantity; for example, 480 / 12 = 40.
        ''' </summary>
        Private Sub RecalculateCycleTime(ByVal sender As Object, ByVal e As EventArgs) Handles MengBox.Leave
            Dim I As Integer
            TopMargin = CSng(MengBox.Text)
            ' Quantities below 1e-8, including zero and negatives, are rejected. The cycle time
            ' falls back to the total time and focus returns to MengBox.
            If TopMargin < 0.00000001 Then
                MsgBox(GetLookupItem(61222), MsgBoxStyle.Critical, Me.Text)
                MengBox.Text = GetLookupItem(28086)
                _threshold2 = CSng(ZeitBox.Text) / 1
                MengBox.Focus()
            Else
                _threshold2 = CSng(ZeitBox.Text) / TopMargin
                TaktBox.Text = CStr(_threshold2)
                For I = 1 To 20
                    HiddenFlags(I) = 0
                    LabelValues(I) = 0
                    Thresholds(I) = 0
                    RowStates(I) = I
                Next
                _selectedIndex = 0
                ThresholdIndex = 0
                fgProt.Rows.Count = 1
                list2.Rows.Count = 1
                ShowValues = -1
                Button1.Enabled = True
            End If
        End Sub
    End Class
End Namespace
