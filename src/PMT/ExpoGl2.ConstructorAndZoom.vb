' Partial form class that resizes a second chart's zoom factor, lays out a chart and a grid inside
' a sizer grid, localizes its menus and labels at construction, and stores controls into its
' fields through shared helpers. The constructor first calls BuildChartLayout, then inserts an
' enlarged help item into the main menu, then sets every menu, label and button text. Each
' ClientSizeChanged event runs UpdateChartSafe, which calls UpdateChartArea; that method asks
' GetCellRectangle for cell bounds and arranges the two controls by orientation. The zoom handlers
' share one field, _zoomFactor, which starts at 5 and is only changed by menu clicks.
Namespace PMT
Partial Public Class ExpoGl2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each buffer holds 501 Singles, indexes 0 through 500, because Visual Basic array bounds are
    ''' inclusive.
    ''' </summary>
    Dim _dataBuffer1(500) As Single
    Dim _dataBuffer2(500) As Single
    Dim _binCounts(500) As Single
    Dim _dataBuffer4(500) As Single
    Dim _dataBuffer5(500) As Single
    Dim _dataBuffer6(500) As Single
    Dim _dataBuffer7(500) As Single
    Dim ExportInProgress As Boolean = False
    ''' <summary>
    ''' Has no upper bound and a lower bound of 1; for example, two ZoomIn clicks take it from 5 to
    ''' 10 and then to 20.
    ''' </summary>
    Dim _zoomFactor As Double = 5

    Private Sub ZoomIn(sender As Object, e As EventArgs) Handles BinWidthPlusMenuItem.Click

        Try
            ' The cast and the Series(0) lookup happen before the change, so if either throws, the
            ' factor stays as it was and the exception is discarded.
            With DirectCast(GetFlexChartTwo(Me), C1.Win.Chart.FlexChart).Series(0)
                ' Each click doubles the factor with no cap.
                _zoomFactor *= 2
            End With
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ZoomOut(sender As Object, e As EventArgs) Handles BinWidthMinusMenuItem.Click

        Try
            With DirectCast(GetFlexChartTwo(Me), C1.Win.Chart.FlexChart).Series(0)
                ' Values above 2 are halved, and anything at or below 2 snaps straight to 1. For
                ' example, 2 becomes 1 rather than 0.5, so repeated clicks settle at 1.
                If _zoomFactor > 2 Then
                    _zoomFactor /= 2
                    ' Passes 0 digits so halving an odd factor such as 5 (giving 2.5) is brought
                    ' back to a whole number; the exact result depends on RoundValue's rounding
                    ' rule.
                    _zoomFactor = RoundValue(_zoomFactor, 0)
                Else
                    _zoomFactor = 1
                End If
            End With
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Picks one of two arrangements from the sizer's shape. In the tall case the chart spans row 2
    ''' across columns 0 and 1, and the list spans row 1 across the same columns. Otherwise the
    ''' chart fills column 1 over rows 1 and 2, and the list fills column 0 over the same rows.
    ''' </summary>
    Private Sub UpdateChartArea(sender As Object, e As EventArgs)

        Dim RahmenSize As Rectangle
        Dim RahmenPos As Rectangle
        Dim AngleRahmenSize As Object
        Dim AngleRahmenPos As Object

        ' A sizer whose height equals its width takes the side-by-side branch, because the test is
        ' strictly greater than.
        If GetControlHeight(GetSizerOne(Me)) > GetControlWidth(GetSizerOne(Me)) Then
            With GetSizerOne(Me)
                ' Each union covers two adjacent cells, so a control spans both of them in one
                ' rectangle.
                AngleRahmenPos = UnionRectangles(GetCellRectangle(2, 0), GetCellRectangle(2, 1))
                SetControlBounds(GetFlexChartOne(Me), AngleRahmenPos)
                RahmenPos = UnionRectangles(GetCellRectangle(1, 0), GetCellRectangle(1, 1))
                SetControlBounds(GetListOne(Me), RahmenPos)
            End With
        Else
            With GetSizerOne(Me)
                AngleRahmenSize = UnionRectangles(GetCellRectangle(1, 1), GetCellRectangle(2, 1))
                SetControlBounds(GetFlexChartOne(Me), AngleRahmenSize)
                RahmenSize = UnionRectangles(GetCellRectangle(1, 0), GetCellRectangle(2, 0))
                SetControlBounds(GetListOne(Me), RahmenSize)
            End With
        End If

    End Sub

    ''' <summary>
    ''' Intersects the bounds of a whole row band with the bounds of a whole column band, which
    ''' leaves exactly the cell where they cross; both indexes must exist in the sizer's grid.
    ''' </summary>
    Private Function GetCellRectangle(row As Integer, column As Integer) As Rectangle

        Return IntersectRectangles(GetBandBounds(GetRowAt(GetGridRows(GetSizerGrid(GetSizerOne(Me))), row)), GetBandBounds(GetColumnAt(GetGridColumns(GetSizerGrid(GetSizerOne(Me))), column)))

    End Function

    ''' <summary>
    ''' Wraps the layout so that any exception, such as a missing row or column index, is swallowed
    ''' and the controls keep their previous bounds instead of the resize failing.
    ''' </summary>
    Private Sub UpdateChartSafe(sender As Object, e As EventArgs) Handles Me.ClientSizeChanged

        Try
            UpdateChartArea(Nothing, Nothing)

        Catch ex As Exception

        End Try

    End Sub

    Public Sub New()
        Dim itemCount As Integer

        ' Runs before any control or menu strip is looked up below.
        BuildChartLayout()

        Try
            Dim helpMenuItem As New ToolStripMenuItem
            ' The help item's text comes from GetFactoryItem rather than from
            ' Localization.SharedState like the other items.
            SetToolStripItemText(helpMenuItem, GetFactoryItem(2650))
            ' Rebuilds the item's font with the same name, style and unit, but a size 2 larger
            ' than the default.
            SetToolStripItemFont(helpMenuItem, New Font(DirectCast(GetFontName(GetToolStripItemFont(helpMenuItem)), String), GetFontSize(GetToolStripItemFont(helpMenuItem)) + 2.0F, GetFontStyle(GetToolStripItemFont(helpMenuItem)), GetFontUnit(GetToolStripItemFont(helpMenuItem))))
            SubscribeToolStripItemClick(helpMenuItem, New EventHandler(AddressOf OnHelpMenuClick))
            ' The count is taken after BuildChartLayout, so it reflects the menu strip as built
            ' there.
            itemCount = GetArrangedElementCount(GetToolStripItems(GetMenuStrip(Me)))
            ' Inserting at count - 1 places help just before the last item. With 4 items it goes
            ' to index 3, pushing the former last item to index 4. With an empty strip the index
            ' is -1, the insert throws, and the help item is simply not added.
            InsertToolStripItem(GetToolStripItems(GetMenuStrip(Me)), itemCount - 1, helpMenuItem)
        Catch ex As Exception

        End Try

        ' These assignments are outside the Try, so a failure here propagates out of the
        ' constructor.
        SetFormText(Me, Localization.SharedState.FormTitle)
        SetToolStripItemText(GetExitMenuItem(Me), Localization.SharedState.ExitText)
        SetToolStripItemText(GetFileMenuItem(Me), Localization.SharedState.FileText)
        SetToolStripItemText(GetOpenMenuItem(Me), Localization.SharedState.FileFilter)
        SetToolStripItemText(GetSaveMenuItem(Me), Localization.SharedState.XmlFilter)
        SetToolStripItemText(GetOptionsMenuItem(Me), Localization.SharedState.OptionsText)
        SetToolStripItemText(GetBinwidthMinusMenuItem(Me), Localization.SharedState.BinwidthMinusText)
        SetToolStripItemText(GetBinwidthPlusMenuItem(Me), Localization.SharedState.BinwidthPlusText)
        SetLabelText(GetAlphaLabel(Me), GetFactoryItem(57758))
        ' Each of these labels appends the same factory item to its localized text.
        SetLabelText(GetAxisSectionLabel(Me), JoinTwoStrings(Localization.SharedState.AxisSectionText, GetFactoryItem(2656)))
        SetLabelText(GetSlopeLabel(Me), JoinTwoStrings(Localization.SharedState.SlopeText, GetFactoryItem(2656)))
        SetLabelText(GetObservationValueLabel(Me), JoinTwoStrings(Localization.SharedState.ObservationValueText, GetFactoryItem(2656)))
        ' The button text puts the factory item first and the localized text after it, the reverse
        ' of the labels above.
        SetButtonText(GetFirstButton(Me), JoinTwoStrings(GetFactoryItem(5418), Localization.SharedState.FirstButtonText))
        SetToolStripItemText(GetCopyMenuItem(Me), Localization.SharedState.CopyText)
        SetToolStripItemText(GetTexClipboardMenuItem(Me), Localization.SharedState.TexClipboardText)
        SetToolStripItemText(GetExcelSaveMenuItem(Me), Localization.SharedState.ExcelSaveText)
        SetToolStripItemText(GetPrintMenuItem(Me), Localization.SharedState.PrintText)
        SetToolStripItemText(GetPrintImageMenuItem(Me), Localization.SharedState.PrintImageText)
        SetToolStripItemText(GetSaveImageMenuItem(Me), Localization.SharedState.SaveImageText)
        SetToolStripItemText(GetCopyImageMenuItem(Me), Localization.SharedState.CopyImageText)
    End Sub

    Private Sub OnHelpMenuClick(sender As Object, e As EventArgs)
        HilfeAufrufen()
    End Sub

    ''' <summary>
    ''' Throws InvalidCastException if the target does not implement IDisposable.
    ''' </summary>
    Friend Shared Sub DisposeObject(target As Object)
        DirectCast(target, IDisposable).Dispose()
    End Sub

    ''' <summary>
    ''' Every Assign helper casts the target to this form and the value to the field's control type.
    ''' A value of the wrong type throws before the field is changed, and a Nothing value passes
    ''' through and clears the field.
    ''' </summary>
    Friend Shared Sub AssignOpenFileDialog(target As Object, value As Object)
        DirectCast(target, ExpoGl2).OpenFileDialog1 = DirectCast(value, OpenFileDialog)
    End Sub

    Friend Shared Sub AssignSaveFileDialog(target As Object, value As Object)
        ' Goes through SetSaveFileDialog instead of assigning a field directly, unlike the other
        ' helpers.
        DirectCast(target, ExpoGl2).SetSaveFileDialog(DirectCast(value, SaveFileDialog))
    End Sub

    Friend Shared Sub AssignMenuStrip(target As Object, value As Object)
        DirectCast(target, ExpoGl2).MenuStrip1 = DirectCast(value, MenuStrip)
    End Sub

    Friend Shared Sub AssignFileMenuItem(target As Object, value As Object)
        DirectCast(target, ExpoGl2).DateiToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignOpenMenuItem(target As Object, value As Object)
        DirectCast(target, ExpoGl2).ÖffnenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignSaveMenuItem(target As Object, value As Object)
        DirectCast(target, ExpoGl2).SpeichernToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignExitMenuItem(target As Object, value As Object)
        DirectCast(target, ExpoGl2).EndeToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignFirstSizer(target As Object, value As Object)
        DirectCast(target, ExpoGl2).C1Sizer1 = DirectCast(value, C1.Win.C1Sizer.C1Sizer)
    End Sub

    Friend Shared Sub AssignSecondSizer(target As Object, value As Object)
        DirectCast(target, ExpoGl2).C1Sizer2 = DirectCast(value, C1.Win.C1Sizer.C1Sizer)
    End Sub

    Friend Shared Sub AssignFirstGrid(target As Object, value As Object)
        DirectCast(target, ExpoGl2).List1 = DirectCast(value, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub AssignSecondChart(target As Object, value As Object)
        DirectCast(target, ExpoGl2).FlexChart2 = DirectCast(value, C1.Win.Chart.FlexChart)
    End Sub

    Friend Shared Sub AssignFirstChart(target As Object, value As Object)
        DirectCast(target, ExpoGl2).FlexChart1 = DirectCast(value, C1.Win.Chart.FlexChart)
    End Sub

    Friend Shared Sub AssignSecondGrid(target As Object, value As Object)
        DirectCast(target, ExpoGl2).List2 = DirectCast(value, C1.Win.C1FlexGrid.C1FlexGrid)
    End Sub

    Friend Shared Sub AssignLayoutPanel(target As Object, value As Object)
        DirectCast(target, ExpoGl2).TableLayoutPanel1 = DirectCast(value, TableLayoutPanel)
    End Sub

    Friend Shared Sub AssignFirstTextBox(target As Object, value As Object)
        DirectCast(target, ExpoGl2).Value00TextBox = DirectCast(value, TextBox)
    End Sub

    Friend Shared Sub AssignAlphaLabel(target As Object, value As Object)
        DirectCast(target, ExpoGl2).lblalpha = DirectCast(value, Label)
    End Sub

    Friend Shared Sub AssignInterceptLabel(target As Object, value As Object)
        DirectCast(target, ExpoGl2).lblAchsenabschnitt = DirectCast(value, Label)
    End Sub

    Friend Shared Sub AssignAlphaBox(target As Object, value As Object)
        DirectCast(target, ExpoGl2).Alpha = DirectCast(value, TextBox)
    End Sub

    Friend Shared Sub AssignObservedLabel(target As Object, value As Object)
        DirectCast(target, ExpoGl2).lblBeobachtungswert = DirectCast(value, Label)
    End Sub

    Friend Shared Sub AssignYTextBox(target As Object, value As Object)
        DirectCast(target, ExpoGl2).YT = DirectCast(value, TextBox)
    End Sub

    Friend Shared Sub AssignSecondTextBox(target As Object, value As Object)
        DirectCast(target, ExpoGl2).Value10TextBox = DirectCast(value, TextBox)
    End Sub

    Friend Shared Sub AssignSlopeLabel(target As Object, value As Object)
        DirectCast(target, ExpoGl2).lblSteigung = DirectCast(value, Label)
    End Sub

    Friend Shared Sub AssignButton(target As Object, value As Object)
        DirectCast(target, ExpoGl2).Button1 = DirectCast(value, Button)
    End Sub

    Friend Shared Sub AssignSecondContextMenu(target As Object, value As Object)
        DirectCast(target, ExpoGl2).ContextMenuStrip2 = DirectCast(value, ContextMenuStrip)
    End Sub

    Friend Shared Sub AssignSaveImageMenuItem(target As Object, value As Object)
        DirectCast(target, ExpoGl2).BildSpeichernToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignCopyImageMenuItem(target As Object, value As Object)
        DirectCast(target, ExpoGl2).BildKopierenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignPrintImageMenuItem(target As Object, value As Object)
        DirectCast(target, ExpoGl2).BildDruckenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignFirstContextMenu(target As Object, value As Object)
        DirectCast(target, ExpoGl2).ContextMenuStrip1 = DirectCast(value, ContextMenuStrip)
    End Sub

    Friend Shared Sub AssignCopyMenuItem(target As Object, value As Object)
        DirectCast(target, ExpoGl2).KopierenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignTexClipboardMenuItem(target As Object, value As Object)
        DirectCast(target, ExpoGl2).TeXFormatInsClipboardToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignExcelSaveMenuItem(target As Object, value As Object)
        DirectCast(target, ExpoGl2).ExcelDateiSpeichernToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub

    ''' <summary>
    ''' Follows the same cast-then-store pattern as every helper above.
    ''' </summary>
    Friend Shared Sub AssignPrintMenuItem(target As Object, value As Object)
        DirectCast(target, ExpoGl2).DruckenToolStripMenuItem = DirectCast(value, ToolStripMenuItem)
    End Sub
End Class
End Namespace
