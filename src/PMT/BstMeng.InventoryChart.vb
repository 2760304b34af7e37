' Plots a fixed set of points, scaled by _quantityRatio and _baseValue, into the form's second
' FlexChart and styles its axes. It also opens help, using a concatenated help path or a topic
' navigator depending on a ready flag. Keys +/# and -/' rescale the second list's grid font. The
' chart routine clears existing series before adding its single new one, so repeated calls replace
' the plot rather than stacking it.
Namespace PMT
Partial Public Class BstMeng
  Inherits System.Windows.Forms.Form

  Public Sub bestandbild()
    Dim flex As C1.Win.Chart.FlexChart = CType(GetSecondFlexChart(Me), C1.Win.Chart.FlexChart)
    ' Removing old series first keeps only the series built below on the chart.
    ClearChartSeries(flex.Series)
    Dim ser As New C1.Win.Chart.Series
    ' Arrays hold indices 0 to 6 and element 0 is never assigned, so the first point stays at (0,
    ' 0). With _quantityRatio 2 and _baseValue 100 the points are (0,0), (0,100), (2,0), (2,100),
    ' (4,0), (4,100), (5,50).
    Dim po(6) As Double
    Dim pv(6) As Double
    po(1) = 0 : pv(1) = _baseValue
    po(2) = _quantityRatio : pv(2) = 0
    po(3) = _quantityRatio : pv(3) = _baseValue
    po(4) = 2 * _quantityRatio : pv(4) = 0
    po(5) = 2 * _quantityRatio : pv(5) = _baseValue
    po(6) = 2.5 * _quantityRatio : pv(6) = 0.5 * _baseValue
    '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    Dim besthb As C1.Win.Chart.Series = ser
    besthb.ChartType = C1.Chart.ChartType.Scatter
    ' The y values go in as a one-element jagged array, a single y set paired with the x array.
    SetSeriesData(besthb, po, New Double()() {pv})
    SetChartStyleStrokeWidth(GetSeriesStyle(besthb), 3.0F)
    besthb = Nothing
    '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    Try
      ' An exception from here on skips the remaining styling steps and is not passed to the
      ' caller, even if the series was already added.
      SetChartTitleContent(GetFlexChartHeader(flex), Localization.SharedState.ChartHeaderText)
      SetContextMenuStrip(flex, GetSecondContextMenu(Me))
      flex.Series.Add(ser)
      SetControlMargin(flex, New System.Windows.Forms.Padding(50))
      '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
      Dim axX As Object = GetAxisX(flex)
      SetAxisLineVisible(axX, True)
      SetChartStyleFont(GetAxisTitleStyle(axX), New Font(CStr(GetLocalizedText(2466)), 12.0F, FontStyle.Regular))
      SetAxisMajorGrid(axX, True)
      SetAxisTitle(axX, Localization.SharedState.AxisXTitleText)
      SetAxisFormat(axX, GetLocalizedText(5492))
      ' A major unit equal to _quantityRatio puts major gridlines on the x positions used above
      ' (0, q, 2q). The minor unit stays 0.1 whatever the ratio.
      SetAxisMajorUnit(axX, _quantityRatio)
      SetAxisMinorUnit(axX, 0.1)
      '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
      Dim axY As Object = GetAxisY(flex)
      SetAxisLineVisible(axY, True)
      SetChartStyleFont(GetAxisTitleStyle(axY), New Font(CStr(GetLocalizedText(2466)), 12.0F, FontStyle.Regular))
      SetAxisMajorGrid(axY, True)
      SetAxisTitle(axY, Localization.SharedState.AxisYTitleText)
      '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    Catch ex As Exception
    End Try
    flex = Nothing
  End Sub

  '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
  Public Sub HilfeAufrufen()
    ' Builds the same help target as the ready branch of HandleHelpRequested, but without checking
    ' IsReady.
    Dim s As String = CStr(ConcatTwoStrings(Helpers.FlexGridHelpers.HelpFilePath, Helpers.FlexGridHelpers.ColorNames(22410)))
    ShowControlHelp(Me, s)
  End Sub

  Private Sub HandleHelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
    Dim st As String
    ' When IsReady is false, help opens by topic id with a localized topic string instead.
    If Helpers.FlexGridHelpers.IsReady Then
      st = CStr(ConcatTwoStrings(Helpers.FlexGridHelpers.HelpFilePath, Helpers.FlexGridHelpers.ColorNames(22410)))
      ShowControlHelp(Me, st)
    Else
      ShowControlHelpNavigator(Me, Geometry.UiDefaults.ContentTopic, System.Windows.Forms.HelpNavigator.TopicId, GetLocalizedText(28118))
    End If
  End Sub

  Private Sub HandleKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
    Dim siz As Single
    If GetPressedKeyChar(e) = ChrW(27) Then Exit Sub
    ' Both font shortcuts work only while showHelpHints is true.
    If Not Geometry.UiDefaults.showHelpHints Then Exit Sub
    Dim sm As Char = GetPressedKeyChar(e)
    Dim f As C1.Win.C1FlexGrid.C1FlexGrid = Nothing
    Dim g As C1.Win.C1FlexGrid.C1FlexGrid = Nothing
    Select Case sm
      Case "+"c, "#"c
        f = CType(GetSecondList(Me), C1.Win.C1FlexGrid.C1FlexGrid)
        siz = GetFontSize(GetGridFont(f))
        ' Growing multiplies by 1.1 and shrinking divides by it, so 10 pt becomes 11 pt and one
        ' minus press returns it to 10 pt. Name, style and unit are copied from the current font.
        siz = siz * 1.1
        SetGridFont(f, New Font(CStr(GetFontName(GetGridFont(f))), siz, GetFontStyle(GetGridFont(f)), GetFontUnit(GetGridFont(f))))
        ' Marking the key handled stops the character from being processed further.
        SetKeyPressHandled(e, True)
        f = Nothing
      Case "-"c, "'"c
        g = CType(GetSecondList(Me), C1.Win.C1FlexGrid.C1FlexGrid)
        siz = GetFontSize(GetGridFont(g))
        siz = siz / 1.1
        SetGridFont(g, New Font(CStr(GetFontName(GetGridFont(g))), siz, GetFontStyle(GetGridFont(g)), GetFontUnit(GetGridFont(g))))
        SetKeyPressHandled(e, True)
        g = Nothing
    End Select
  End Sub
End Class
End Namespace
