' Partial form logic for a flow chart built with the Lassalle AddFlow control. It wires chart menu
' items to save, copy and print, and adds a help menu item with localized captions at
' construction. It also zooms the chart from the keyboard, reads two numeric settings from text
' boxes, and runs a shortest-path search. That search works over the cost matrix
' Geometry.UiDefaults.Slots and leaves its results in the form's shared node arrays.
Imports Lassalle.Flow

Namespace PMT
Partial Public Class MainForm5
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The node arrays have indices 0 to 30, and Dijkstra uses 1 to _rowCount, so _rowCount must
    ''' stay at 30 or below. A nonzero entry here marks a node still open in the search, and holds
    ''' that node's own index.
    ''' </summary>
    Dim _bufferPrimary(30) As Integer
    Dim _visited(30) As Integer
    ''' <summary>
    ''' Whole-number copy of each node's best cost, written alongside the exact Double values
    ''' Dijkstra keeps internally.
    ''' </summary>
    Dim _distances(30) As Integer
    ''' <summary>
    ''' Predecessor of each node on its best route; following it back from a target reaches Start,
    ''' whose entry stays 0.
    ''' </summary>
    Dim _currentRoute(30) As Integer
    Dim _fontSize As Single = 8.0!
    Dim _costs(30) As Double
    Dim _exportLevel As Integer = 60
    Dim _maxIterations As Integer = 0
    Dim _isLoaded As Boolean = False
    Dim _isDirty As Boolean = True
    Dim _chartTitle As Object = ConvertIndexToValue(39050)
    Dim _isReady As Boolean = True
    ''' <summary>
    ''' Builds text from the R, G and B components between fixed separator strings; any exception
    ''' yields an empty string.
    ''' </summary>
    Private Shared Function FormatColor(ByVal colorValue As Color) As String
        Dim result As String = String.Empty
        Try
            result = String.Concat(CStr(ConvertIndexToValue(37236)), colorValue.R.ToString(), CStr(ConvertIndexToValue(5734)), colorValue.G.ToString(), CStr(ConvertIndexToValue(5734)), colorValue.B.ToString(), CStr(ConvertIndexToValue(5740)))
        Catch ex As Exception
        End Try
        Return result
    End Function
    Private Sub OnSaveChartClick(ByVal sender As Object, ByVal e As EventArgs) Handles BildSpeichernImWMFFormatToolStripMenuItem.Click
        ChartSpeichern()
    End Sub
    Private Sub OnCopyChartClick(ByVal sender As Object, ByVal e As EventArgs) Handles BildKopierenToolStripMenuItem.Click
        ChartClipboard()
    End Sub
    Private Sub OnPrintChartClick(ByVal sender As Object, ByVal e As EventArgs) Handles BildDruckenToolStripMenuItem.Click
        ChartDrucken()
    End Sub
    ''' <summary>
    ''' Kept so a Click handler with no action can be attached.
    ''' </summary>
    Private Sub OnPlaceholderClick(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
    Public Sub New()
        Dim menuCount As Integer
        Me.InitializeComponent()
        Try
            Dim helpItem As New ToolStripMenuItem()
            With helpItem
                .Text = ConvertIndexToValue(2650)
                .Font = New Font(.Font.Name, .Font.Size + 2.0!, .Font.Style, .Font.Unit)
                AddHandler helpItem.Click, AddressOf HilfeAufrufen
            End With
            menuCount = Me.MenuStrip1.Items.Count
            ' Places the help item before the last menu entry; with an empty menu the index is -1,
            ' Insert throws, and only the help item is skipped, since the caption code below still
            ' runs.
            Me.MenuStrip1.Items.Insert(menuCount - 1, helpItem)
        Catch ex As Exception
        End Try
        Me.Text = Localization.SharedState.MainTitle
        Me.EndeToolStripMenuItem.Text = Localization.SharedState.EndText
        Me.DateiToolStripMenuItem.Text = Localization.SharedState.FileText
        Me.ÖffnenToolStripMenuItem.Text = Localization.SharedState.FileFilter
        Me.SpeichernToolStripMenuItem.Text = Localization.SharedState.XmlFilter
        Me.EditorToolStripMenuItem.Text = Localization.SharedState.EditorText
        Me.Label1.Text = Localization.SharedState.SharedSlot061
        Me.AddFlowSVGToolstripmenuitem.Text = Localization.SharedState.SvgText & ConvertIndexToValue(26748)
        Me.BildSpeichernImWMFFormatToolStripMenuItem.Text = Localization.SharedState.XmlFilter & ConvertIndexToValue(39158)
        Me.BildKopierenToolStripMenuItem.Text = Localization.SharedState.CopyImageText
        Me.BildDruckenToolStripMenuItem.Text = Localization.SharedState.PrintImageText
    End Sub
    Private Sub OnChartKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles AddFlow1.KeyDown
        If Me.AddFlow1.Focused Then
            ' KeyData includes modifier keys, so only the plain letter without Shift, Ctrl or Alt
            ' matches a case.
            Select Case e.KeyData
                Case Keys.A
                    Me.AddFlow1.Zoom = CSng(Me.AddFlow1.Zoom * 1.1)
                    Me._fontSize = CSng(Me._fontSize * 1.1)
                    Me.AddFlow1.Refresh()
                Case Keys.B
                    Me.AddFlow1.Zoom = CSng(Me.AddFlow1.Zoom / 1.1)
                    Me._fontSize = CSng(Me._fontSize / 1.1)
                    Me.AddFlow1.Refresh()
                Case Keys.L
                    ' Resets only the zoom; _fontSize keeps whatever scaling A and B gave it.
                    Me.AddFlow1.Zoom = 1.0!
                    Me.AddFlow1.Refresh()
                Case Keys.N
                    ' Zooms so the rectangle from the origin to the chart's full extent fills the
                    ' view.
                    Dim destRect As New RectangleF(New PointF(0.0!, 0.0!), Me.AddFlow1.Extent)
                    Me.AddFlow1.ZoomRectangle(destRect)
            End Select
        End If
    End Sub
    Private Sub OnFormShown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Me.Label1.Select()
    End Sub
    Private Sub OnNKapBoxTextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NKapBox.TextChanged
        Try
            Me._exportLevel = Integer.Parse(Me.NKapBox.Text)
        Catch ex As Exception
            ' Unparsable or empty text falls back to 10, not the field's initial 60.
            Me._exportLevel = 10
        End Try
    End Sub
    Private Sub OnDepotTextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtDepot.TextChanged
        Try
            Me._customerCount = Integer.Parse(Me.txtDepot.Text)
        Catch ex As Exception
            Me._customerCount = Me._rowCount
        End Try
    End Sub
    ''' <summary>
    ''' Nodes run from 1 to _rowCount, and a zero matrix cost means no edge. Example: Start=1, costs
    ''' 1→2 = 2.5, 1→3 = 4, 2→3 = 1. Node 1 settles first and sets 2 to 2.5 and 3 to 4. Node 2
    ''' settles next and lowers 3 to 3.5 with predecessor 2, so _distances(3) = 4.
    ''' </summary>
    Sub Dijkstra(ByVal Start As Integer, ByVal Ziel As Integer)
        Dim minDistance As Double
        Dim exactDistances(Me._rowCount) As Double
        For i As Integer = 1 To Me._rowCount
            Me._bufferPrimary(i) = 0
            Me._distances(i) = 99999999
            exactDistances(i) = 99999999
            Me._currentRoute(i) = 0
            Me._visited(i) = 0
        Next
        ' Start must be at least 1 so its open-set entry is nonzero and the loop runs at all.
        Me._bufferPrimary(Start) = Start
        Me._distances(Start) = 0
        exactDistances(Start) = 0
        Do
            ' Stops the search once no node is open; _improvementCount ends as 1 if any open entry
            ' exists.
            For i As Integer = 1 To Me._rowCount
                If Me._bufferPrimary(i) > 0 Then
                    Me._improvementCount = 1
                    Exit For
                Else
                    Me._improvementCount = 0
                End If
            Next
            If Me._improvementCount = 0 Then
                Exit Do
            End If
            minDistance = 99999999.0
            ' Picks the open node with the smallest exact cost; the strict comparison gives ties
            ' to the lowest index.
            For t As Integer = 1 To Me._rowCount
                If Me._bufferPrimary(t) > 0 Then
                    If exactDistances(t) < minDistance Then
                        minDistance = exactDistances(t)
                        Me._currentNode = t
                    End If
                End If
            Next
            Me._visited(Me._currentNode) = 1
            For t As Integer = 1 To Me._rowCount
                If Geometry.UiDefaults.Slots(Me._currentNode, t) > 0.0! Then
                    ' Adds one line to list1 for every edge examined, whether or not it improves
                    ' the route.
                    Me.list1.AddItem(ConvertIndexToValue(39368) & Format(t, ConvertIndexToValue(2254)) & ConvertIndexToValue(2656))
                    If exactDistances(t) > exactDistances(Me._currentNode) + Geometry.UiDefaults.Slots(Me._currentNode, t) Then
                        ' The search uses the exact Double cost; CInt rounds it only for the
                        ' stored whole-number distance, e.g. 3.6 gives 4.
                        exactDistances(t) = exactDistances(Me._currentNode) + Geometry.UiDefaults.Slots(Me._currentNode, t)
                        Me._distances(t) = CInt(exactDistances(t))
                        Me._currentRoute(t) = Me._currentNode
                        ' An improved node is put back into the open set so its own edges are
                        ' relaxed later.
                        Me._bufferPrimary(t) = t
                    End If
                End If
            Next
            ' Closing the current node after relaxing guarantees each pass shrinks or changes the
            ' open set.
            Me._bufferPrimary(Me._currentNode) = 0
        Loop
    End Sub
    ''' <summary>
    ''' Returns a new list of only the node's outgoing links: those whose origin equals the node
    ''' under Object.Equals; incoming links are left out.
    ''' </summary>
    Public Function outlinks(ByVal nodestart As Node, ByVal addflow1 As AddFlow) As List(Of Link)
        Dim first As New List(Of Link)
        Dim list2 As New List(Of Link)
        first = nodestart.Links
        For Each outLink As Link In first
            If (CType(outLink.Org, Object)).Equals(CType(nodestart, Object)) Then
                list2.Add(outLink)
            End If
        Next
        Return list2
    End Function
End Class
End Namespace
