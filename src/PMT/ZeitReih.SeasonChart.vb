' Draws a two-series scatter chart on FlexChart1, opens help for the form, and changes the font
' size from the keyboard. bild6 reads PointCount, WindowSize, AltValues and Weights, which must be
' filled before it runs. It rebuilds the chart between BeginUpdate and EndUpdate. The key handler
' rescales Ergeb's font and then refits the grid columns.
Imports C1.Win.Chart
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class ZeitReih
    Inherits System.Windows.Forms.Form

    Public Sub bild6()
        Dim i As Integer
        Dim k As Integer
        Dim DieReihe As C1.Win.Chart.Series
        Dim Kant() As Double
        Dim Summe() As Double
        Dim cx As C1.Win.Chart.Series
        Dim Kant2() As Double
        Dim Gewicht() As Double
        Dim Vergleich As Integer
        Dim aa As Integer

        With FlexChart1
            .BeginUpdate()
            ' Clearing first makes each call replace the series instead of adding duplicates.
            .Series.Clear()

            DieReihe = New C1.Win.Chart.Series()
            Kant = New Double(PointCount - 1) {}
            Summe = New Double(PointCount - 1) {}

            Vergleich = PointCount

            For i = 1 To Vergleich
                Kant(i - 1) = i
                ' Points within half a window of either end get NaN, so they are not plotted. With
                ' PointCount 12 and WindowSize 4, points 1, 2, 11 and 12 are blank and points 3 to
                ' 10 show AltValues. AltValues is read with 1-based indices.
                If i <= WindowSize / 2 Then
                    Summe(i - 1) = Global.System.Double.NaN
                ElseIf i > PointCount - WindowSize / 2 Then
                    Summe(i - 1) = Global.System.Double.NaN
                Else
                    Summe(i - 1) = AltValues(i)
                End If
            Next i

            With DieReihe
                .ChartType = Global.C1.Chart.ChartType.Scatter
                .SetData(Kant, Summe)
                .Style.StrokeWidth = 3.0!
            End With

            .Series.Add(DieReihe)

            cx = New C1.Win.Chart.Series()
            Kant2 = New Double(PointCount - 1) {}
            Gewicht = New Double(PointCount - 1) {}

            k = 0
            aa = PointCount

            For i = 1 To aa
                Kant2(i - 1) = i
                ' k cycles through 1 to WindowSize, so the Weights pattern repeats along the whole
                ' series. With WindowSize 4, point 5 takes Weights(1) again. Weights is read with
                ' 1-based indices.
                k = k + 1
                If k > WindowSize Then
                    k = 1
                End If
                Gewicht(i - 1) = Weights(k)
            Next i

            With cx
                .ChartType = Global.C1.Chart.ChartType.Scatter
                .SetData(Kant2, Gewicht)
                .Style.StrokeWidth = 3.0!
            End With

            .Series.Add(cx)

            .Header.Content = BoxInt(309514)
            .ContextMenuStrip = ContextMenuStrip2
            .Margin = New System.Windows.Forms.Padding(50)

            With .AxisX
                .Title = Localization.SharedState.XAxisTitle
                .Format = BoxInt(2254)
                .MajorGrid = True
            End With

            With .AxisY
                .Title = BoxInt(309514)
                .Format = BoxInt(6572)
                .AxisLine = True
                .LabelAlignment = Global.C1.Chart.AxisLabelAlignment.Center
            End With

            .EndUpdate()
        End With

    End Sub

    Public Sub HilfeAufrufen()
        Dim stpfHilfestring As String
        stpfHilfestring = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(23240)
        Help.ShowHelp(Me, stpfHilfestring)
    End Sub

    Private Sub ZeitReih_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Dim stpfHilfestring As String
        ' When the ready flag is off, help falls back to a topic id in the default content file.
        If Helpers.FlexGridHelpers.IsReady Then
            stpfHilfestring = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(23240)
            Help.ShowHelp(Me, stpfHilfestring)
        Else
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, System.Windows.Forms.HelpNavigator.TopicId, BoxInt(309528))
        End If
    End Sub

    Private Sub HandleZoomKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim i As Single
        Dim Tas As Char

        ' Escape is ignored, and zooming works only when showHelpHints is set.
        If e.KeyChar = ChrW(27) Then Exit Sub
        If Not Geometry.UiDefaults.showHelpHints Then Exit Sub

        Tas = e.KeyChar

        Select Case Tas
            Case "+"c, "#"c
                With Ergeb
                    i = .Font.Size
                    ' Each step scales by 1.1, so one plus followed by one minus restores the
                    ' size, up to Single rounding.
                    i = CSng(i * 1.1)
                    .Font = New System.Drawing.Font(.Font.Name, i, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
            Case "-"c, "'"c
                With Ergeb
                    i = .Font.Size
                    i = CSng(i / 1.1)
                    .Font = New System.Drawing.Font(.Font.Name, i, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
        End Select

        ' This runs for every key that passes the two guards, not only the zoom keys, so the
        ' columns refit to the current font width.
        AutoSizeGridColumns(Nothing, Nothing)

    End Sub

End Class

End Namespace
