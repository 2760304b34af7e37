' Handles input and calculation on the Poisson form. Two key-press filters limit what may be typed
' into the probability grid editor and the text boxes. A click handler reads the expected value,
' order quantity, service ratio, reorder point and the demand distribution, checks that the
' probabilities sum to one, and then lists the inputs and results in List2. The reorder point is
' either used as typed or found by FindRoot against a target shortage, and EFehl at that point
' gives the expected shortage and the service level. _currentPageIndex holds the number of
' distribution rows and is shared by SummeausgebenL and RecalculateGrid.
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Localization
Imports Helpers

Namespace PMT
Partial Public Class sqPoisson
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read from OrderQuantityTextBox by RecalculateGrid, which then uses it as the shortage cap,
    ''' the target-shortage base and the service-level divisor.
    ''' </summary>
    Dim _orderQuantity As Single

    'key Press Allowed Punkt und Komma
    Public Sub NumeinFGL(sender As Object, e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)

        ' The old error is cleared first, so a key that is accepted leaves the editor with no
        ' error mark.
        Me.ErrorProvider1.SetError(Me.ProbabilityGrid.Editor, "")
        ' Column 0 holds the x values, which RecalculateGrid reads with CInt, so only digits and
        ' control keys pass; setting Handled stops a rejected key from reaching the editor.
        If e.Col = 0 Then
            If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
                Me.ErrorProvider1.SetError(Me.ProbabilityGrid.Editor, SharedState.IntegersOnly)
                e.Handled = True
                Exit Sub
            End If
        End If
        ' Other columns also accept UiDefaults.DefaultValue, but only while the editor text does
        ' not yet contain it, so a value holds at most one such character.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = UiDefaults.DefaultValue And Me.ProbabilityGrid.Editor.Text.IndexOf(UiDefaults.DefaultValue) = -1)) Then
            Me.ErrorProvider1.SetError(Me.ProbabilityGrid.Editor, SharedState.OkOnly2)
            e.Handled = True
        End If

    End Sub

    'key Press Allowed Punkt und Komma
    Public Sub Numein(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)

        Me.ErrorProvider1.SetError(CType(sender, Control), "")
        ' A minus sign is accepted only in PeinTextBox, and only once.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = UiDefaults.DefaultValue And sender.Text.IndexOf(UiDefaults.DefaultValue) = -1) Or (sender.Name = "txtPein" And e.KeyChar = "-" And sender.Text.IndexOf("-") = -1)) Then
            Me.ErrorProvider1.SetError(CType(sender, Control), SharedState.OkOnly2)
            e.Handled = True
        End If

    End Sub

    'Berechnet Ausgaben für Summe der Ausgaben
    Public Sub SummeausgebenL()
        Dim L40 As Single
        Dim h As Integer

        L40 = 0
        ' Adds column 1 of rows 1 to _currentPageIndex; if that count is zero the loop is skipped
        ' and 0.0000 is shown.
        For h = 1 To Me._currentPageIndex
            L40 = L40 + CSng(Me.ProbabilityGrid(h, 1).ToString)
        Next
        Me.SumTextBox.Text = Format(L40, "0.0000")
    End Sub

