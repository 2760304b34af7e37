' Numeric input filtering and the per-column summary for a grid of sample values. Two key-press
' handlers accept digits, control keys and at most one occurrence of the UiDefaults.DefaultValue
' character, flagging any other key through ErrorProvider1. CalculateTable fills in the newest
' column and averages the column means and ranges across all columns. It writes the limit lines to
' list1 in one of two forms, chosen by XKarteToolStripMenuItem.Checked. The two menu handlers set
' that check state and then call CheckColumns and WerteTabelle.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class prozkon
    Inherits System.Windows.Forms.Form

    Public Sub NumeinFG(ByVal sender As Object, ByVal e As KeyPressEditEventArgs)
        ErrorProvider1.SetError(glsys.Editor, "")
        ' The DefaultValue character passes only while the editor text lacks it, so a second one
        ' is refused.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = Global.Geometry.UiDefaults.DefaultValue And glsys.Editor.Text.IndexOf(Global.Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(glsys.Editor, Global.Localization.SharedState.OkOnly2)
            e.Handled = True ' so verhindert man das nicht numerische Zeichen eingegeben werden
        End If
    End Sub

    Public Sub Numein(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ErrorProvider1.SetError(CType(sender, Control), "")
        ' The same test as NumeinFG, but for any control. The property and method are looked up by
        ' names held in resources 2510 and 2522, and a -1 result counts as the character being
        ' absent.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = Global.Geometry.UiDefaults.DefaultValue And CallByName(CallByName(sender, CStr(GetResourceObject(2510)), CallType.Get), CStr(GetResourceObject(2522)), CallType.Method, Global.Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(CType(sender, Control), Global.Localization.SharedState.OkOnly2)
            e.Handled = True ' so verhindert man das nicht numerische Zeichen eingegeben werden
        End If
    End Sub

    ''' <summary>
    ''' Only column ColumnCount is recomputed from rows 1 to CurrentIndex. Every earlier column's
    ''' mean and range is taken from ColumnTotals and _resultValues as they already stand.
    ''' </summary>
    Private Sub CalculateTable()
        Dim ia As Integer
        Dim dValMin, dValMax As Double

        list1.Rows.Count = 1
        Try
            ColumnTotals(ColumnCount) = 0
            _resultValues(ColumnCount) = 0
            ' Seeding with the type's extremes lets the first row become both minimum and maximum.
            ' For example, the values 4, 6 and 5 give a minimum of 4, a maximum of 6, a mean of 15
            ' / 3 = 5 and a range of 2.
            dValMin = Double.MaxValue
            dValMax = Double.MinValue
            For ia = 1 To CurrentIndex
                If _valueMatrix(ia, ColumnCount) < dValMin Then
                    dValMin = _valueMatrix(ia, ColumnCount)
                End If
                If _valueMatrix(ia, ColumnCount) > dValMax Then
                    dValMax = _valueMatrix(ia, ColumnCount)
                End If
                ColumnTotals(ColumnCount) += _valueMatrix(ia, ColumnCount)
            Next
            ColumnTotals(ColumnCount) = ColumnTotals(ColumnCount) / CSng(CStr(CurrentIndex))
            ' The mean goes in the grid row just below the data, and the range goes in the row
            ' after that.
            glsys(CurrentIndex + 1, ColumnCount) = Format(ColumnTotals(ColumnCount), CStr(GetResourceObject(31726)))
            _resultValues(ColumnCount) = dValMax - dValMin
            glsys(CurrentIndex + 2, ColumnCount) = Format(_resultValues(ColumnCount), CStr(GetResourceObject(31726)))

            SumOfColumns = 0
            TotalRange = 0
            For ia = 1 To ColumnCount
                TotalRange += _resultValues(ia)
                SumOfColumns += ColumnTotals(ia)
            Next
            ' Both sums are divided by ColumnCount, so each becomes an unweighted average over the
            ' columns.
            SumOfColumns /= ColumnCount
            TotalRange /= ColumnCount

            list1.Rows.Count = 1
            list1.AddItem(CStr(ColumnCount) & CStr(GetResourceObject(258702)))
            list1.AddItem(CStr(GetResourceObject(258732)) & Format(SumOfColumns, CStr(GetResourceObject(6982))))
            list1.AddItem(CStr(GetResourceObject(258774)) & Format(TotalRange, CStr(GetResourceObject(6982))))

            If XKarteToolStripMenuItem.Checked Then
                ' The upper limit is the average mean plus ItemsA(CurrentIndex) times the average
                ' range, and the lower limit subtracts the same amount. With an average mean of 5,
                ' a factor of 0.5 and an average range of 2, the limits are 6 and 4.
                ResultB = CDbl(SumOfColumns + ItemsA(CurrentIndex) * TotalRange)
                list1.AddItem(CStr(GetResourceObject(258820)))
                list1.AddItem(Format(SumOfColumns, CStr(GetResourceObject(6982))) & CStr(GetResourceObject(50796)) & Format(ItemsA(CurrentIndex), CStr(GetResourceObject(31726))) & CStr(GetResourceObject(5354)) & Format(TotalRange, CStr(GetResourceObject(6982))) & CStr(GetResourceObject(19244)) & Format(ResultB, CStr(GetResourceObject(6982))))
                ResultA = CDbl(SumOfColumns - ItemsA(CurrentIndex) * TotalRange)
                list1.AddItem(CStr(GetResourceObject(258866)))
                list1.AddItem(Format(SumOfColumns, CStr(GetResourceObject(6982))) & CStr(GetResourceObject(33012)) & Format(ItemsA(CurrentIndex), CStr(GetResourceObject(31726))) & CStr(GetResourceObject(5354)) & Format(TotalRange, CStr(GetResourceObject(6982))) & CStr(GetResourceObject(19244)) & Format(ResultA, CStr(GetResourceObject(6982))))
            Else
                ' In this branch, each limit is only a factor times the average range, using
                ' ItemsB for the upper limit and ItemsC for the lower one.
                ResultB = CDbl(ItemsB(CurrentIndex) * TotalRange)
                list1.AddItem(CStr(GetResourceObject(258820)))
                list1.AddItem(Format(ItemsB(CurrentIndex), CStr(GetResourceObject(31726))) & CStr(GetResourceObject(5354)) & Format(TotalRange, CStr(GetResourceObject(6982))) & CStr(GetResourceObject(19244)) & Format(ResultB, CStr(GetResourceObject(6982))))
                ResultA = CDbl(ItemsC(CurrentIndex) * TotalRange)
                list1.AddItem(CStr(GetResourceObject(258866)))
                list1.AddItem(Format(ItemsC(CurrentIndex), CStr(GetResourceObject(31726))) & CStr(GetResourceObject(5354)) & Format(TotalRange, CStr(GetResourceObject(6982))) & CStr(GetResourceObject(19244)) & Format(ResultA, CStr(GetResourceObject(6982))))
            End If

        Catch ex As Exception
            ' Any failure is shown to the user in a message box captioned with the form's title,
            ' and the method ends without rethrowing.
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub OnXKarteClick(sender As Object, e As System.EventArgs) Handles XKarteToolStripMenuItem.Click
        ' The menu checks are set before the recalculation because CalculateTable picks its method
        ' from XKarteToolStripMenuItem.Checked.
        XKarteToolStripMenuItem.Checked = True
        RKarteToolStripMenuItem.Checked = False
        CheckColumns(Nothing, Nothing)
        WerteTabelle()
    End Sub

    ''' <summary>
    ''' Unchecking X selects the branch of CalculateTable that uses ItemsB and ItemsC.
    ''' </summary>
    Private Sub OnRKarteClick(sender As Object, e As System.EventArgs) Handles RKarteToolStripMenuItem.Click
        XKarteToolStripMenuItem.Checked = False
        RKarteToolStripMenuItem.Checked = True
        CheckColumns(Nothing, Nothing)
        WerteTabelle()
    End Sub
End Class
End Namespace
