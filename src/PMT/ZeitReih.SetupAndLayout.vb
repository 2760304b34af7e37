' Sets up a time-series form. The constructor inserts an extra enlarged menu item just before the
' last menu entry and fills menu, button, label and group captions from SharedState text. The
' fixed-size arrays hold series values for the rest of the class. The handlers shrink the result
' grid font, keep two menu options mutually exclusive, and place the chart and group box over
' cells of a sizer grid, with layout and label refresh wrapped so exceptions are swallowed.
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Localization

Namespace PMT
Partial Public Class ZeitReih
    Inherits Form

    ''' <summary>
    ''' VB array bounds are upper indices, so each of these arrays has 1001 elements, indices 0
    ''' through 1000.
    ''' </summary>
    Private _seriesValues(1000) As Single

    Private Divisors(1000) As Single
    Private AltValues(1000) As Single
    Private Weights(1000) As Single
    Private ExtraValues(1000) As Single
    Private _forecastValues(1000) As Single
    Private _baselineValues(1000) As Single

    Public Sub New()
        Dim itemCount As Integer
        InitializeComponent()
        ' If the menu has no items, Insert at index -1 throws; the empty catch skips the extra
        ' item but still lets the captions below be set.
        Try
            Dim helpItem As New ToolStripMenuItem
            With helpItem
                .Text = ""
                ' Keeps the inherited font name, style and unit and only adds 2 to the size.
                .Font = New Font(.Font.Name, .Font.Size + 2.0F, .Font.Style, .Font.Unit)
                AddHandler helpItem.Click, AddressOf HelpMenuClick
            End With
            itemCount = Me.MenuStrip1.Items.Count
            ' Inserting at Count - 1 places the item second to last, e.g. with 4 items it goes to
            ' index 3, ahead of the final entry.
            Me.MenuStrip1.Items.Insert(itemCount - 1, helpItem)
        Catch ex As Exception
        End Try
        Me.Text = SharedState.FormTitle
        Me.EndeToolStripMenuItem.Text = SharedState.ExitMenuText
        Me.BeispieleToolStripMenuItem.Text = SharedState.ExamplesMenuText
        Me.Beispiel1ToolStripMenuItem.Text = SharedState.Example1Text
        Me.Beispiel2ToolStripMenuItem.Text = SharedState.Example2Text
        Me.Beispiel3ToolStripMenuItem.Text = SharedState.Example3Text
        Me.DateiToolStripMenuItem.Text = SharedState.FileMenuText
        Me.OeffnenToolStripMenuItem.Text = SharedState.FileFilter
        Me.SpeichernToolStripMenuItem.Text = SharedState.XmlFilter
        Me.OptionenToolStripMenuItem.Text = SharedState.OptionsMenuText
        Me.Button1.Text = "" & SharedState.CalculateText
        Me.lblAnzahlPerioden.Text = SharedState.PeriodCountLabel & ""
        Me.lblAnzahlSaisonperioden.Text = SharedState.SeasonPeriodCountLabel & ""
        Me.GroupBox1.Text = SharedState.GroupTitlePart1 & "" & SharedState.GroupTitlePart2 & "" & SharedState.GroupTitlePart3
        Me.KopierenToolStripMenuItem.Text = SharedState.CopyText
        Me.TeXFormatInsClipboardToolStripMenuItem.Text = SharedState.TeXClipboardText
        Me.ExcelDateiSpeichernToolStripMenuItem.Text = SharedState.ExcelSaveText
        Me.DruckenToolStripMenuItem.Text = SharedState.PrintText
        Me.KopierenToolStripMenuItem.Text = SharedState.CopyText
        Me.TeXFormatInsClipboardToolStripMenuItem.Text = SharedState.TeXClipboardText
        Me.ExcelDateiSpeichernToolStripMenuItem.Text = SharedState.ExcelSaveText
        Me.DruckenToolStripMenuItem.Text = SharedState.PrintText
    End Sub

    Private Sub ShrinkGridFont(sender As Object, e As EventArgs) Handles SchriftKleinerToolStripMenuItem.Click
        Dim fontSize As Single
        ' The font only shrinks while UiDefaults.showHelpHints is set; otherwise the click does
        ' nothing.
        If UiDefaults.showHelpHints Then
            With Me.Ergeb
                fontSize = .Font.Size
                ' Each click divides the size by 1.1, e.g. 11 becomes 10; columns are then refit
                ' to the smaller text.
                fontSize = CSng(fontSize / 1.1)
                .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                AutoSizeGridColumns(Nothing, Nothing)
            End With
        End If
    End Sub

    Private Sub OnSingleValuesClick(sender As Object, e As EventArgs) Handles EinzelwerteToolStripMenuItem.Click
        ' Sets the other item to the opposite of this item's Checked value, so the two options
        ' always end up in opposite states.
        If Not Me.EinzelwerteToolStripMenuItem.Checked Then
            Me.WertPeriodenzuordnungToolStripMenuItem.Checked = True
        Else
            Me.WertPeriodenzuordnungToolStripMenuItem.Checked = False
        End If
    End Sub

    Private Sub OnValuePeriodMappingClick(sender As Object, e As EventArgs) Handles WertPeriodenzuordnungToolStripMenuItem.Click
        If Not Me.WertPeriodenzuordnungToolStripMenuItem.Checked Then
            Me.EinzelwerteToolStripMenuItem.Checked = True
        Else
            Me.EinzelwerteToolStripMenuItem.Checked = False
        End If
    End Sub

    Private Sub LayoutChartArea(sender As Object, e As EventArgs)
        Dim chartTall As Rectangle, groupTall As Rectangle, chartWide As Rectangle, groupWide As Rectangle
        ' Taller than wide: the chart covers row 2 and the group box row 1, each across columns 0
        ' and 1. Otherwise the chart covers column 1 and the group box column 0, each across rows
        ' 1 and 2.
        If Me.C1Sizer1.Height > Me.C1Sizer1.Width Then
            chartTall = Rectangle.Union(GetCellBounds(2, 0), GetCellBounds(2, 1))
            Me.FlexChart1.Bounds = chartTall
            groupTall = Rectangle.Union(GetCellBounds(1, 0), GetCellBounds(1, 1))
            Me.GroupBox1.Bounds = groupTall
        Else
            chartWide = Rectangle.Union(GetCellBounds(1, 1), GetCellBounds(2, 1))
            Me.FlexChart1.Bounds = chartWide
            groupWide = Rectangle.Union(GetCellBounds(1, 0), GetCellBounds(2, 0))
            Me.GroupBox1.Bounds = groupWide
        End If
    End Sub

    Private Function GetCellBounds(row As Integer, col As Integer) As Rectangle
        ' A cell's rectangle is where its row band and column band overlap.
        Return Rectangle.Intersect(Me.C1Sizer1.Grid.Rows(row).Bounds, Me.C1Sizer1.Grid.Columns(col).Bounds)
    End Function

    ''' <summary>
    ''' Runs on every client size change; any layout exception, such as a missing grid row or
    ''' column, is discarded.
    ''' </summary>
    Private Sub SafeLayoutChart(sender As Object, e As EventArgs) Handles Me.ClientSizeChanged
        Try
            LayoutChartArea(Nothing, Nothing)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SafeRenderSeries(sender As Object, e As EventArgs)
        Try
            RefreshLabel(Me.lblAnzahlPerioden)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub NoOpHandler(sender As Object, e As EventArgs)
    End Sub
End Class
End Namespace
