' Holds the keystroke filters for numeric entry, the bar chart of the lead-time probability
' distribution, and the grid and chart export commands for the rSpolnorm form. LieferzeitBild
' reads the ProbW/ZeitW arrays in step and plots each probability against its time until the
' running total reaches one. The scroll bars copy their value into a text box and re-run
' Button1_Click. The context-menu handlers pass the grid that opened the menu to shared print,
' Excel, TeX and copy helpers.
Imports C1.Win.C1Chart
Imports System.IO.File
Imports System.Drawing.Text
Imports System.ComponentModel
Namespace PMT
Partial Public Class rSpolnorm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Probability per lead-time step, paired by index with ZeitW; LieferzeitBild reads indices 0
    ''' to 100 unless the running sum reaches one earlier.
    ''' </summary>
    Dim ProbW() As Single
    Dim ZeitW() As Integer
    ''' <summary>
    ''' Running total of ProbW, reset at the start of each chart build.
    ''' </summary>
    Dim SumProbW As Single

    ''' <summary>
    ''' In column 0 only digits and control keys pass. Other columns also accept one strPunkt, and
    ''' only while the editor text has none yet.
    ''' </summary>
    Public Sub NumeinFGL(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
        ErrorProvider1.SetError(grdPumpe.Editor, "")

        If e.Col = 0 Then
            If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
                ErrorProvider1.SetError(grdPumpe.Editor, "")
                e.Handled = True
                Exit Sub
            End If
        End If

        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar.ToString() = strPunkt And grdPumpe.Editor.Text.IndexOf(strPunkt) = -1)) Then
            ErrorProvider1.SetError(grdPumpe.Editor, "")
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Accepts digits, control keys, or a single strPunkt if the sender's text has none. The sender
    ''' is read late-bound, so it must expose Text and Name.
    ''' </summary>
    Public Sub Numein(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ErrorProvider1.SetError(CType(sender, Control), "")

        Dim gueltig As Object = Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)
        Dim istPunkt As Object = e.KeyChar.ToString() = strPunkt

        If Not (gueltig Or (istPunkt And sender.Text.IndexOf(strPunkt) = -1) Or (sender.Name = "" And e.KeyChar.ToString() = "" And sender.Text.IndexOf("") = -1)) Then
            ErrorProvider1.SetError(CType(sender, Control), "")
            e.Handled = True
        End If

    End Sub
    Public Sub LieferzeitBild()
        ' Target number of major ticks on the X axis; the step is j / maxz, with at least 1.
        Const maxz As Integer = 15

        Dim CDSZeit As ChartDataSeries
        Dim j As Integer

        Chart1.Visible = True

        With Chart1
            .Header.Visible = True
            .Header.Style.Font = New Font("Arial", 14)
            .Header.Text = ""
            Chart1.BeginUpdate()
            .ChartGroups(0).ChartType = C1.Win.C1Chart.Chart2DTypeEnum.Bar

            With .ChartArea.AxisX
                .AnnoFormat = C1.Win.C1Chart.FormatEnum.NumericGeneral
                .GridMajor.Visible = True
                .TickMajor = C1.Win.C1Chart.TickMarksEnum.Outside
                .Font = New Font("Arial", 12)
                ' Starting at -0.5 keeps the bar at time 0 fully inside the plot.
                .Min = -0.5
                .TickMinor = C1.Win.C1Chart.TickMarksEnum.None
            End With

            With .ChartArea.AxisY
                .AnnoFormat = C1.Win.C1Chart.FormatEnum.NumericGeneral
                .GridMajor.Visible = True
                .TickMajor = C1.Win.C1Chart.TickMarksEnum.Outside
                .Font = New Font("Arial", 12)
                .Min = 0

                ' When checked, the Y axis is fixed to 0..1; otherwise it scales to the data.
                If chkMetric.Checked Then
                    .Max = 1
                Else
                    .AutoMax = True
                End If
            End With

            .ChartArea.AxisX.Text = ""
            .ChartArea.AxisY.Text = ""
        End With

        With Chart1.ChartGroups(0).ChartData.SeriesList
            .Clear()
            CDSZeit = .AddNewSeries()
        End With

        CDSZeit.PointData.Length = 101
        SumProbW = 0

        For j = 0 To 100
            SumProbW += ProbW(j)
            ' The tolerance absorbs Single rounding in the sum. Point j is still plotted, and the
            ' series is cut to j + 1 points.
            If SumProbW > 0.9999999 Then
                CDSZeit.X(j) = ZeitW(j)
                CDSZeit.Y(j) = ProbW(j)
                ' Example: j = 45 gives CInt(3) = 3. j = 10 gives CInt(0.67) = 1, so the step is
                ' 1.
                Chart1.ChartArea.AxisX.UnitMajor = Math.Max(1, CInt(j / maxz))
                CDSZeit.PointData.Length = j + 1
                Exit For
            End If
            CDSZeit.X(j) = ZeitW(j)
            CDSZeit.Y(j) = ProbW(j)
        Next

        ' j = 0 means the first point alone held all the probability. A fixed two-bar chart at
        ' times 0 and 1 is drawn instead.
        If j = 0 Then
            CDSZeit.X(0) = 0
            CDSZeit.Y(0) = 1.0
            CDSZeit.X(1) = 1
            CDSZeit.Y(1) = 0
            Chart1.ChartArea.AxisX.Max = 2.1
            Chart1.ChartArea.AxisX.UnitMajor = 1
            CDSZeit.PointData.Length = 3
        Else
            Chart1.ChartArea.AxisX.UnitMajor = Math.Max(1, CInt(j / maxz))
            ' The +0.1 margin keeps the last bar's time inside the axis range.
            Chart1.ChartArea.AxisX.Max = ZeitW(j) + 0.1
            CDSZeit.PointData.Length = j + 1
        End If

        With CDSZeit
            .SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
            .LineStyle.Color = Color.Black
            .LineStyle.Thickness = 2
            .FillStyle.FillType = pomall.cdsFillStyleFillType
            .FillStyle.Color1 = Color.SteelBlue
            .FillStyle.Color2 = Color.LightSteelBlue
            .Label = ""
        End With

        Chart1.EndUpdate()
    End Sub
    Public Sub Chart1FormatFestlegen()
        With Chart1
            .ChartArea.PlotArea.GradientStyle = C1.Win.C1Chart.GradientStyleEnum.ForwardDiagonal
            .BackColor = Color.Transparent
            ' The plot area uses a diagonal gradient between these two stored colors.
            .ChartArea.PlotArea.BackColor = CType(ChartAreaPlotAreaBackColor, Color)
            .ChartArea.PlotArea.BackColor2 = CType(ChartAreaPlotAreaBackColor2, Color)
            .ChartArea.Style.Border.Rounding.All = 0
            .Style.Border.BorderStyle = C1.Win.C1Chart.BorderStyleEnum.RaisedBevel
            .Style.Border.Color = Color.Gray
        End With
    End Sub
    Private Sub HScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        txtEinheitM.Text = CStr(HScrollBar1.Value)
        ' Button1_Click is called with Nothing for both arguments, so it must not use sender or e.
        Button1_Click(Nothing, Nothing)
    End Sub
    Private Sub HScrollBar2_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        txtEinheitM_2.Text = CStr(HScrollBar2.Value)
        Button1_Click(Nothing, Nothing)
    End Sub
    Private Sub DruckenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Prints whichever grid opened the context menu.
        DruckeGrid(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), "")
    End Sub

    Private Sub ExcelDateiSpeichernToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        SpeichereGridExcel(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), "")
    End Sub

    Private Sub TeXFormatInsClipboardToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        Dim CellRow As Integer
        Dim CellColumn As Integer

        ' When this name test matches, copying starts at grdErgebnis's first non-fixed cell.
        ' Otherwise CellRow and CellColumn keep their Integer default of 0.
        If ContextMenuStrip1.SourceControl.Name = "" Then
            CellRow = grdErgebnis.Rows.Fixed
            CellColumn = grdErgebnis.Cols.Fixed
        End If

        TeXInsClipboard(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), CellRow, CellColumn)
    End Sub

    Private Sub KopierenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        Dim CellRow As Integer
        Dim CellColumn As Integer

        ' Same start-cell choice as the TeX export.
        If ContextMenuStrip1.SourceControl.Name = "" Then
            CellRow = grdErgebnis.Rows.Fixed
            CellColumn = grdErgebnis.Cols.Fixed
        End If

        KopiereGrid(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), CellRow, CellColumn)
    End Sub

    Public Sub ChartSpeichern()
        saveImageAs()
    End Sub

    Public Sub ChartClipboard()

        If Me.Chart1.Populated Then
            ' Copies the chart image in the getFormat(True) format at the size from getSize.
            Me.Chart1.CopyImage(getFormat(True), getSize)
        Else
            Me.Chart1.CopyImage(getFormat(True), getSize)
        End If
    End Sub

    Public Sub ChartDrucken()
        If Me.Chart1.Populated Then
            ' Prints using the scale and rectangle from getScale and getRect.
            Chart1.Print(getScale, getRect)
        Else
            Chart1.Print(getScale, getRect)
        End If

    End Sub


    ''' <summary>
    ''' Returns c1tbWidth by c1tbHeight. Any exception while reading them yields Size.Empty instead.
    ''' </summary>
    Function getSize() As System.Drawing.Size
        getSize = Drawing.Size.Empty
        Try
            getSize.Width = c1tbWidth
            getSize.Height = c1tbHeight
        Catch ex As Exception
            getSize = Drawing.Size.Empty
        End Try

    End Function
End Class
End Namespace
