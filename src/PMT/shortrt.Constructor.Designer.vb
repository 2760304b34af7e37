Imports Lassalle.Flow

Namespace PMT
    Partial Class shortrt
        Inherits System.Windows.Forms.Form

        Private _cachedSizes(30) As Integer
        Private _columnWidths(30) As Integer
        Private _flagBuffer(30) As Integer
        Private _branchCounts(30) As Integer
        Private _labelFontSize As Single = 8.0F

        Private Sub OnPrintChartClick(sender As Object, e As EventArgs) Handles BildDruckenToolStripMenuItem.Click
            ChartDrucken()
        End Sub

        Private Sub OnPlaceholderClick(sender As Object, e As EventArgs)
        End Sub

        Public Sub New()
            InitializeComponent()
            Dim count As Integer
            Try
                Dim helpItem As New ToolStripMenuItem
                With helpItem
                    .Text = StringResources.IndexLookup.GetText(2650)
                    .Font = New Font(.Font.Name, .Font.Size + 2.0F, .Font.Style, .Font.Unit)
                    AddHandler helpItem.Click, AddressOf OnHelpClick
                End With
                count = MenuStrip1.Items.Count
                MenuStrip1.Items.Insert(count - 1, helpItem)
            Catch ex As Exception
            End Try
            Me.Text = Localization.SharedState.FormTitle
            EndeToolStripMenuItem.Text = Localization.SharedState.ExitText
            DateiToolStripMenuItem.Text = Localization.SharedState.FileText
            ÖffnenToolStripMenuItem.Text = Localization.SharedState.FileFilter
            SpeichernToolStripMenuItem.Text = Localization.SharedState.XmlFilter
            EditorToolStripMenuItem.Text = Localization.SharedState.EditorText
            lblAnzahlKnoten.Text = Localization.SharedState.SharedSlot061
            AddFlowSVGToolstripmenuitem.Text = Localization.SharedState.SvgMenuText & StringResources.IndexLookup.GetText(26748)
            BildSpeichernImWMFFormatToolStripMenuItem.Text = Localization.SharedState.XmlFilter & StringResources.IndexLookup.GetText(39158)
            BildKopierenToolStripMenuItem.Text = Localization.SharedState.CopyImageText
            BildDruckenToolStripMenuItem.Text = Localization.SharedState.PrintImageText
        End Sub

        Private Sub OnChartKeyDown(sender As Object, e As KeyEventArgs) Handles AddFlow1.KeyDown
            Dim key As Keys
            Dim fitRect As RectangleF
            If AddFlow1.Focused Then
                key = e.KeyData
                Select Case key
                    Case Keys.A
                        With AddFlow1
                            .Zoom = CSng(.Zoom * 1.1)
                            _labelFontSize = CSng(_labelFontSize * 1.1)
                            .Refresh()
                        End With
                    Case Keys.B
                        With AddFlow1
                            .Zoom = CSng(.Zoom / 1.1)
                            _labelFontSize = CSng(_labelFontSize / 1.1)
                            .Refresh()
                        End With
                    Case Keys.L
                        With AddFlow1
                            .Zoom = 1.0F
                            _labelFontSize = 8.0F
                            .Refresh()
                        End With
                    Case Keys.N
                        fitRect = New RectangleF(New PointF(0.0F, 0.0F), GetFlowExtent(AddFlow1))
                        ZoomToRectangle(AddFlow1, fitRect)
                        AddFlow1.Refresh()
                End Select
            End If
        End Sub

        Private Sub OnFormShown(sender As Object, e As EventArgs) Handles Me.Shown
            lblAnzahlKnoten.Select()
        End Sub

        Public Function outlinks(nodestart As Node, flowControl As AddFlow) As List(Of Link)
            Dim allLinks As List(Of Link) = flowControl.Items.OfType(Of Link)().ToList()
            Dim result As New List(Of Link)
            For Each lnk As Link In allLinks
                If lnk.Org.Equals(nodestart) Then
                    result.Add(lnk)
                End If
            Next
            Return result
        End Function

        Private Sub OnHelpClick(sender As Object, e As EventArgs)
            HilfeAufrufen()
        End Sub
    End Class
End Namespace
