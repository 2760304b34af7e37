Imports C1.Win.C1FlexGrid

Namespace PMT
''' <summary>
''' Acceptance sampling with a single sampling plan (n, c): the OC curve Pa(p), the probability of
''' accepting a lot with fraction defective p, and the average outgoing quality AOQ(p) = p * Pa(p)
''' * (N - n) / N for lots of size N whose rejected lots are inspected in full. Pa(p) is P(X &lt;= c)
''' for the number X of defectives in the sample: binomial (binom) or Poisson with mean n * p.
''' _cachedHeight holds c, _cachedWidth n, _limitValue N, _lastIndex the distribution (-1 Poisson,
''' 0 binomial), _selectionIndex the view (0 OC curve, 1 AOQ) and _sampleBuffer the curve's 201
''' points.
''' </summary>
Partial Public Class QualKon
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The form's start: the plan 2 of 50 from lots of 1000, Poisson and the OC curve as the menus
    ''' show them checked, grid and fonts styled as NCForm does, then the first curve.
    ''' </summary>
    Private Sub InitializeForm()
        If Geometry.UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If
        Me.KeyPreview = True
        _lastIndex = -1
        _selectionIndex = 0

        With list1
            .Cols.Count = 2
            .Cols.Fixed = 0
            .Rows.Fixed = 1
            .Rows.Count = 1
            .AllowEditing = False
            .AllowSorting = AllowSortingEnum.None
            .HighLight = HighLightEnum.Never
            .Cols(0).Format = "0.0000"
            .Cols(1).Format = "0.0000"
            .Cols(0).TextAlign = TextAlignEnum.RightCenter
            .Cols(1).TextAlign = TextAlignEnum.RightCenter
            .Styles.Fixed.BackColor = FlexGridHelpers.AccentColor
            .ContextMenuStrip = ContextMenuStrip1
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        FlexChart1.ContextMenuStrip = ContextMenuStrip2
        FlexChart1.ChartType = C1.Chart.ChartType.Line
        MenuStrip1.Font = New Font(MenuStrip1.Font.Name, CSng(Geometry.UiDefaults.Scale10), MenuStrip1.Font.Style, MenuStrip1.Font.Unit)
        For Each itm As Control In TableLayoutPanel2.Controls
            If TypeOf itm Is Label OrElse TypeOf itm Is TextBox OrElse TypeOf itm Is NumericUpDown Then
                itm.Font = New Font(itm.Font.Name, CSng(Geometry.UiDefaults.Scale10), itm.Font.Style, itm.Font.Unit)
            End If
        Next
        Button1.AutoSize = True
        NumericUpDown2.Minimum = 1
        NumericUpDown2.Maximum = 1000
        NumericUpDown2.Value = 50
        NumericUpDown1.Minimum = 0
        NumericUpDown1.Value = 2
        lgbox.Text = "1000"
        AutoSizeGridColumns(Nothing, Nothing)
        RefreshChart(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' P(X &lt;= c) for X Poisson with mean lambda: the terms e^-lambda * lambda^k / k! summed
    ''' for k = 0 to c, each from the one before.
    ''' </summary>
    Friend Shared Function PoissonAcceptance(ByVal c As Long, ByVal lambda As Double) As Double
        Dim term As Double = Math.Exp(-lambda)
        Dim sum As Double = term
        For k As Long = 1 To c
            term = term * lambda / k
            sum += term
        Next
        Return sum
    End Function

    ''' <summary>
    ''' The probability of acceptance Pa(p) of the plan (n, c) under the chosen distribution.
    ''' </summary>
    Friend Function AcceptanceProbability(ByVal n As Long, ByVal c As Long, ByVal p As Double) As Double
        If _lastIndex = -1 Then
            Return PoissonAcceptance(c, n * p)
        End If
        Dim sum As Double = 0
        For k As Long = 0 To Math.Min(c, n)
            sum += binom(k, n, CSng(p))
        Next
        Return sum
    End Function

    ''' <summary>
    ''' Computes the curve of the chosen view over p = 0 to pmax in 200 equal steps, where pmax =
    ''' 10 (c + 1) / n (at most 1) lets the expected number of defectives reach ten times c + 1, so
    ''' the OC curve has fallen to about zero at the right end. Lists it in the grid and draws it.
    ''' </summary>
    Private Sub RefreshChart(ByVal sender As Object, ByVal e As EventArgs)
        Dim n, c As Long
        Dim p, pMax As Double
        Dim x(200) As Double
        n = CLng(NumericUpDown2.Value)
        c = CLng(NumericUpDown1.Value)
        _cachedHeight = c
        _cachedWidth = n
        canz.Text = CStr(c)
        numf.Text = CStr(n)
        If _selectionIndex = 1 Then
            ' The lot must hold the sample: a lot size below n (or none) draws no AOQ curve.
            _limitValue = CLng(Val(lgbox.Text))
            If _limitValue < n Then
                ErrorProvider1.SetError(lgbox, "N < n")
                Exit Sub
            End If
            ErrorProvider1.SetError(lgbox, "")
        End If
        pMax = Math.Min(1.0, 10.0 * (c + 1) / n)
        list1.Rows.Count = 1
        list1.Rows.Count = 202
        list1(0, 0) = "p"
        list1(0, 1) = If(_selectionIndex = 1, "AOQ", "Pa")
        For i As Integer = 0 To 200
            p = i * pMax / 200
            x(i) = p
            _sampleBuffer(i) = AcceptanceProbability(n, c, p)
            If _selectionIndex = 1 Then
                _sampleBuffer(i) = p * _sampleBuffer(i) * (_limitValue - n) / _limitValue
            End If
            list1(i + 1, 0) = p
            list1(i + 1, 1) = _sampleBuffer(i)
        Next
        FlexChart1.BeginUpdate()
        FlexChart1.Series(0).Name = CStr(list1(0, 1))
        FlexChart1.Series(0).SetData(x, _sampleBuffer)
        FlexChart1.AxisX.Min = 0
        FlexChart1.AxisX.Max = pMax
        FlexChart1.AxisY.Min = 0
        FlexChart1.EndUpdate()
        Chart1FormatFestlegen()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        RefreshChart(sender, e)
    End Sub

    Private Sub ShowAcceptanceCurve(ByVal sender As Object, ByVal e As EventArgs) Handles AnnahmekennlinieToolStripMenuItem.Click
        AnnahmekennlinieToolStripMenuItem.Checked = True
        DurchschlupfAOQToolStripMenuItem.Checked = False
        _selectionIndex = 0
        Button1_Click(Nothing, Nothing)
    End Sub

    Private Sub ShowOutgoingQuality(ByVal sender As Object, ByVal e As EventArgs) Handles DurchschlupfAOQToolStripMenuItem.Click
        AnnahmekennlinieToolStripMenuItem.Checked = False
        DurchschlupfAOQToolStripMenuItem.Checked = True
        _selectionIndex = 1
        Button1_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Opens NCForm, which searches a plan (n, c) for the producer's and consumer's risks, and takes
    ''' the plan it found (n first, since c may not exceed n).
    ''' </summary>
    Private Sub OpenPlanSearch(ByVal sender As Object, ByVal e As EventArgs) Handles ParameterNUndCToolStripMenuItem.Click
        ShowFormDialog(GetFormHostForm(GetSharedInstance()), Me)
        If AppResources.FontDefaults.SampleSize < 1 Then Exit Sub
        If AppResources.FontDefaults.SampleSize > NumericUpDown2.Maximum Then
            NumericUpDown2.Maximum = AppResources.FontDefaults.SampleSize
        End If
        NumericUpDown2.Value = AppResources.FontDefaults.SampleSize
        NumericUpDown1.Value = Math.Min(AppResources.FontDefaults.AcceptanceNumber, AppResources.FontDefaults.SampleSize)
        RefreshChart(Nothing, Nothing)
    End Sub
End Class
End Namespace
