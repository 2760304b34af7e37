' Builds a localized data-entry form whose constructor sets every caption and adds one extra menu
' item, while its handlers copy and paste grid values, toggle a flag from a menu, and read a scale
' value from a text box. The fixed-size per-period arrays are the shared state: pasting writes
' into BaseValues and Amounts, and the scale handlers write into Scale and PreviousScale. The
' column-number fields address grid cells, such as the header cell rewritten when the flag is
' toggled.
Namespace PMT
Partial Public Class StaticUncertainty
    Inherits System.Windows.Forms.Form

    Private _runningTotal As Double = 0

    ''' <summary>
    ''' Per-period arrays declared with upper bound 50 hold 51 elements, indices 0 through 50; the
    ''' paste handler writes into BaseValues and Amounts at grid row minus one.
    ''' </summary>
    Private BaseValues(50) As Double
    Private Capacities(50) As Double
    Private Capacity(50) As Double
    Private AdjustedValues(50) As Double
    Private Price(50) As Double
    ''' <summary>
    ''' Visited, Labels and Indices have upper bound 51, one slot more than the per-period arrays,
    ''' and CostMatrix is 52 by 52.
    ''' </summary>
    Private Visited(51) As Integer
    ''' <summary>
    ''' Scale starts at 1; RecalculateConfidence keeps it at or below 1, falls back to 1 on bad
    ''' input, and mirrors the result into PreviousScale.
    ''' </summary>
    Private Scale As Double = 1
    Private PreviousScale As Double = 1
    Private Buffer2(50) As Double
    Private MarginalCosts(50) As Double
    Private Allocations(50) As Double
    Private Offsets(50) As Integer

    Dim Adjustments(50) As Double
    Private Production(50) As Double
    Private CumulativeProduction(50) As Double
    Private IsEnabled As Boolean = False
    Private Buffer(50) As Double
    Private CumulativeDemand(50) As Double
    Private Amounts(50) As Double
    Private AmountsSnapshot(50) As Double

    Private SkipFlags(50) As Boolean
    Private CostMatrix(51, 51) As Double
    Private Labels(51) As Double
    Private Indices(51) As Integer
    Private _isReady As Boolean = False
    Private SelectedIndex As Integer = 8
    ''' <summary>
    ''' Fixed grid column numbers; NoteColumn (10) addresses the header cell rewritten by
    ''' OnServiceLevelClick.
    ''' </summary>
    Private SecondColumn As Integer = 1
    Private FirstColumn As Integer = 2

    Private _headerRow As Integer = 3
    Private _labelColumn As Integer = 4
    Private _minPeriod As Integer = 5
    Private SampleCount As Integer = 6
    Private FourthColumn As Integer = 7
    Private StockColumn As Integer = 8
    Private ProductionColumn As Integer = 9
    Private NoteColumn As Integer = 10
    Private HeaderColumn As Integer = 11
    Private _autoScale As Boolean = False
    Private Weights(50) As Single

    Public Sub New()
        InitializeComponent()
        ' Any failure while building or inserting the extra menu item is swallowed, so the form
        ' still opens without it; with an empty menu strip, Insert(-1) would throw and land here.
        Try
            Dim item As New ToolStripMenuItem
            With item
                .Text = GetResource(2650)
                ' Keeps the default font family, style and unit, two units larger.
                .Font = New Font(.Font.Name, .Font.Size + 2.0F, .Font.Style, .Font.Unit)
                AddHandler .Click, AddressOf Hilfe_Click
            End With
            Dim count As Integer = MenuStrip1.Items.Count
            ' Inserting at Count - 1 places the item just before the last existing entry; with
            ' four items it lands at index 3.
            MenuStrip1.Items.Insert(count - 1, item)
        Catch ex As Exception
        End Try
        Me.Text = Localization.SharedState.StaticUncertaintyTitle
        EndeToolStripMenuItem.Text = Localization.SharedState.ExitCaption
        BeispieleToolStripMenuItem.Text = Localization.SharedState.ExamplesCaption
        Beispiel1ToolStripMenuItem.Text = Localization.SharedState.Example1Caption
        Beispiel2ToolStripMenuItem.Text = Localization.SharedState.Example2Caption
        Beispiel3ToolStripMenuItem.Text = Localization.SharedState.Example3Caption
        DateiToolStripMenuItem.Text = Localization.SharedState.FileCaption
        OpenToolStripMenuItem.Text = Localization.SharedState.FileFilter
        SpeichernToolStripMenuItem.Text = Localization.SharedState.XmlFilter
        OptimierenToolStripMenuItem.Text = Localization.SharedState.OptimizeCaption
        OptionenToolStripMenuItem.Text = Localization.SharedState.OptionsCaption
        ExternerSicherheitsbestandToolStripMenuItem.Text = Localization.SharedState.ExternalSafetyStockCaption
        AusbeutefaktorToolStripMenuItem.Text = Localization.SharedState.YieldFactorCaption
        ' Captions come from the shared localization state, with text from GetResource prepended
        ' or appended.
        LblAnzahlPerioden.Text = Localization.SharedState.PeriodCountCaption & GetResource(2656)
        ServiceLevelLabel.Text = GetResource(285962) & Localization.SharedState.ServiceLevelCaption & GetResource(2656)
        VariationLabel.Text = Localization.SharedState.VariationCaption & GetResource(2656)
        StockBalanceLabel.Text = Localization.SharedState.StockBalanceCaption & GetResource(2656)
        OrderCostLabel.Text = Localization.SharedState.OrderCostCaption & GetResource(285942)
        StorageCostLabel.Text = Localization.SharedState.StorageCostCaption & GetResource(290570)
        ReplicationsLabel.Text = Localization.SharedState.ReplicationsCaption & GetResource(2656)
        FirstButton.Text = GetResource(5418) & Localization.SharedState.ButtonCaption
        TabControl1.TabPages(0).Text = Localization.SharedState.FirstTabCaption
        TabControl1.TabPages(1).Text = Localization.SharedState.SecondTabCaption
        KopierenToolStripMenuItem.Text = Localization.SharedState.CopyCaption
        TeXFormatInsClipboardToolStripMenuItem.Text = Localization.SharedState.TeXFormatCaption
        ExcelDateiSpeichernToolStripMenuItem.Text = Localization.SharedState.ExcelSaveCaption
        DruckenToolStripMenuItem.Text = Localization.SharedState.PrintCaption
    End Sub

    Private Sub HandleKeyDown(sender As Object, e As KeyEventArgs) Handles fg3.KeyDown
        Dim copy As Boolean
        Dim paste As Boolean
        Dim row As Integer
        Dim col As Integer
        row = ResultGrid.MouseRow
        col = ResultGrid.MouseCol
        Try
            ' Modifiers must equal the key exactly, so Ctrl+Shift+C matches none of these tests.
            If e.KeyCode = Keys.C And e.Modifiers = Keys.Control Then
                copy = True
            End If
            ' Ctrl+X copies like Ctrl+C; nothing in the grid is cleared.
            If e.KeyCode = Keys.X And e.Modifiers = Keys.Control Then
                copy = True
            End If
            If e.KeyCode = Keys.Insert And e.Modifiers = Keys.Control Then
                copy = True
            End If
            If e.KeyCode = Keys.V And e.Modifiers = Keys.Control Then
                paste = True
            End If
            If e.KeyCode = Keys.Insert And e.Modifiers = Keys.Shift Then
                paste = True
            End If
            If copy Then
                Clipboard.Clear()
                Clipboard.SetText(ResultGrid.Clip)
            ElseIf paste Then
                ' Clipboard text is split into one value per target row, starting at the row under
                ' the mouse.
                Dim values As Array = Split(Clipboard.GetText(), GetResource(2424), -1, CompareMethod.Binary)
                ' Only columns 1 and 6 accept pastes; in any other column the clipboard is
                ' ignored.
                Select Case col
                    Case 1
                        For k As Integer = 0 To values.Length - 1
                            ' Grid row r maps to array index r - 1: pasting three values at row 3
                            ' fills indices 2, 3 and 4.
                            Dim target As Integer = row + k - 1
                            Try
                                BaseValues(target) = CDbl(values(k))
                            Catch ex As Exception
                                ' A non-numeric value or an index past 50 stops the paste; values
                                ' already written stay in place.
                                Exit Sub
                            End Try
                        Next
                    Case 6
                        For k As Integer = 0 To values.Length - 1
                            Dim target As Integer = row + k - 1
                            Try
                                Amounts(target) = CDbl(values(k))
                            Catch ex As Exception
                                Exit Sub
                            End Try
                        Next
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnServiceLevelClick(sender As Object, e As EventArgs) Handles ßcServicegradToolStripMenuItem.Click
        ' Each click flips IsEnabled and swaps both the menu text and the header cell in row 0 of
        ' NoteColumn.
        If IsEnabled Then
            IsEnabled = False
            ServicegradToolStripMenuItem.Text = GetResource(291382)
            ResultGrid(0, NoteColumn) = GetResource(291472)
        Else
            IsEnabled = True
            ServicegradToolStripMenuItem.Text = GetResource(292030)
            ResultGrid(0, NoteColumn) = GetResource(288868)
        End If
    End Sub

    Private Sub UpdateConfidence(sender As Object, e As EventArgs) Handles SBBox.Validated
        ' Parses without the cap or fallback used in RecalculateConfidence; non-numeric text makes
        ' CDbl throw here.
        Scale = CDbl(StockBalanceBox.Text)
    End Sub

    Private Sub RecalculateConfidence(sender As Object, e As EventArgs) Handles SBBox.Leave
        Try
            Scale = CDbl(StockBalanceBox.Text)
            PreviousScale = Scale
            ' Values above 1 are capped, so 1.4 becomes 1; values at or below 1, including
            ' negatives, pass unchanged.
            If Scale > 1 Then
                Scale = 1
                PreviousScale = Scale
            End If
        Catch ex As Exception
            Scale = 1
            PreviousScale = Scale
        End Try
    End Sub

    Private Sub OnFormShown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Try
            ' Moves focus to the label when the form is first shown; any failure is ignored.
            LblAnzahlPerioden.Select()
        Catch ex As Exception
        End Try
    End Sub

End Class
End Namespace
