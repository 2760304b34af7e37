' Draws and formats a cost chart and a four-column grid, and handles input and context-menu events
' on this form. Each chart render paints a shaded band around the x position held in the
' _barCenter field. Data labels for two series named in shared state are hidden. Grid column
' widths are recomputed on form resize and on splitter moves. Context-menu items pass the grid
' that opened the menu to grid helper routines.
Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports System.Printing
Imports C1.C1PrintDocument

Namespace PMT
Partial Public Class SilvMeal
    Inherits System.Windows.Forms.Form

#Region "Silv And Meal Technique"

    Private Sub OnRenderDataLabel(sender As Object, e As C1.Win.Chart.RenderDataLabelEventArgs) Handles CostChart.RenderDataLabel
        Dim pointIndex As Integer = e.Index
        Dim seriesName As String = e.Series.Name
        ' Setting e.Cancel hides this point's label, and the two checks are independent, so a
        ' match on either series name is enough.
        If seriesName = Localization.SharedState.SeriesName1 Then e.Cancel = True
        If seriesName = Localization.SharedState.SeriesName2 Then e.Cancel = True
        If seriesName = "" Or seriesName = "" Then
            If e.Text = "" Then e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Converts both data-space corners to pixels and fills the rectangle between them with a
    ''' transparent outline. Min and Abs let the corners come in any order, which matters because
    ''' pixel Y grows downward: data y 100 maps above data y 0.
    ''' </summary>
    Private Sub DrawConfidenceBand(flexChart As C1.Win.Chart.FlexChart, re As C1.Chart.IRenderEngine, x As Double, y As Double, x2 As Double, y2 As Double, color As System.Drawing.Color)
        Dim p1 As Object = flexChart.DataToPoint(New System.Drawing.PointF(x, y))
        Dim p2 As Object = flexChart.DataToPoint(New System.Drawing.PointF(x2, y2))
        ' The Using block disposes both brushes as soon as the rectangle is drawn.
        Using fillBrush As New System.Drawing.SolidBrush(color), strokeBrush As New System.Drawing.SolidBrush(System.Drawing.Color.Transparent)
            re.SetFill(fillBrush)
            re.SetStroke(strokeBrush)
            re.DrawRect(Math.Min(p1.X, p2.X), Math.Min(p1.Y, p2.Y), Math.Abs(p2.X - p1.X), Math.Abs(p2.Y - p1.Y))
        End Using

    End Sub

    Private Sub OnChartRender(sender As Object, e As C1.Win.Chart.RenderEventArgs) Handles CostChart.Rendering
        Dim renderEngine As Object = e.Engine
        Dim fc As Object = TryCast(sender, C1.Win.Chart.FlexChart)
        If renderEngine IsNot Nothing AndAlso fc IsNot Nothing Then
            Dim maxY As Object = fc.AxisY.Max
            Dim b As Object = 0
            ' A _barCenter of zero or less draws nothing. For a value of 3, the band spans x 2.5
            ' to 3.5 and y 0 to the current axis maximum, so it covers the full plotted height.
            If _barCenter > 0 Then
                DrawConfidenceBand(fc, renderEngine, _barCenter - 0.5, b, _barCenter + 0.5, maxY, System.Drawing.Color.AliceBlue)
            End If
        End If

    End Sub


    Private Sub ResizeGridColumns(sender As Object, e As EventArgs) Handles Me.Resize
        ' Column 0 takes a fifth of the width and columns 1 to 3 split the rest evenly. A width of
        ' 500 gives 100, then 133 each (400/3 rounded by CInt), so the total can be off by a pixel
        ' or two.
        Me.FlexList1.Cols(0).Width = CInt(Me.FlexList1.ClientSize.Width / 5)
        Me.FlexList1.Cols(1).Width = CInt((Me.FlexList1.ClientSize.Width - Me.FlexList1.Cols(0).Width) / 3)
        Me.FlexList1.Cols(2).Width = CInt((Me.FlexList1.ClientSize.Width - Me.FlexList1.Cols(0).Width) / 3)
        Me.FlexList1.Cols(3).Width = CInt((Me.FlexList1.ClientSize.Width - Me.FlexList1.Cols(0).Width) / 3)

    End Sub

    Private Sub OnSplitterMoved(sender As Object, e As C1.Win.C1Sizer.C1SizerEventArgs) Handles PrimarySizer.SplitterMoved
        ' This layout gives column 3 a third of the width instead. A width of 600 gives 200, then
        ' 133 each for columns 0 to 2, so whichever of the two events ran last decides the widths.
        Me.FlexList1.Cols(3).Width = CInt(Me.FlexList1.ClientSize.Width / 3)
        Me.FlexList1.Cols(0).Width = CInt((Me.FlexList1.ClientSize.Width - Me.FlexList1.Cols(3).Width) / 3)
        Me.FlexList1.Cols(1).Width = CInt((Me.FlexList1.ClientSize.Width - Me.FlexList1.Cols(3).Width) / 3)
        Me.FlexList1.Cols(2).Width = CInt((Me.FlexList1.ClientSize.Width - Me.FlexList1.Cols(3).Width) / 3)

    End Sub


    Private Sub OnDataTextBoxEnter(sender As Object, e As EventArgs) Handles DataTextBox.Enter
        ' Entering DataTextBox selects all text in txtDiscrete.
        Me.txtDiscrete.SelectAll()

    End Sub

    Private Sub OnCost1TextBoxEnter(sender As Object, e As EventArgs) Handles Cost1TextBox.Enter
        Me.txtSilverMod.SelectAll()
    End Sub

    Private Sub OnCost3TextBoxEnter(sender As Object, e As EventArgs) Handles Cost3TextBox.Enter
        Me.txtSilverFix.SelectAll()
    End Sub

    ''' <summary>
    ''' Clears any earlier error, then rejects the key and shows OkOnly2 unless it is a digit, a
    ''' control key, or the UiDefaults separator while the text has none yet. A second separator is
    ''' refused because IndexOf finds the first. sender.Text is late-bound, so the sender needs a
    ''' Text property.
    ''' </summary>
    Public Sub Numein(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        ErrorProvider1.SetError(CType(sender, Control), "")
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = Geometry.UiDefaults.DefaultValue And sender.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(CType(sender, Control), Localization.SharedState.OkOnly2)
            e.Handled = True
        End If

    End Sub

    Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles PrintMenuItem.Click
        ' The cast throws if the menu was opened over a control that is not a C1FlexGrid.
        SaveGridSettings(CType(Me.ContextMenuStrip1.SourceControl, C1FlexGrid), "")
    End Sub

    Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles SaveExcelMenuItem.Click
        LoadGridSettings(CType(Me.ContextMenuStrip1.SourceControl, C1FlexGrid), "")
    End Sub

    Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles CopyMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer
        ' If neither name check matches, rowCount and colCount keep their default of 0 and are
        ' passed to FillGridValues as zero.
        If Me.ContextMenuStrip1.SourceControl.Name = "" Then
            rowCount = Me.FlexList1.Rows.Count
            colCount = Me.FlexList1.Cols.Count
        ElseIf Me.ContextMenuStrip1.SourceControl.Name = "" Then
            rowCount = Me.FlexList2.Rows.Count
            colCount = Me.FlexList2.Cols.Count
        End If
        FillGridValues(CType(Me.ContextMenuStrip1.SourceControl, C1FlexGrid), rowCount, colCount)
    End Sub

    Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TexClipboardMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer
        If Me.ContextMenuStrip1.SourceControl.Name = "" Then
            rowCount = Me.FlexList1.Rows.Count
            colCount = Me.FlexList1.Cols.Count
        ElseIf Me.ContextMenuStrip1.SourceControl.Name = "" Then
            rowCount = Me.FlexList2.Rows.Count
            colCount = Me.FlexList2.Cols.Count
        End If
        ' This uses the same grid selection as the copy handler but hands the counts to
        ' UpdateGridValues.
        UpdateGridValues(CType(Me.ContextMenuStrip1.SourceControl, C1FlexGrid), rowCount, colCount)
    End Sub

#End Region
End Class
End Namespace
