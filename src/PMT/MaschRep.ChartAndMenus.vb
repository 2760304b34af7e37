' Shows the sample values as a column chart, sizes the grid columns, copies grids through the
' context menu, and saves, copies or prints the chart image. BuildChart reads the shared
' SampleValues and LastPointIndex fields, so both must be filled before it runs. The menu handlers
' only pass control on to the chart image routines or to the grid copy routines. The constructor
' adds one extra item to the main menu.
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart

Namespace PMT
Partial Public Class MaschRep
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds 101 values, indices 0 to 100; BuildChart reads indices 0 to LastPointIndex, so that
    ''' field must stay between 0 and 100.
    ''' </summary>
    Dim SampleValues(100) As Single
    Dim LastPointIndex As Integer

    Private Sub BuildChart()
        Dim i As Integer
        Dim j As Integer

        ' einstellungen des fensters
        With Me.FlexChart1
            ' Point count; for example, a LastPointIndex of 3 gives 4 columns, with x values 0 to
            ' 3 and y values SampleValues(0) to SampleValues(3).
            Dim jmax As Integer = LastPointIndex + 1
            ' BeginUpdate and EndUpdate bracket the rebuild so the chart redraws once, at
            ' EndUpdate.
            .BeginUpdate()
            ' Clearing first keeps repeated builds from stacking old series on top of the new one.
            .Series.Clear()
            Dim series As New C1.Win.Chart.Series
            Dim xs(jmax - 1) As Double
            Dim ys(jmax - 1) As Double

            j = jmax
            ' The loop runs from 1, so each point is written to index i - 1, which fills both
            ' arrays from 0.
            For i = 1 To j
                xs(i - 1) = i - 1
                ys(i - 1) = SampleValues(i - 1)
            Next
            With series
                .ChartType = C1.Chart.ChartType.Column
                'Initialize the series with the data arrays
                .SetValues(xs, ys)
                .Style.StrokeColor = Color.LightBlue
                .Style.StrokeWidth = 3
                .Style.FillColor = Color.LightBlue
            End With
            .Series.Add(series)
            .Header.Content = ""
            .ContextMenuStrip = Me.ContextMenuStrip2
            .Padding = New Padding(50)
            ' einstellungen der Achsen
            With .AxisX
                .Title = "Bedienzeit [s]"
                .Format = ""
                .AxisLine = True
                .MajorGrid = False
                .MajorTickMarks = C1.Chart.TickMark.Outside
            End With
            With .AxisY
                .Title = ""
                .Format = ""
                .AxisLine = True
                .LabelAlignment = C1.Chart.AxisLabelAlignment.Center
                .MajorGrid = False
                .MajorTickMarks = C1.Chart.TickMark.Outside
            End With
            .EndUpdate()
        End With

    End Sub
    ' EREIGNISBLOCK LISTE IST BREITER MACHEN
    Private Sub ResizeGridColumns(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        With Me.list2
            ' Splits the client width 75 to 25; for example, 400 pixels gives columns of 300 and
            ' 100, rounded to whole pixels.
            .Cols(0).Width = .ClientSize.Width * 0.75
            .Cols(1).Width = .ClientSize.Width * 0.25
        End With
    End Sub

    Private Sub OnCopyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer
        ' The counts are read from list2 only when the menu's source control has an empty name;
        ' otherwise both stay 0 when passed on.
        If Me.ContextMenuStrip1.SourceControl.Name = "" Then
            rowCount = Me.list2.Rows.Count
            colCount = Me.list2.Cols.Count
        End If
        CopyGrid(CType(Me.ContextMenuStrip1.SourceControl, C1FlexGrid), rowCount, colCount)
    End Sub

    Private Sub OnTexCopyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer
        ' Same rule as the plain copy: the counts come from list2 only when the source control's
        ' name is empty.
        If Me.ContextMenuStrip1.SourceControl.Name = "" Then
            rowCount = Me.list2.Rows.Count
            colCount = Me.list2.Cols.Count
        End If
        CopyGridAsTex(CType(Me.ContextMenuStrip1.SourceControl, C1FlexGrid), rowCount, colCount)
    End Sub

#Region "Print"

    ' Bild als Datei speichern
    Public Sub FlexchartSpeichern()
        Dim sf As New SaveFileDialog
        sf.Filter = ""
        sf.DefaultExt = ""
        sf.FileName = ""
        sf.OverwritePrompt = True
        sf.CheckPathExists = True
        sf.RestoreDirectory = False
        sf.ValidateNames = True
        Try
            If sf.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                ' When the chart is hidden, nothing is written and no message appears.
                If FlexChart1.Visible Then
                    Dim format As C1.Win.Chart.ImageFormat
                    Dim ext = Path.GetExtension(sf.FileName).TrimStart("."c)
                    ' The format comes from the extension, ignoring case. For example,
                    ' "chart.PNG" gives "PNG", which parses to Png. An unknown extension
                    ' throws before the file is opened and ends up in the Catch.
                    format = [Enum].Parse(GetType(C1.Win.Chart.ImageFormat), ext, True)
                    ' OpenFile creates the chosen file, and Using closes it even if SaveImage
                    ' throws.
                    Using stream As Stream = sf.OpenFile()

                        ' The two UiDefaults values are passed as the image width and height.
                        FlexChart1.SaveImage(stream, format, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)

                    End Using
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    ' Bild in die Zwischenablage kopieren
    Public Sub FlexchartClipboard()
        Try
            Dim stream As New MemoryStream
            FlexChart1.SaveImage(stream, C1.Win.Chart.ImageFormat.Png, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
            ' The stream is rewound so Image.FromStream reads the PNG from its first byte.
            stream.Position = 0
            Clipboard.SetImage(Image.FromStream(stream))
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    ' Bild drucken
    Public Sub FlexchartDrucken()
        Dim newPrinter As New C1.Chart.Printing.ChartPrinter(Me.FlexChart1, False)
        ' The page setup dialog is shown first and the print dialog second, and printing follows
        ' them.
        newPrinter.ShowPageSetup()
        newPrinter.ShowPrintSetup()
        Dim scale As C1.Chart.Printing.ChartPrinter.PrintScale
        ' The flags are tested in order, and the first one that is set picks the scale.
        If Geometry.UiDefaults.ScaleToFitFlag Then
            scale = C1.Chart.Printing.ChartPrinter.PrintScale.Fit
        ElseIf Geometry.UiDefaults.ScaleNoneFlag Then
            scale = C1.Chart.Printing.ChartPrinter.PrintScale.None
        ElseIf Geometry.UiDefaults.ScaleToWidthFlag Then
            scale = C1.Chart.Printing.ChartPrinter.PrintScale.ScaleToWidth
        ElseIf Geometry.UiDefaults.ScaleToHeightFlag Then
            scale = C1.Chart.Printing.ChartPrinter.PrintScale.ScaleToHeight
        End If
        newPrinter.PrintChart(scale)
    End Sub

    ''' <summary>
    ''' The three image menu items each call the matching chart routine.
    ''' </summary>
    Private Sub OnSaveImageClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BildSpeichernToolStripMenuItem.Click
        FlexchartSpeichern()
    End Sub
    Private Sub OnCopyImageClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BildKopierenToolStripMenuItem.Click
        FlexchartClipboard()
    End Sub
    Private Sub OnPrintImageClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BildDruckenToolStripMenuItem.Click
        FlexchartDrucken()
    End Sub

#End Region

    ''' <summary>
    '''  Kontextmenu erweiter einfügen
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Try
            Dim item As New ToolStripMenuItem
            With item
                .Text = ""
                ' The new font keeps the item's font name, style and unit and is two units larger.
                .Font = New Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                AddHandler item.Click, AddressOf HilfeAufrufen
            End With
            Dim index As Integer = Me.MenuStrip1.Items.Count
            ' Puts the item just before the last existing one; with 5 items it goes to position 4.
            ' An empty menu gives -1 and throws, and the empty Catch skips the item.
            Me.MenuStrip1.Items.Insert(index - 1, item)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub OnFormShown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        Try
            ' Puts the focus on lblBedienzeit once the form is first shown, and any error is
            ' ignored.
            Me.lblBedienzeit.Select()
        Catch ex As Exception
        End Try
    End Sub
End Class
End Namespace
