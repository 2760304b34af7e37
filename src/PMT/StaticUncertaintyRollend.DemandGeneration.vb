' Builds a Windows form that generates random demand series per period and draws simulated values
' from them. The constructor adds a help menu entry and applies localized captions. Generating a
' series fills Demand and Deviation, then DrawRandomValues samples Values into ResultGrid column
' 1. Regenerating reuses the stored Demand and Deviation, so a series must be generated first or
' every draw is zero. Period arrays are indexed 1 to 50, and slot 0 stays unused.
Namespace PMT
Partial Public Class StaticUncertaintyRollend
    Inherits System.Windows.Forms.Form

#Region "Lokale Variablen"
    Private _actionButton2 As Object = New Button()
    Private _holdingCostRate As Single = 0
    Private _adjustedTotal As Single = 0
    Private _periodCount2 As Integer = 0
    Private _accumulator As Single = 0
    Private _runningSum As Single = 0
    Private Values(50) As Single
    Private Demand(50) As Single
    Private Deviation(50) As Single
    Private CumulativeDemand(50) As Single
    Private CumulativeVariance(50) As Single
    Private StandardDeviation(50) As Single
    Private ChangeFlags(51) As Integer
    Private Surplus(50) As Single
    Private Slack(50) As Single
    Private Capacity(50) As Single
    Private LinkIndex(50) As Integer
    Private Deficit(50) As Single
    Private Cost(50) As Single
    Private CumulativeCost(50) As Single
    Private Target(50) As Single
    Private Availability(50) As Single
    Private _costMatrix(51, 51) As Single
    Private Schedule(51) As Single
    Private PeriodIndex(51) As Integer
    Private _elapsedTicks As Long = 1
    Private _bufferedValues(50) As Single
    Private _isDirty As Boolean = False
#End Region

#Region "Konstruktor"
    Public Sub New()
        InitializeComponent()

        ' If MenuStrip1 has no items, Insert receives -1 and throws. The exception is swallowed
        ' and the form opens without the help entry.
        Try
            Dim HelpItem As New ToolStripMenuItem
            With HelpItem
                .Text = ""
                ' Keeps the menu's font family and style but enlarges it by two points.
                .Font = New Font(.Font.Name, .Font.Size + 2.0F, .Font.Style, .Font.Unit)
                AddHandler HelpItem.Click, AddressOf HilfeAufrufen
            End With
            ' Inserting at Count - 1 places the help entry just before the last menu item.
            Dim itemCount As Integer = MenuStrip1.Items.Count
            MenuStrip1.Items.Insert(itemCount - 1, HelpItem)
        Catch ex As Exception
        End Try

        In0Box.Visible = True
        OpeningStockLabel.Visible = True
        ToolStripMenuItem1.Visible = True
        FirstButton.Visible = False
        Me.Text = Localization.SharedState.FormTitle
        ToolStripMenuItem2.Text = Localization.SharedState.MenuText1
        ToolStripMenuItem3.Text = Localization.SharedState.MenuText2
        ToolStripMenuItem4.Text = Localization.SharedState.MenuText3
        ToolStripMenuItem5.Text = Localization.SharedState.MenuText4
        ToolStripMenuItem6.Text = Localization.SharedState.MenuText5
        ToolStripMenuItem7.Text = Localization.SharedState.MenuText6
        ToolStripMenuItem8.Text = Localization.SharedState.FileFilter
        ToolStripMenuItem9.Text = Localization.SharedState.XmlFilter
        ToolStripMenuItem10.Text = Localization.SharedState.MenuText7
        PeriodCountLabel.Text = Localization.SharedState.PeriodCountText & ""
        ServiceLevelLabel.Text = "" & Localization.SharedState.ServiceLevelText & ""
        CvLabel.Text = Localization.SharedState.CvText & ""
        SetupCostLabel.Text = Localization.SharedState.SetupCostText & ""
        HoldingCostLabel.Text = Localization.SharedState.HoldingCostText & ""
        ReplicationsLabel.Text = Localization.SharedState.ReplicationsText & ""
        FirstButton.Text = "" & Localization.SharedState.CalculateCaption
        TabControl1.TabPages(0).Text = Localization.SharedState.TabPage1Text
        TabControl1.TabPages(1).Text = Localization.SharedState.TabPage2Text
        ToolStripMenuItem11.Text = Localization.SharedState.MenuText8
        ToolStripMenuItem12.Text = Localization.SharedState.MenuText9
        ToolStripMenuItem13.Text = Localization.SharedState.MenuText10
        ToolStripMenuItem14.Text = Localization.SharedState.MenuText11
    End Sub
