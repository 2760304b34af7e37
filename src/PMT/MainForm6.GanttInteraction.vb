' Handles user actions on the Gantt view, the flow diagram and the results grid. Clicking an
' operation recolors related operations and makes them freely draggable, using Geometry.UiDefaults
' tables chosen by ScheduleMode. ScheduleMode also decides whether an operation's value change is
' cancelled. _elapsedTime keeps the last Gantt height so that resizing scales fonts relative to
' the previous size. The node-size combo sets _cellWidth and _fontScale, and then bild3(0) is
' called to rebuild.
Imports PMT.POMGantt
Imports C1.Win.FlexChart
Imports Lassalle.Flow
Imports System.Drawing.Drawing2D
Imports C1.Win.C1FlexGrid
Imports PMT.APS_Common


Namespace PMT
Partial Public Class MainForm6
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each related operation gets a new copy of the default style with both fill colors light blue
    ''' and unrestricted dragging. The Try blocks swallow any exception, so operations recolored
    ''' before the exception keep their new style.
    ''' </summary>
    Private Sub OnOperationClick(ByVal op As Operation, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim opColor As Color
        Dim i, j, k, n As Integer
        Dim o, p, s, u As Integer
        Dim child As Operation

        opColor = Color.LightBlue
        gantt()

        Select Case ScheduleMode
            Case 0
                Try
                    i = CInt(Val(op.Key))
                    ' In mode 0 the key is read as a number that indexes ChildCounts and the rows
                    ' of Ranks, and Ranks(i, 1..n) hold the operation numbers to restyle.
                    n = Geometry.UiDefaults.ChildCounts(i)
                    For k = 1 To n
                        j = Geometry.UiDefaults.Ranks(i, k)
                        child = gantVu.GetOperation(j)
                        child.Style = New GanttProperties.OperationProperties(gantVu.Defaults.Operation)
                        child.Style.FillColors(0) = opColor
                        child.Style.FillColors(1) = opColor
                        child.Style.AllowDragging = POMGantt.DragTypes.UnRestricted
                        ' Refresh runs inside the loop, so the view is redrawn once per restyled
                        ' operation.
                        gantVu.Refresh()
                    Next k
                Catch ex As Exception
                End Try

            Case 1
                Try
                    ' Mode 1 keys are offset by ItemCount + 1; with ItemCount 10, key 13 gives row
                    ' o = 2, and Durations(2) is the number of PredecessorTable entries read.
                    o = CInt(Val(op.Key) - (ItemCount + 1))
                    u = Geometry.UiDefaults.Durations(o)
                    For s = 1 To u
                        p = Geometry.UiDefaults.PredecessorTable(o, s) + (ItemCount + 1)
                        ' The offset added to p is subtracted again, so the operation fetched is
                        ' exactly the PredecessorTable value.
                        child = gantVu.GetOperation(p - (ItemCount + 1))
                        child.Style = New GanttProperties.OperationProperties(gantVu.Defaults.Operation)
                        child.Style.FillColors(0) = opColor
                        child.Style.FillColors(1) = opColor
                        child.Style.AllowDragging = POMGantt.DragTypes.UnRestricted
                        gantVu.Refresh()
                    Next s
                Catch ex As Exception
                End Try
        End Select
    End Sub

    Private Sub gantVu_QueryOperationMovingRules(ByVal Op As Operation, ByVal bCtrlIsDown As Boolean, ByRef cMsg As String)

    End Sub

    ''' <summary>
    ''' Modes 1 and 2 set cancel to True, and any other mode leaves it unchanged.
    ''' </summary>
    Private Sub ComputeOperationValue(ByRef startDate As Double, ByVal Op As Operation, ByVal cMsg As String, ByRef cancel As Boolean)
        Select Case ScheduleMode
            Case 1, 2
                cancel = True
        End Select
    End Sub

    Private Sub gantVu_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ratio As Double
        Dim currentHeight As Double

        currentHeight = gantVu.Height

        ' On the first resize _elapsedTime is still zero, so the height is only recorded; after
        ' that, a change from 400 to 500 scales fonts by 1.25.
        If _elapsedTime > 0 Then
            ratio = currentHeight / _elapsedTime
            With gantVu
                .AdjustFontSizes(ratio)
                .Refresh()
            End With
        End If

        _elapsedTime = currentHeight
    End Sub

    Private Sub EnlargeNodes(ByVal sender As Object, ByVal e As System.EventArgs)
        ' At the last item nothing changes and no rebuild happens; ShrinkNodes stops at index 0
        ' the same way.
        If cbAddflowSize.SelectedIndex < cbAddflowSize.Items.Count - 1 Then
            cbAddflowSize.SelectedIndex = cbAddflowSize.SelectedIndex + 1
            bild3(0)
        End If
    End Sub

    Private Sub ShrinkNodes(ByVal sender As Object, ByVal e As System.EventArgs)
        If cbAddflowSize.SelectedIndex > 0 Then
            cbAddflowSize.SelectedIndex = cbAddflowSize.SelectedIndex - 1
            bild3(0)
        End If
    End Sub

    Private Sub OnNodeSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim newWidth As Single

        ' Val reads the leading number of the combo text, and both the cell width and the font
        ' scale take that value.
        newWidth = CSng(Val(cbAddflowSize.Text))
        _cellWidth = newWidth
        _fontScale = _cellWidth
        bild3(0)
        DocumentView.DroppedDown = False
    End Sub

    Private Sub OnTabSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If TabControl1.SelectedTab.Name = "" Then
        End If
        If TabControl1.SelectedTab.Name = "" Then
        End If
    End Sub

    Private Sub ToggleSorting(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Multi-column sorting is enabled only while the button text equals LabelSuffix; otherwise
        ' sorting is turned off.
        If Button1.Text = "" & Localization.SharedState.LabelSuffix Then
            fgResults.AllowSorting = AllowSortingEnum.MultiColumn
        Else
            fgResults.AllowSorting = AllowSortingEnum.None
        End If
    End Sub

    Private Sub HandleKeyShortcuts(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim viewPortRect As RectangleF

        ' KeyData includes modifier keys, so these keys act only when no modifier is held. Each
        ' press of A or B multiplies or divides zoom by 1.1, so from zoom 1, pressing A twice
        ' gives 1.21.
        Select Case e.KeyData
            Case Keys.B
                With AddFlow1
                    .Zoom /= 1.1
                    .Refresh()
                End With

            Case Keys.A
                With AddFlow1
                    .Zoom *= 1.1
                    .Refresh()
                End With

            Case Keys.L
                With AddFlow1
                    .Zoom = 1
                    .Refresh()
                    .Focus()
                End With

            Case Keys.N
                ' Zooms to the rectangle from the origin to the diagram's extent.
                viewPortRect = New RectangleF(New PointF(0, 0), AddFlow1.Extent)
                AddFlow1.ZoomRectangle(viewPortRect)
        End Select
    End Sub

End Class
End Namespace
