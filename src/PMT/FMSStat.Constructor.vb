' Code-behind for a statistics form whose constructor adds a help menu entry and fills captions
' from shared localization text. Two FlexGrid handlers share the same grid pattern: the
' context-menu handler passes the clicked grid and its size to ForwardRangeSecond, and the
' owner-draw handler paints a bar behind each numeric cell. Moving the sizer splitter reruns
' FormatGridColumns.
Imports System.Globalization

Namespace PMT
Partial Public Class FMSStat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each of these fields holds 11 entries, indexed 0 to 10.
    ''' </summary>
    Dim _columnScores(10) As Single
    Dim _arrivalRates(10) As Single
    Dim _columnRatios(10) As Single
    Dim _bucketHits(10) As Integer
    Dim _fourthBuckets(10) As Single
    Dim _fifthBuckets(10) As Single

    Private Sub OnTexCopyClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer
        If ContextMenuStrip1.SourceControl.Name = "" Then
            rowCount = list1.Rows.Count
            colCount = list1.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            rowCount = list2.Rows.Count
            colCount = list2.Cols.Count
        End If
        ' If neither branch runs, both counts stay 0. The cast throws if the menu was opened from
        ' a control that is not a C1FlexGrid.
        ForwardRangeSecond(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), rowCount, colCount)
    End Sub

    Private Sub OnSplitterMoved(ByVal sender As Object, ByVal e As C1.Win.C1Sizer.C1SizerEventArgs) Handles C1Sizer1.SplitterMoved
        ' FormatGridColumns is called directly with Nothing for both of its arguments.
        FormatGridColumns(Nothing, Nothing)
    End Sub

    Public Sub New()
        Dim itemIndex As Integer

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Try
            Dim mnu As New ToolStripMenuItem
            With mnu
                .Text = "Hilfe"
                ' The font keeps its family, style and unit, but its size is 2 larger.
                .Font = New Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                AddHandler .Click, AddressOf OnHelpMenuClick
            End With
            itemIndex = MenuStrip1.Items.Count
            ' Inserting at Count - 1 places Hilfe just before the last menu item. On an empty menu
            ' the index is -1, so the call throws and the empty Catch hides it.
            MenuStrip1.Items.Insert(itemIndex - 1, mnu)
        Catch ex As Exception
        End Try

        Me.Text = Localization.SharedState.StatisticsTitle
        Button1.Text = "" & Localization.SharedState.ButtonCaption
        EndeToolStripMenuItem.Text = Localization.SharedState.MenuExit
        BeispieleToolStripMenuItem.Text = Localization.SharedState.MenuExamples
        Beispiel1ToolStripMenuItem.Text = Localization.SharedState.MenuExample1
        Beispiel2ToolStripMenuItem.Text = Localization.SharedState.MenuExample2
        Beispiel3ToolStripMenuItem.Text = Localization.SharedState.MenuExample3
        lblAnzahlStationen.Text = Localization.SharedState.StationCount & ""
        lblMittlereBearbeitungszeit.Text = Localization.SharedState.MeanProcessingTime & ""
        lblAnkunftswahrscheinlichkeit.Text = Localization.SharedState.ArrivalProbability & ""
        lblAnzahlServer.Text = Localization.SharedState.ServerCount & ""
    End Sub

    Private Sub OnFormShown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Try
            lblAnzahlStationen.Select()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DrawGridCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs)
        Dim dVal As Double
        Dim rcSpark As Rectangle
        Dim Maximum As Double
        Try
            Dim flex As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
            ' Only columns whose UserData holds a maximum get bars.
            If flex.Cols(e.Col).UserData Is Nothing Then Exit Try
            ' Fixed header rows are skipped. A cell is drawn only if its display text parses as a
            ' number in the current culture.
            If e.Row >= flex.Rows.Fixed AndAlso Double.TryParse(CStr(flex.GetDataDisplay(e.Row, e.Col)), _
            NumberStyles.Any, CultureInfo.CurrentCulture, dVal) Then
                'Rectangle für spark ermitteln
                rcSpark = e.Bounds
                Maximum = CDbl(flex.Cols(e.Col).UserData)
                'Diagrammbreite ermitteln
                rcSpark.Width = CInt(Math.Floor(flex.Cols(e.Col).WidthDisplay * dVal / Maximum))
                ' The background and border are painted first, then the bar, then the content, so
                ' the cell text stays on top of the bar.
                e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Background Or C1.Win.C1FlexGrid.DrawCellFlags.Border)
                ' After shrinking by 2, the 100-pixel example becomes 96 pixels wide in gray. The
                ' next shrink by 1 leaves a 94-pixel blue bar inside a 1-pixel gray edge.
                rcSpark.Inflate(-2, -2)
                'draw the Spark
                e.Graphics.FillRectangle(Brushes.LightGray, rcSpark)
                rcSpark.Inflate(-1, -1)
                e.Graphics.FillRectangle(Brushes.AliceBlue, rcSpark)
                e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Content)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnHelpMenuClick(ByVal sender As Object, ByVal e As EventArgs)
        HilfeAufrufen()
    End Sub

End Class
End Namespace
