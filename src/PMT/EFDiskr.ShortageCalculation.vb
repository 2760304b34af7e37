' Checks keystrokes for numeric entry and fills the three-column List1 grid with a distribution
' table taken from Demands and PLi. Both key handlers clear the ErrorProvider message first, then
' reject any key that is not a digit, a control key or a single Geometry.UiDefaults.DefaultValue
' character. CalculateShortages and ExportResultsToGrid build the same expected-excess sums, the
' first over levels 0 to the last demand and the second over periods 1 to PeriodCount. Both keep
' List1's header row, order columns by BestellpunktSMenuItem, and set ServiceRate only when that
' item is checked.
Imports System.Math
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class EFDiskr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Has indices 0 to 10 and is read for periods 1 to PeriodCount, so PeriodCount cannot exceed
    ''' 10.
    ''' </summary>
    Dim PLi(10) As Single
    'Pomocny soucet

    Public Sub NumeinFG(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
        ErrorProvider1.SetError(FgProb.Editor, "")
        ' Column 0 allows only digits and control keys.
        If e.Col = 0 AndAlso Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            ErrorProvider1.SetError(FgProb.Editor, Localization.SharedState.InvalidCharMessage)
            e.Handled = True
        ElseIf Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = Geometry.UiDefaults.DefaultValue And FgProb.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1) Then
            ErrorProvider1.SetError(FgProb.Editor, Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

    Public Sub Numein(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ErrorProvider1.SetError(CType(sender, Control), "")
        ' Gets a property and calls a method on the sender, both named by resource strings; a
        ' result of -1 lets the DefaultValue character through, as in NumeinFG.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = Geometry.UiDefaults.DefaultValue And CallByName(CallByName(sender, LookupResource(2510), CallType.Get), LookupResource(2522), CallType.Method, Geometry.UiDefaults.DefaultValue) = -1) Then
            ErrorProvider1.SetError(CType(sender, Control), Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

    Private Sub CalculateShortages()
        Dim period, level, higher As Integer
        Dim g() As Double
        ' The last period's demand sets the top level, so every Demands value must be an integer
        ' from 0 to it, or g(level) is out of range.
        _maxIndex = CInt(Demands(PeriodCount))
        ReDim OrderQuantities(_maxIndex)
        ReDim StockLevels(_maxIndex)
        ReDim LeadTimes(_maxIndex)
        ReDim g(_maxIndex)
        For period = 1 To PeriodCount
            level = CInt(Demands(period))
            ' Periods with the same demand level overwrite each other, so the last one wins.
            g(level) = PLi(period)
        Next period
        LeadTimes(_maxIndex) = 0
        ' LeadTimes(level) = sum of (higher - level) * g(higher) over higher levels. With g = 0.2,
        ' 0.5, 0.3: LeadTimes = 1.1, 0.3, 0.
        For level = _maxIndex - 1 To 0 Step -1
            LeadTimes(level) = 0
            For higher = level + 1 To _maxIndex
                LeadTimes(level) = LeadTimes(level) + (higher - level) * g(higher)
            Next higher
        Next level
        ' Keeps only the header row before the rows are added again.
        List1.Rows.Count = 1
        If BestellpunktSMenuItem.Checked Then
            List1(0, 0) = LookupResource(56196)
            List1(0, 1) = LookupResource(56202)
            List1(0, 2) = LookupResource(56218)
            ServiceRate = 0
            For level = 0 To _maxIndex
                ' The sum of level * g(level) is the mean level, 1.1 in the example, shown in the
                ' summary row.
                ServiceRate = ServiceRate + level * g(level)
                List1.AddItem(Format(level, LookupResource(2254)) & LookupResource(5522) & Format(g(level), LookupResource(6982)) & LookupResource(5522) & Format(LeadTimes(level), LookupResource(6982)))
                OrderQuantities(level) = level
                StockLevels(level) = LeadTimes(level)
            Next level
            List1.AddItem(LookupResource(56234) & Format(ServiceRate, LookupResource(6982)))
        Else
            List1(0, 0) = LookupResource(56218)
            List1(0, 1) = LookupResource(56202)
            List1(0, 2) = LookupResource(56196)
            For level = 0 To _maxIndex
                OrderQuantities(level) = level
                StockLevels(level) = LeadTimes(level)
                List1.AddItem(Format(LeadTimes(level), LookupResource(6982)) & LookupResource(5522) & Format(g(level), LookupResource(6982)) & LookupResource(5522) & Format(level, LookupResource(2254)))
            Next level
        End If
        With List1
            .Cols(0).Width = CInt(.ClientSize.Width / 3)
            .Cols(1).Width = CInt(.ClientSize.Width / 3)
            .Cols(2).Width = CInt(.ClientSize.Width / 3)
        End With
    End Sub

    Private Sub ExportResultsToGrid()
        Dim period, later As Integer
        UnitCosts(PeriodCount) = 0
        ' Like LeadTimes but per period. The term for later = period adds zero. Demands 0, 1, 2
        ' with PLi 0.2, 0.5, 0.3 give UnitCosts 1.1, 0.3, 0.
        For period = PeriodCount - 1 To 1 Step -1
            UnitCosts(period) = 0
            For later = period To PeriodCount
                UnitCosts(period) = UnitCosts(period) + (Demands(later) - Demands(period)) * PLi(later)
            Next later
        Next period
        List1.Rows.Count = 1
        If BestellpunktSMenuItem.Checked Then
            List1(0, 0) = LookupResource(56196)
            List1(0, 1) = LookupResource(56202)
            List1(0, 2) = LookupResource(56218)
            ServiceRate = 0
            For period = 1 To PeriodCount
                ' The sum of Demands * PLi over periods. The example gives 1.1.
                ServiceRate += Demands(period) * PLi(period)
                List1.AddItem(Format(Demands(period), LookupResource(2254)) & LookupResource(5522) & Format(PLi(period), LookupResource(6982)) & LookupResource(5522) & Format(UnitCosts(period), LookupResource(6982)))
            Next period
            List1.AddItem(LookupResource(56234) & Format(ServiceRate, LookupResource(6982)))
        Else
            List1(0, 0) = LookupResource(56218)
            List1(0, 1) = LookupResource(56202)
            List1(0, 2) = LookupResource(56196)
            For period = 1 To PeriodCount
                List1.AddItem(Format(UnitCosts(period), LookupResource(6982)) & LookupResource(5522) & Format(PLi(period), LookupResource(6982)) & LookupResource(5522) & Format(Demands(period), LookupResource(2254)))
            Next period
        End If
        With List1
            .Cols(0).Width = CInt(.ClientSize.Width / 3)
            .Cols(1).Width = CInt(.ClientSize.Width / 3)
            .Cols(2).Width = CInt(.ClientSize.Width / 3)
        End With
    End Sub
End Class
End Namespace
