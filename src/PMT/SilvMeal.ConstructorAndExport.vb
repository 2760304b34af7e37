' Sets up the form's menus and captions, and exports FlexChart1 as an image to a file, the
' clipboard or a printer. The three image menu handlers only forward to the matching export
' routine. After each render of CostChart, a range scrollbar is attached once to FlexChart1's X
' axis, and moving it sets the axis minimum and maximum. A helper gives the rectangle of one grid
' cell of C1Sizer1.
Imports System.IO
Imports C1.Win.Chart
Imports C1.Win.Chart.Interaction

Namespace PMT
    Partial Public Class SilvMeal
        Inherits Form

        ''' <summary>
        ''' Each of these arrays holds 101 entries, indices 0 to 100, because a VB array declaration
        ''' gives the upper bound rather than the length.
        ''' </summary>
        Private _columnWidths(100) As Single
        Private _rowHeights(100) As Single
        Private _costValues(100) As Double
        Private _holdingCostSeries(100) As Double
        Private _barCenter As Double = 0

        ''' <summary>
        ''' The dialog is configured first, and a file is written only if the user confirms and the
        ''' chart is visible. Any failure is reported in a message box, including an unknown
        ''' extension, an I/O error or a chart error.
        ''' </summary>
        Public Sub FlexchartSpeichern()
            Dim sfd As SaveFileDialog

            sfd = New SaveFileDialog()
            With sfd
                .Filter = CreateLookupValue(2558)
                .DefaultExt = CreateLookupValue(2622)
                .FileName = CreateLookupValue(2632)
                .OverwritePrompt = True
                .CheckPathExists = True
                .RestoreDirectory = False
                .ValidateNames = True
                Try
                    ' OpenFile is called only inside this branch, so a cancelled dialog or a
                    ' hidden chart leaves no file created or truncated.
                    If .ShowDialog(Me) = System.Windows.Forms.DialogResult.OK AndAlso FlexChart1.Visible Then
                        ' Check image format based on file extension
                        Dim format As ImageFormat = CType([Enum].Parse(GetType(ImageFormat), Path.GetExtension(.FileName).TrimStart("."c), ignoreCase:=True), ImageFormat)

                        ' Using closes the stream even when SaveImage throws.
                        Using fs As Stream = .OpenFile()

                            ' The format comes from the file extension matched case-insensitively
                            ' against ImageFormat names, so "chart.PNG" gives Png. An extension
                            ' with no matching name throws before the file is opened.
                            FlexChart1.SaveImage(fs, format, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)

                        End Using
                    End If
                Catch ex As Exception
                    MessageBox.Show(Me, ex.Message)
                End Try
            End With
        End Sub

        ''' <summary>
        ''' The PNG is rendered into memory and then loaded back as an Image, because
        ''' Clipboard.SetImage needs an Image rather than a stream.
        ''' </summary>
        Public Sub FlexchartClipboard()
            Try
                Dim ms As New MemoryStream()
                FlexChart1.SaveImage(ms, ImageFormat.Png, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
                ' Writing left the position at the end, so it is rewound to let Image.FromStream
                ' read from the first byte.
                ms.Position = 0
                Clipboard.SetImage(Image.FromStream(ms))
            Catch ex As Exception
                MessageBox.Show(Me, ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Page setup and print setup are shown before the scale is chosen and printing starts.
        ''' </summary>
        Public Sub FlexchartDrucken()
            Dim pr As New C1.Chart.Printing.ChartPrinter(FlexChart1, False)
            ShowPageSetup(pr)
            ShowPrintSetup(pr)

            ' set scaling
            Dim scale As C1.Chart.Printing.ChartPrinter.PrintScale
            ' The flags are tested in this order, so when several are set ScaleToFit wins, then
            ' None, then ScaleToWidth.
            If Geometry.UiDefaults.ScaleToFitFlag Then
                scale = C1.Chart.Printing.ChartPrinter.PrintScale.ScaleToFit
            ElseIf Geometry.UiDefaults.ScaleNoneFlag Then
                scale = C1.Chart.Printing.ChartPrinter.PrintScale.None
            ElseIf Geometry.UiDefaults.ScaleToWidthFlag Then
                scale = C1.Chart.Printing.ChartPrinter.PrintScale.ScaleToWidth
            ElseIf Geometry.UiDefaults.ScaleToHeightFlag Then
                scale = C1.Chart.Printing.ChartPrinter.PrintScale.ScaleToHeight
            End If
            PrintWithScale(pr, scale)
        End Sub

        ''' <summary>
        ''' Each of these handlers forwards to its export routine, so menu clicks and direct calls
        ''' behave the same.
        ''' </summary>
        Private Sub OnSaveImageClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveImageMenuItem.Click
            FlexchartSpeichern()
        End Sub

        Private Sub OnCopyImageClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyImageMenuItem.Click
            FlexchartClipboard()
        End Sub

        Private Sub OnPrintImageClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintImageMenuItem.Click
            FlexchartDrucken()
        End Sub

        ''' <summary>
        ''' InitializeComponent must run first so that the menu and controls exist before they are
        ''' changed here.
        ''' </summary>
        Public Sub New()
            InitializeComponent()
            Try
                Dim CloseMenu As New ToolStripMenuItem()
                With CloseMenu
                    .Text = CreateLookupValue(2650)
                    ' The new item keeps its default font but is 2 points larger.
                    .Font = New Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                    AddHandler CloseMenu.Click, AddressOf HilfeAufrufen
                End With

                Dim i As Integer = Me.MenuStrip1.Items.Count
                ' Inserting at Count minus one keeps the existing last item at the end: with 5
                ' items the new one goes to index 4. With no items, Insert(-1) throws and the
                ' empty Catch lets the captions below still be set.
                MenuStrip1.Items.Insert(i - 1, CloseMenu)
            Catch ex As Exception
            End Try
            ' Captions come from Localization.SharedState, and some have a lookup value added in
            ' front or behind.
            Me.Text = Localization.SharedState.FormTitleText
            EndeToolStripMenuItem.Text = Localization.SharedState.EndMenuText
            VerfahrenToolStripMenuItem.Text = Localization.SharedState.MethodMenuText
            GleitendeWirtschaftlicheLosgrößeToolStripMenuItem.Text = Localization.SharedState.SlidingLotSizeText
            Button1.Text = CreateLookupValue(5418) & Localization.SharedState.ButtonText
            lblRuestkosten.Text = Localization.SharedState.SetupCostText & CreateLookupValue(2656)
            lblLagerkosten.Text = Localization.SharedState.StorageCostText & CreateLookupValue(2656)
            lblPeriode.Text = Localization.SharedState.PeriodText & CreateLookupValue(277176)
            KopierenToolStripMenuItem.Text = Localization.SharedState.CopyMenuText
            TeXFormatInsClipboardToolStripMenuItem.Text = Localization.SharedState.TeXClipboardText
            ExcelDateiSpeichernToolStripMenuItem.Text = Localization.SharedState.ExcelSaveText
            DruckenToolStripMenuItem.Text = Localization.SharedState.PrintMenuText
            BildDruckenToolStripMenuItem.Text = Localization.SharedState.PrintImageText
            BildSpeichernToolStripMenuItem.Text = Localization.SharedState.SaveImageText
            BildKopierenToolStripMenuItem.Text = Localization.SharedState.CopyImageText
        End Sub

        Private Sub SelectSetupCostLabel(ByVal sender As Object, ByVal e As EventArgs)
            lblRuestkosten.Select()
        End Sub

        ''' <summary>
        ''' OnChartRendered calls this after every render, so the Nothing check ensures only one
        ''' scrollbar and one ValueChanged handler are ever created.
        ''' </summary>
        Public Sub SetupRangeSelector()
            If _axisScrollbar Is Nothing Then
                _axisScrollbar = New AxisScrollbar(Me.FlexChart1.AxisX)
                AddHandler _axisScrollbar.ValueChanged, AddressOf Me.OnRangeScrollChanged
            End If
        End Sub

        ''' <summary>
        ''' The chart shows only the selected window: a lower value of 3 and an upper value of 8 set
        ''' the X axis to 3 through 8.
        ''' </summary>
        Private Sub OnRangeScrollChanged(ByVal sender As Object, ByVal e As EventArgs)
            Me.FlexChart1.AxisX.Min = _axisScrollbar.LowerValue
            Me.FlexChart1.AxisX.Max = _axisScrollbar.UpperValue
        End Sub

        Private Sub OnNoOpEvent(ByVal sender As Object, ByVal e As EventArgs)

        End Sub

        Private Sub OnChartRendered(ByVal sender As Object, ByVal e As RenderEventArgs) Handles CostChart.Rendered
            Me.SetupRangeSelector()
        End Sub

        ''' <summary>
        ''' A row's bounds span the full width and a column's the full height, so their intersection
        ''' is the cell. For example, row Y 40 to 60 and column X 100 to 150 give (100, 40, 50, 20).
        ''' On an exception the function returns the default, empty Rectangle.
        ''' </summary>
        Private Function GetPlotRectangle(ByVal rowIndex As Integer, ByVal colIndex As Integer) As Rectangle
            Try
                Return Rectangle.Intersect(C1Sizer1.Grid.Rows(rowIndex).Bounds, C1Sizer1.Grid.Columns(colIndex).Bounds)
            Catch ex As Exception
            End Try
        End Function
    End Class
End Namespace
