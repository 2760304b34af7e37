' Keeps the form's inputs in sync and lays out its chart and group box. Dragging a scroll bar
' writes its value into the matching text box and recalculates the grid; editing that text box
' sets the scroll bar back. Validating the ML box can reset the probability grid's first column
' pair and then updates the sum. Whenever the client size changes, the chart and group box are
' placed over cells of C1Sizer1's grid. The constructor adds a help menu item and sets the
' captions from ResourceKeys.CellText.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class sqPoisson
    Inherits System.Windows.Forms.Form

#Region "Variablen"

    ''' <summary>
    ''' In VB, Dim x(20) gives 21 elements (indices 0 to 20), and Dim x(200) gives 201.
    ''' </summary>
    Dim _demandSeries(20) As Single
    Dim _demandValues(20) As Single
    Dim _costSeries(20) As Single
    Dim _densitySeries(200) As Single
#End Region


    ''' <summary>
    ''' Setting the text box raises its TextChanged handler, which writes the same value back to the
    ''' scroll bar. In WinForms, setting Value in code does not raise Scroll, so this does not loop.
    ''' </summary>
    Private Sub OnHScrollBar2Scroll(sender As Object, e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar2.Scroll

        GetPeinTextBox(Me).Text = e.NewValue.ToString()

        RecalculateGrid(Nothing, Nothing)

    End Sub
    Private Sub OnHScrollBar3Scroll(sender As Object, e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar3.Scroll

        GetOrderQuantityTextBox(Me).Text = e.NewValue.ToString()

        RecalculateGrid(Nothing, Nothing)
    End Sub
    '=============================
    'Summenspalte
    '=============================
    Private Sub SpalteMenge(sender As Object, e As System.EventArgs) Handles MlTextBox.Validated

        ' Val yields 0 for non-numeric text, and CInt rounds, so "abc" becomes 0 and "1.4" becomes
        ' 1.
        _currentPageIndex = CInt(Val(GetMlTextBox(Me).Text))

        ' Only a value of exactly 1 resets the grid: the content of columns 0 and 1 is cleared
        ' from row 2 to the last row, and cell (1,1) is set to 1. Any error while clearing is
        ' ignored.
        If _currentPageIndex = 1 Then
            Try
                _selectedRange = GetProbabilityGrid(Me).GetCellRange(_currentPageIndex + 1, 0, GetProbabilityGrid(Me).Rows.Count - 1, 1)
                _selectedRange.Clear(ClearFlags.Content)

            Catch ex As Exception

            End Try
            GetProbabilityGrid(Me)(1, 1) = CSng(CStr(1.0)).ToString("")
        End If

        SummeausgebenL()

    End Sub

    Private Sub RefreshCellRectangles(sender As Object, e As System.EventArgs)

        Dim DS, GZ As System.Drawing.Rectangle

        ' When the sizer is taller than wide, the group box fills row 1 and the chart fills row 2,
        ' each spanning columns 0 and 1. Otherwise the group box fills column 0 and the chart
        ' fills column 1, each spanning rows 1 and 2. Row 0 is never covered.
        If C1Sizer1.Height > C1Sizer1.Width Then

            DS = System.Drawing.Rectangle.Union(GetCellRectangle(2, 0), GetCellRectangle(2, 1))
            GetFlexChart(Me).Bounds = DS

            GZ = System.Drawing.Rectangle.Union(GetCellRectangle(1, 0), GetCellRectangle(1, 1))
            GroupBox2.Bounds = GZ

        Else

            DS = System.Drawing.Rectangle.Union(GetCellRectangle(1, 1), GetCellRectangle(2, 1))
            GetFlexChart(Me).Bounds = DS

            GZ = System.Drawing.Rectangle.Union(GetCellRectangle(1, 0), GetCellRectangle(2, 0))
            GroupBox2.Bounds = GZ

        End If

    End Sub

    Private Function GetCellRectangle(ByVal row As Integer, ByVal col As Integer) _
        As System.Drawing.Rectangle

        ' A row's bounds and a column's bounds are full bands, so their intersection is exactly
        ' that cell's rectangle.
        Return System.Drawing.Rectangle.Intersect(C1Sizer1.Grid.Rows(row).Bounds, C1Sizer1.Grid.Columns(col).Bounds)
    End Function

    Private Sub OnFormClientSizeChanged(sender As Object, e As System.EventArgs) Handles Me.ClientSizeChanged
        Try
            ' Any layout exception is discarded, and the controls keep their previous bounds.
            RefreshCellRectangles(Nothing, Nothing)

        Catch ex As Exception

        End Try

    End Sub

    Public Sub New()

        ' Dieser Aufruf ist für den Designer.
        InitializeComponent()

        Try

            Dim mi As ToolStripMenuItem = New ToolStripMenuItem()

            mi.Text = ""

            mi.Font = New System.Drawing.Font(mi.Font.Name, mi.Font.Size + 2, mi.Font.Style, mi.Font.Unit)
            AddHandler mi.Click, New EventHandler(AddressOf ShowHelp)

            Dim ZZ = MenuStrip1.Items.Count
            ' The item goes just before the last existing menu item. On an empty menu the index is
            ' -1, Insert throws, and the form simply has no help item.
            MenuStrip1.Items.Insert(ZZ - 1, mi)

            mi = Nothing

        Catch ex As Exception

        End Try

        Me.Text = ResourceKeys.CellText.FormTitle
        EndMenuItem.Text = ResourceKeys.CellText.EndMenu
        GetDemandLabel(Me).Text = ResourceKeys.CellText.DemandLabel
        GetDemandLabel(Me).Text = ResourceKeys.CellText.DemandLabel
        GetAnzahlLabel(Me).Text = ResourceKeys.CellText.CountLabel
        GetHoldingCostLabel(Me).Text = ResourceKeys.CellText.HoldingCostLabel
        GetSetupCostLabel(Me).Text = ResourceKeys.CellText.SetupCostLabel
        GetServiceLevelLabel(Me).Text = "" & ResourceKeys.CellText.ServiceLevelLabel
        GetReorderPointCheckBox(Me).Text = ResourceKeys.CellText.ReorderPointOption
        GetOrderQuantityCheckBox(Me).Text = ResourceKeys.CellText.OrderQuantityOption
        GetPeriodicMonitoringCheckBox(Me).Text = ResourceKeys.CellText.PeriodicMonitoringOption
        GroupBox2.Text = ResourceKeys.CellText.GroupBoxTitle
        GetButtonOne(Me).Text = ResourceKeys.CellText.ButtonText
        GetSumLabel(Me).Text = ResourceKeys.CellText.SumLabel
        KopierenMenuItem.Text = ResourceKeys.CellText.CopyMenu
        TeXFormatInsClipboardMenuItem.Text = ResourceKeys.CellText.TexClipboardMenu
        ExcelSaveMenuItem.Text = ResourceKeys.CellText.ExcelSaveMenu
        PrintMenuItem.Text = ResourceKeys.CellText.PrintMenu
        ImagePrintMenuItem.Text = ResourceKeys.CellText.PrintImageMenu
        SaveImageMenuItem.Text = ResourceKeys.CellText.SaveImageMenu
        ImageCopyMenuItem.Text = ResourceKeys.CellText.CopyImageMenu
        SaveImageMenuItem.Visible = False

    End Sub

    Private Sub OnPeinTextBoxTextChanged(sender As Object, e As System.EventArgs) Handles PeinTextBox.TextChanged
        Try
            ' Non-numeric text, or a number outside Minimum..Maximum, throws, and the scroll bar
            ' keeps its old value.
            GetHScrollBarTwo(Me).Value = CInt(GetPeinTextBox(Me).Text)

        Catch ex As Exception

        End Try

    End Sub
    Private Sub OnOrderQuantityTextBoxTextChanged(sender As Object, e As System.EventArgs) Handles OrderQuantityTextBox.TextChanged
        Try
            GetHScrollBarThree(Me).Value = CInt(GetOrderQuantityTextBox(Me).Text)

        Catch ex As Exception

        End Try

    End Sub
    Private Sub SelectDemandLabel(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GetDemandLabel(Me).Select()
    End Sub

    Private Sub OnReorderPointCheckBoxCheckedChanged(sender As System.Object, e As System.EventArgs) Handles ReorderPointCheckBox.CheckedChanged

        If GetReorderPointCheckBox(Me).Checked Then
            GetHScrollBarTwo(Me).Visible = True
            ' Maximum is set before Value so that Value fits. For example, text "30" with Minimum
            ' 0 gives Maximum 60 and Value 30, while non-numeric text gives Maximum = Value =
            ' Minimum.
            GetHScrollBarTwo(Me).Maximum = CInt(Math.Max(GetHScrollBarTwo(Me).Minimum, Val(GetPeinTextBox(Me).Text) * 2))
            GetHScrollBarTwo(Me).Value = CInt(Math.Max(GetHScrollBarTwo(Me).Minimum, Val(GetPeinTextBox(Me).Text)))
        Else
            GetHScrollBarTwo(Me).Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Attached to the menu item that the constructor adds.
    ''' </summary>
    Private Sub ShowHelp(sender As System.Object, e As System.EventArgs)
        HilfeAufrufen()
    End Sub

End Class
End Namespace