#Region "Sub und Funktionen berechnen zusammensetzen" '-------------------------------------------------------------------------------------------------------------------------------------   

    ' Subroutine zum Berechnen aller Ergebnisse (Rechengrössen)
    Private Sub RecalculateGrid(a As Object, b As EventArgs) Handles Button1.Click
        Dim L1 As Integer

        Me._hasResult = False
        Me._markerColor = 169
        Me._lambda = CSng(Me.EvrTextBox.Text)
        If Me._lambda > 5 Then
            MsgBox("Der Erwartungswert darf nicht größer als 5 sein.", MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If
        Me._orderQuantity = CSng(Me.OrderQuantityTextBox.Text)
        ' EFehl caps the shortage of each outcome at the order quantity.
        Me._loc = Me._orderQuantity
        Me._ratio = CSng(Me.ServTextBox.Text)
        Me._baseValue = CSng(Me.PeinTextBox.Text)
        Me._currentPageIndex = CInt(Me.MlTextBox.Text)

        ' Element k is the running total of the first k probabilities: 0.2, 0.5 and 0.3 give 0.2,
        ' 0.7 and 1.0, so the last element is the full sum checked below.
        Me._costSeries(0) = 0
        For L1 = 1 To Me._currentPageIndex
            ' Grid rows 1 to MlTextBox are read into index 1 onward, so each array must hold at least
            ' MlTextBox + 1 items.
            Me._demandValues(L1) = CInt(Me.ProbabilityGrid(L1, 0))
            Me._demandSeries(L1) = CSng(Me.ProbabilityGrid(L1, 1).ToString)
            Me._costSeries(L1) = Me._costSeries(L1 - 1) + Me._demandSeries(L1)
        Next

        ' Only the first five characters of the four-decimal total are compared: 0.99996 becomes
        ' "1.0000" and then "1.000", which passes; 0.9994 gives "0.999" and fails; 1.0008 gives
        ' "1.000" and passes.
        If Val(Strings.Left(Format(Me._costSeries(Me._currentPageIndex), "0.0000"), 5)) <> 1 Then
            MsgBox(SharedState.SumNotOneMessage, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        With Me.List2
            ' Cutting the list back to its first row clears the previous listing before the new
            ' one is built.
            .Rows.Count = 1
            .AddItem("Erwartungswert" & vbTab & Format(Me._lambda, "0.0000"))
            .AddItem(SharedState.OrderQuantityLabel & ":" & vbTab & Format(Me._orderQuantity, "0"))
            .SetCellCheck(.Rows.Count - 1, 0, CheckEnum.Checked)
            Me._selectedRange = .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1)
            Me._selectedRange.StyleNew.BackColor = FlexGridHelpers.ShadowColor
            Me._selectedRange.StyleNew.ForeColor = Color.Blue
            If Me._baseValue = 0 Then
                .AddItem(SharedState.ServiceLevelLabel & vbTab & Format(Me._ratio, "0.0000"))
            End If
            .AddItem(SharedState.DistributionHeader & ":")
            .AddItem(vbTab & "x" & vbTab & "P(x)")
            For L1 = 1 To Me._currentPageIndex
                Me.List2.AddItem(vbTab & Format(Me._demandValues(L1), "0") & vbTab & Format(Me._demandSeries(L1), "0.0000"))
            Next
        End With

        ' With both boxes checked, the reorder point typed in PeinTextBox is used as it is; otherwise
        ' it is computed.
        If Me.OrderQuantityCheckBox.CheckState = CheckState.Checked AndAlso Me.ReorderPointCheckBox.CheckState = CheckState.Checked Then
            Me._currentValue = CSng(Me.PeinTextBox.Text)
        Else
            Me._currentValue = Me._baseValue
            ' The target shortage is the part of the order quantity that may go unserved: a ratio
            ' of 0.95 with an order quantity of 40 gives 2.
            Me._gain = (1 - Me._ratio) * Me._orderQuantity
            Me.List2.AddItem(SharedState.TargetShortageLabel & vbTab & Format(Me._gain, "0.00"))
            Me._hasResult = True
            ' The root is searched between 1 and twice the order quantity; when _convergenceState
            ' is 1 the listing ends with a message and PeinTextBox keeps its old text.
            Me._currentValue = FindRoot(1, 2 * Me._orderQuantity)
            If Me._convergenceState = 1 Then
                Me.List2.AddItem("Keine Lösung gefunden")
                Exit Sub
            End If
            ' Rounds half up for positive values: 7.5 becomes 8, and 7.49 becomes 7.
            Me._currentValue = Fix(Me._currentValue + 0.5)
            Me.PeinTextBox.Text = CStr(CInt(Me._currentValue))
        End If

        Me.List2.AddItem(SharedState.ReorderPointLabel & ":" & vbTab & Format(Me._currentValue, "0"))
        ' The reorder point row is checked, shaded and coloured blue, the same as the order
        ' quantity row.
        Me._selectedRange = Me.List2.GetCellRange(Me.List2.Rows.Count - 1, 0, Me.List2.Rows.Count - 1, Me.List2.Cols.Count - 1)
        Me._selectedRange.StyleNew.ForeColor = Color.Blue
        Me.List2.SetCellCheck(Me.List2.Rows.Count - 1, 0, CheckEnum.Checked)
        With Me.List2
            Me._selectedRange = .GetCellRange(.Rows.Count - 1, 0, .Rows.Count - 1, .Cols.Count - 1)
            Me._selectedRange.StyleNew.BackColor = FlexGridHelpers.ShadowColor
            Me._selectedRange.StyleNew.ForeColor = Color.Blue
        End With

        If Me.ReorderPointCheckBox.CheckState = CheckState.Checked Then
            Me.List2.AddItem(SharedState.ExpectedShortageLabel & ":" & vbTab & Format(EFehl(CInt(Me._currentValue)), "0.0000"))
        Else
            Me.List2.AddItem(SharedState.ExpectedShortageLabel & ":" & vbTab & Format(EFehl(CInt(Me._currentValue)), "0.0000"))
        End If
        ' The service level is 1 minus the expected shortage divided by the order quantity: a
        ' shortage of 2 with an order quantity of 40 gives 0.9500.
        Me.List2.AddItem(SharedState.ServiceLevelResultLabel & vbTab & Format(1 - EFehl(CInt(Me._currentValue)) / Me._orderQuantity, "0.0000"))

    End Sub

#End Region ' ------------------------------------------------------------------------------------------------------------

    Private Sub OnPrintClick(a As Object, b As EventArgs) Handles PrintMenuItem.Click

        ' Prints whichever grid opened the context menu, under the title Poisson.
        CType(Me.ContextMenuStrip1.SourceControl, C1FlexGrid).PrintGrid("Poisson")

    End Sub

    Private Sub OnExcelSaveClick(a As Object, b As EventArgs) Handles ExcelSaveMenuItem.Click

        ' Makes the same PrintGrid call as OnPrintClick.
        CType(Me.ContextMenuStrip1.SourceControl, C1FlexGrid).PrintGrid("Poisson")

    End Sub

End Class
End Namespace
