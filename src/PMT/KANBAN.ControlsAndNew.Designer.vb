Namespace PMT
Partial Class KANBAN
    Inherits System.Windows.Forms.Form

    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents BeispieleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblAnzahlStationen As System.Windows.Forms.Label
    Friend WithEvents NPbox As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents glsys As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BildSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents list1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Private SegmentCounts(20) As Integer
    Private Inputs(20) As Single
    Private _heightRatios(20) As Single
    Private Gradients(20) As Single
    Private Curvature(20) As Single
    Private Deflections(20) As Single
    Private Displacements(20) As Single
    Private Targets(20) As Single
    Private MainDiagonal(20) As Single
    Private Averages(20) As Single
    Private Trends(20) As Single
    Private Forecasts(500) As Single
    Private Residuals(500) As Single
    Private _labels(500) As String

    Public Sub New()
        InitializeComponent()

        Dim itemCount As Integer
        Try
            Dim helpMenuItem As New System.Windows.Forms.ToolStripMenuItem()
            With helpMenuItem
                .Text = ""
                .Font = New System.Drawing.Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                AddHandler helpMenuItem.Click, AddressOf HilfeAufrufen
            End With
            itemCount = MenuStrip1.Items.Count
            MenuStrip1.Items.Insert(itemCount - 1, helpMenuItem)
        Catch ex As Exception
        End Try

        Me.Text = Localization.SharedState.FormTitle
        EndeToolStripMenuItem.Text = Localization.SharedState.EndMenuText
        BeispieleToolStripMenuItem.Text = Localization.SharedState.ExamplesMenuText
        Beispiel1ToolStripMenuItem.Text = Localization.SharedState.Example1Text
        Beispiel2ToolStripMenuItem.Text = Localization.SharedState.Example2Text
        Beispiel3ToolStripMenuItem.Text = Localization.SharedState.Example3Text
        Button1.Text = "" & Localization.SharedState.ButtonText
        lblAnzahlStationen.Text = Localization.SharedState.StationCountText & ""
        TabControl1.TabPages(0).Text = Localization.SharedState.TabPage1Line1 & "" & Localization.SharedState.TabPage1Line2 & "" & Localization.SharedState.TabPage1Line3
        TabControl1.TabPages(1).Text = Localization.SharedState.TabPage2Text
        TabControl1.TabPages(2).Text = Localization.SharedState.TabPage3Text
        TabControl1.TabPages(3).Text = Localization.SharedState.TabPage4Line1 & "" & Localization.SharedState.TabPage4Line2 & "" & Localization.SharedState.TabPage4Line3
    End Sub

    Public Sub FlexchartDrucken()
        Dim printer As New C1.Chart.Printing.ChartPrinter(FlexChart1, False)
        printer.PageSetup()
        printer.PrintSetup()
        Dim scale As C1.Chart.Printing.ChartPrinter.PrintScale
        If Geometry.UiDefaults.ScaleToFitFlag Then
            scale = C1.Chart.Printing.ChartPrinter.PrintScale.ScaleToFit
        ElseIf Geometry.UiDefaults.ScaleNoneFlag Then
            scale = C1.Chart.Printing.ChartPrinter.PrintScale.None
        ElseIf Geometry.UiDefaults.ScaleToWidthFlag Then
            scale = C1.Chart.Printing.ChartPrinter.PrintScale.ScaleToWidth
        ElseIf Geometry.UiDefaults.ScaleToHeightFlag Then
            scale = C1.Chart.Printing.ChartPrinter.PrintScale.ScaleToHeight
        End If
        printer.PrintChart(scale)
    End Sub

    Private Sub OnSaveImageClick(sender As Object, e As System.EventArgs) Handles BildSpeichernToolStripMenuItem.Click
        Try
            If FlexChart1.Visible Then
                FlexchartSpeichern(FlexChart1)
            Else
                FlexchartSpeichern(FlexChart2)
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub OnCopyImageClick(sender As Object, e As System.EventArgs) Handles BildKopierenToolStripMenuItem.Click
        Try
            If FlexChart1.Visible Then
                FlexchartClipboard(FlexChart1)
            Else
                FlexchartClipboard(FlexChart2)
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub OnPrintImageClick(sender As Object, e As System.EventArgs) Handles BildDruckenToolStripMenuItem.Click
        FlexchartDrucken()
    End Sub

    Private Sub OnFormShown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        Try
            lblAnzahlStationen.Select()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub HandleOwnerDrawCell(sender As Object, e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles glsys.OwnerDrawCell
        Dim value As Double
        Dim rc As System.Drawing.Rectangle
        Dim maxValue As Double
        Try
            Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
            If grid.Cols(e.Col).UserData IsNot Nothing Then
                If e.Row >= grid.Rows.Fixed Then
                    If Double.TryParse(grid.GetDataDisplay(e.Row, e.Col), System.Globalization.NumberStyles.Any, System.Globalization.CultureInfo.CurrentCulture, value) Then
                        rc = e.Bounds
                        maxValue = CDbl(grid.Cols(e.Col).UserData)
                        rc.Width = CInt(Math.Floor(grid.Cols(e.Col).WidthDisplay * value / maxValue))
                        e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Background Or C1.Win.C1FlexGrid.DrawCellFlags.Border)
                        rc.Inflate(-2, -2)
                        e.Graphics.FillRectangle(System.Drawing.Brushes.LightGray, rc)
                        rc.Inflate(-1, -1)
                        If e.Col = 3 Then
                            e.Graphics.FillRectangle(System.Drawing.Brushes.LightCyan, rc)
                        End If
                        If e.Col = 4 Then
                            e.Graphics.FillRectangle(System.Drawing.Brushes.LightPink, rc)
                        End If
                        If e.Col = 5 Then
                            e.Graphics.FillRectangle(System.Drawing.Brushes.PaleGreen, rc)
                        End If
                        If e.Col = 6 Then
                            e.Graphics.FillRectangle(System.Drawing.Brushes.LightSteelBlue, rc)
                        End If
                        e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Content)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
End Namespace