#End Region

#Region "Berechnung"
    Private Sub OnGenerateSeriesClick(ByVal sender As Object, ByVal e As EventArgs) Handles ZeitreihenErzeugenToolStripMenuItem.Click
        Dim mean, spread As Single
        Dim period As Integer
        Dim sample As Single
        Try
            ' The period arrays hold indices 0 to 50, so more than 50 periods is rejected here
            ' before any state changes.
            If CInt(NpBox.Text) > Demand.Length - 1 Then Exit Sub
            _periodCount = CInt(NpBox.Text)
            SafetyFactor = CSng(CvBox.Text)
            mean = 100.0F
            ' The user's input replaces the default of 100. A non-numeric or cancelled entry
            ' throws, and the catch ends the handler silently after _periodCount and SafetyFactor
            ' are already set.
            mean = CSng(InputBox("", "", "", -1, -1))
            spread = SafetyFactor * mean
            For period = 1 To _periodCount
                ' Samples are uniform in [mean, mean + spread). For example, mean 100 and factor
                ' 0.2 give spread 20; Rnd 0.5 yields 110, so Demand is 110 and Deviation is 110 ×
                ' 0.2 = 22.
                sample = Rnd() * CSng(CStr(spread)) + CSng(CStr(mean))
                Demand(period) = CSng(Math.Round(sample, 0))
                ' Deviation keeps the unrounded sample times the factor, so each period's spread
                ' scales with its own demand.
                Deviation(period) = sample * SafetyFactor
                DemandGrid(period, 1) = Format(sample, "")
                DemandGrid(period, 2) = Format(sample * SafetyFactor, "")
            Next
            DrawRandomValues()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnComputeDifference(ByVal sender As Object, ByVal e As EventArgs) Handles tbStart.Leave
        Dim difference As Single
        Try
            ' Only a start index above 1 has a previous ResultGrid row to read; index 1 leaves
            ' In0Box unchanged.
            _startIndex = CInt(TbStart.Text)
            If _startIndex > 1 Then
                Dim upperValue As String = CStr(ResultGrid(_startIndex - 1, 4))
                Dim lowerValue As String = CStr(ResultGrid(_startIndex - 1, 5))
                ' Column 4 minus column 5 of the row before the start. For example, 150 and 120
                ' with start 3 give 30. A blank or non-numeric cell throws and is ignored.
                difference = CSng(upperValue) - CSng(lowerValue)
                In0Box.Text = difference.ToString("")
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DrawRandomValues()
        Dim period As Integer
        Dim mean, spread, sample As Single
        ' Each period draws uniformly in [Demand, Demand + Deviation). With Demand 110 and
        ' Deviation 22, the draw falls between 110 and 132.
        For period = 1 To _periodCount
            mean = Demand(period)
            spread = Deviation(period)
            sample = Rnd() * CSng(CStr(spread)) + CSng(CStr(mean))
            Values(period) = sample
            ResultGrid(period, 1) = Format(sample, "")
        Next
    End Sub
#End Region

#Region "Sonstiges"
    Private Sub OnGenerateClick(ByVal sender As Object, ByVal e As EventArgs) Handles GenerierenToolStripMenuItem.Click
        ' Values is cleared first so that slots beyond the current _periodCount do not keep draws
        ' from an earlier, longer run.
        Array.Clear(Values, 0, Values.Length)
        TbStart.Text = ""
        In0Box.Text = ""
        ' Resets the target to 0.95, formatted with the current culture's decimal separator.
        BetaTarget.Text = (0.95).ToString()
        ' Redraws from the existing Demand and Deviation without generating a new series.
        DrawRandomValues()
    End Sub

    Private Sub OnFormShown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        Try
            ' Any exception from the focus request is ignored.
            PeriodCountLabel.Select()
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
End Namespace
