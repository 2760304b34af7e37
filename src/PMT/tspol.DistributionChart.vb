' Draws a bell-shaped curve on FlexChart1 around a center and step read from two text boxes,
' shades the part of it at or below zero, and adds a gray mean marker. BuildDistributionChart
' stores those two values in the shared fields, samples N01Dichte over three steps either side of
' the center, and adds three series in order: curve, red area, marker. NormalCdf and
' NormalLossFunction are separate from the chart; the loss function builds on NormalCdf. The
' remaining handlers open help, rescale both grids' fonts from the keyboard and filter keystrokes.
Namespace PMT
Partial Public Class tspol
    Inherits Form

    ''' <summary>
    ''' Step width and center of the chart, read from SvRTextBox and EvRTextBox on each build; they
    ''' also set the x-axis range and tick spacing.
    ''' </summary>
    Private PendingDelta As Single
    Private LastValue As Single

    ''' <summary>
    ''' At XK = 0 the bracket is 1, so 1 - 0.5 * 1 gives 0.5, the midpoint from which both signs
    ''' move away.
    ''' </summary>
    Function NormalCdf(ByVal XK As Double) As Double
        Dim xphi As Double
        ' The series holds for |XK| and gives P(Z <= |XK|); a negative XK takes the complement.
        xphi = 1 - 0.5 * (1 + 0.049867347 * Math.Abs(XK) + 0.0211410061 * (Math.Abs(XK) ^ 2) + 0.0032776263 * (Math.Abs(XK) ^ 3) + 0.0000380036 * (Math.Abs(XK) ^ 4) + 0.0000488906 * (Math.Abs(XK) ^ 5) + 0.000005383 * (Math.Abs(XK) ^ 6)) ^ -16
        If XK < 0 Then
            xphi = 1 - xphi
        End If
        NormalCdf = xphi
    End Function

    Private Sub BuildDistributionChart()
        Try
            Dim cha As C1.Win.Chart.FlexChart
            cha = FlexChart1
            Dim SerieBlaVas, SerieBlaNor, SerieOrgVas, SerieOrg, SerieMittel As C1.Win.Chart.Series
            Dim Blalst, SBlawer As Single
            Dim t, Anz, AnzB As Integer
            Dim Blast(), Blano(), Orgst(), Orgno() As Double
            Dim Gstk(), Gstkx() As Double
            AnzB = 40
            FlexChart1.Series.Clear()
            SerieBlaNor = New C1.Win.Chart.Series
            ReDim Blast(AnzB) : ReDim Blano(AnzB)
            ReDim Orgst(AnzB) : ReDim Orgno(AnzB)
            ' Series were already cleared above, so non-numeric text makes CSng throw into the
            ' Catch and leaves the chart empty.
            LastValue = CSng(EvRTextBox.Text)
            PendingDelta = CSng(SvRTextBox.Text)
            For t = 0 To AnzB
                ' The standardized offset runs from -3 to +3 in steps of 0.15: t = 0 gives -3, t =
                ' 20 gives 0 and t = 40 gives 3, so there are 41 points.
                SBlawer = (-3 * PendingDelta + CSng(CStr(t)) * 0.5 * 6 * PendingDelta / (AnzB / 2)) / PendingDelta
                Blalst = N01Dichte(CDbl(CStr(SBlawer)))
                Blast(t) = LastValue + SBlawer * PendingDelta
                Blano(t) = Blalst
                ' Each point whose x is at or below zero is also copied into the area arrays at
                ' the same index, and Anz keeps the last such index. If even t = 0 lies above
                ' zero, Anz stays 0 and index 0 of the area stays (0, 0).
                If Blast(t) <= 0 Then
                    Orgno(t) = Blalst
                    Orgst(t) = LastValue + SBlawer * PendingDelta
                    Anz = t
                End If
            Next
            ' The area gets one extra point at x = 0, with height N01Dichte(LastValue /
            ' PendingDelta), so the shading ends exactly on the y-axis.
            Anz += 1
            SBlawer = LastValue / PendingDelta
            Blalst = N01Dichte(CDbl(CStr(SBlawer)))
            Orgst(Anz) = 0
            Orgno(Anz) = Blalst

            ' SerieBlaVas is only a second reference to the same series, so the settings made
            ' through it apply to SerieBlaNor.
            SerieBlaVas = SerieBlaNor
            SerieBlaVas.ChartType = C1.Chart.ChartType.Scatter
            SerieBlaVas.SetData(Blast, Blano)
            SerieBlaVas.Style.StrokeWidth = 3
            SerieBlaVas = Nothing
            cha.Series.Add(SerieBlaNor)

            ' Trimming to Anz + 1 entries drops the unused zero slots that would otherwise pull
            ' the area back to (0, 0).
            ReDim Preserve Orgst(Anz) : ReDim Preserve Orgno(Anz)
            SerieOrg = New C1.Win.Chart.Series
            SerieOrgVas = SerieOrg
            SerieOrgVas.ChartType = C1.Chart.ChartType.Area
            SerieOrgVas.SetData(Orgst, Orgno)
            SerieOrgVas.Style.FillColor = Color.IndianRed
            SerieOrgVas = Nothing
            cha.Series.Add(SerieOrg)

            cha.Header.Content = Localization.SharedState.ChartTitle
            cha.ContextMenuStrip = ChartContextMenu
            cha.Padding = New Padding(50)
            With cha.AxisX
                .Title = ""
                .Format = ""
                ' The axis spans the same three steps either side of the center as the sampled
                ' curve, with one tick per step.
                .Min = LastValue - 3 * PendingDelta
                .Max = LastValue + 3 * PendingDelta
                .MajorGrid = False
                .MajorUnit = PendingDelta
            End With
            With cha.AxisY
                .Title = ""
                .Format = ""
                .LabelAlignment = C1.Chart.AxisLabelAlignment.Center
                .AxisLine = True
                .MajorTickMarks = C1.Chart.TickMark.Outside
            End With

            SerieMittel = New C1.Win.Chart.Series
            SerieMittel.ChartType = C1.Chart.ChartType.LineSymbols
            SerieMittel.SymbolSize = 3
            SerieMittel.Style.StrokeColor = Color.LightGray
            ' Three slots are allocated but only two are set, so the marker also holds the point
            ' (0, 0).
            ReDim Gstk(2)
            ReDim Gstkx(2)
            ' The first two points share the mean as x, so they draw a vertical marker from
            ' N01Dichte(0) down to 0.
            Gstk(0) = LastValue
            Gstkx(0) = N01Dichte(CDbl(CStr(0)))
            Gstk(1) = LastValue
            Gstkx(1) = 0
            SerieMittel.BindingX = ""
            SerieMittel.Binding = ""
            SerieMittel.SetData(Gstk, Gstkx)
            cha.Series.Add(SerieMittel)
            cha.EndUpdate()
            cha = Nothing
        Catch ex As Exception
        End Try
    End Sub

    Function NormalLossFunction(ByVal Z As Double) As Double
        Dim ErG As Double
        Dim F1 As Double
        ' At Z = 0 the product Z * F1 vanishes and the result is just N01Dichte(0).
        F1 = 1 - NormalCdf(Z)
        ' Takes N01Dichte(Z) minus Z times the upper-tail share 1 - NormalCdf(Z).
        ErG = N01Dichte(Z) - Z * F1
        NormalLossFunction = ErG
    End Function

    Public Sub HilfeAufrufen()
        Dim a As String
        ' The help path is HelpFilePath followed by entry 26200 of ColorNames; OnHelpRequested
        ' builds the same path once the helpers report ready.
        a = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(26200)
        Help.ShowHelp(Me, a)
    End Sub

    Private Sub OnHelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Dim a As String
        If Not Helpers.FlexGridHelpers.IsReady Then
            ' Before the helpers are ready, help opens topic ID "1" in the default content file
            ' instead.
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, CStr(1))
        Else
            a = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(26200)
            Help.ShowHelp(Me, a)
        End If
    End Sub

    Private Sub AdjustGridFontOnKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim FGr, FGr2, FGr3, FGr4 As C1.Win.C1FlexGrid.C1FlexGrid
        Dim SchF As Single
        Dim taste As Char
        If e.KeyChar = Chr(Keys.Escape) Then Return  ' Escape-Taste
        If Not Geometry.UiDefaults.showHelpHints Then Return
        taste = e.KeyChar
        ' Each press scales both grids by 1.1 in the same direction. For example, 10 pt becomes 11
        ' pt on "+" and returns to 10 pt on "-". Repeated presses compound.
        Select Case taste
            Case "#"c, "+"c
                FGr = C1FlexGrid1  ' Object ermitteln.
                SchF = FGr.Font.Size
                SchF *= 1.1
                FGr.Font = New Font(FGr.Font.Name, SchF, FGr.Font.Style,
                                    FGr.Font.Unit)
                e.Handled = True
                FGr = Nothing
                FGr2 = C1FlexGrid2  ' Object ermitteln.
                SchF = FGr2.Font.Size
                SchF *= 1.1
                FGr2.Font = New Font(FGr2.Font.Name, SchF, FGr2.Font.Style,
                                     FGr2.Font.Unit)
                e.Handled = True
                FGr2 = Nothing
            Case "-"c, "'"c
                FGr3 = C1FlexGrid1  ' Object ermitteln.
                SchF = FGr3.Font.Size
                SchF /= 1.1
                FGr3.Font = New Font(FGr3.Font.Name, SchF, FGr3.Font.Style,
                                     FGr3.Font.Unit)
                e.Handled = True
                FGr3 = Nothing
                FGr4 = C1FlexGrid2  ' Object ermitteln.
                SchF = FGr4.Font.Size
                SchF /= 1.1
                FGr4.Font = New Font(FGr4.Font.Name, SchF, FGr4.Font.Style,
                                     FGr4.Font.Unit)
                e.Handled = True
                FGr4 = Nothing
        End Select
        ' This runs after every key that gets past the checks above. It fits the sizer row to all
        ' rows of C1FlexGrid2 plus 3 pixels.
        C1Sizer1.Grid.Rows(1).Size = C1FlexGrid2.Rows(0).HeightDisplay * C1FlexGrid2.Rows.Count + 3
    End Sub

    Public Sub Numein(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ErrorProvider1.SetError(CType(sender, Control), "")
        ' Digits and control characters pass. The DefaultValue character passes only when the
        ' nested CallByName lookup on the sender returns -1. Any other key shows the OkOnly2
        ' message and is swallowed through e.Handled.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And CallByName(CallByName(sender, "", CallType.Get), "", CallType.Get, Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(CType(sender, Control), Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub
End Class
End Namespace
