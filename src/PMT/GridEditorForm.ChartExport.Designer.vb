Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Sizer

Namespace PMT
Partial Class GridEditorForm
    Inherits System.Windows.Forms.Form

    Private _isLoaded As Boolean = True
    Private CellValues(20) As Integer
    Private SeriesWeights(20) As Single
    Private InverseWeights(20) As Single
    Private _marginsTop(20) As Single
    Private _lowerBounds(20) As Single
    Private _averageValues2(20) As Single
    Private _deviationValues(20) As Single
    Private _averageValues(20) As Single
    Private _leftValues(20) As Single
    Private _centerValues(20) As Single
    Private _scaleFactors(20) As Single

    Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        LinkWrappedObjects(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "")
    End Sub

    Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click
        BindWrappedObjects(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "")
    End Sub

    Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer

        If ContextMenuStrip1.SourceControl.Name = "" Then
            rowCount = List1.Rows.Count
            colCount = List1.Cols.Count
        Else
            rowCount = CInt(Val(NPbox.Text) + 1)
            colCount = Glsys.Cols.Count
        End If

        SetWrappedGridRange(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rowCount, colCount)
    End Sub

    Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer

        If ContextMenuStrip1.SourceControl.Name = "" Then
            rowCount = List1.Rows.Count
            colCount = List1.Cols.Count
        Else
            rowCount = CInt(Val(NPbox.Text) + 1)
            colCount = Glsys.Cols.Count
        End If

        ResetWrappedGridRange(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rowCount, colCount)
    End Sub

    Public Sub FlexchartSpeichern(chart As C1.Win.Chart.FlexChart)
        Dim sd As SaveFileDialog

        sd = New SaveFileDialog()

        sd.Filter = "PNG (*.PNG)|*.PNG" & "|JPG (*.JPG)|*.JPG" & "|BMP (*.BMP)|*.BMP"
        sd.DefaultExt = ""
        sd.FileName = ""
        sd.OverwritePrompt = True
        sd.CheckPathExists = True
        sd.RestoreDirectory = False
        sd.ValidateNames = True

        Try
            If sd.ShowDialog(Me) = DialogResult.OK AndAlso
               chart.Visible Then
                Dim extension As Object
                extension = IO.Path.GetExtension(sd.FileName).TrimStart("."c)

                Dim format As C1.Win.Chart.ImageFormat
                format = [Enum].Parse(GetType(C1.Win.Chart.ImageFormat), extension, True)

                Using stream = sd.OpenFile()

                    chart.SaveImage(stream, format, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)

                End Using
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Public Sub FlexchartClipboard(chart As C1.Win.Chart.FlexChart)
        Try
            Dim stream As Object
            stream = New System.IO.MemoryStream()
            chart.SaveImage(stream, C1.Win.Chart.ImageFormat.Png, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
            CType(stream, System.IO.Stream).Position = 0
            Clipboard.SetImage(Image.FromStream(stream))
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Public Sub FlexchartDrucken()
        Dim printer As New C1.Chart.Printing.ChartPrinter(FlexChart1, False)
        ShowPageSetup(printer)

        ShowPrintSetup(printer)

        Dim scale As C1.Chart.Printing.ChartPrinter.PrintScale
        If Geometry.UiDefaults.ScaleToFitFlag = True Then
            scale = C1.Chart.Printing.ChartPrinter.PrintScale.FitToPage
        ElseIf Geometry.UiDefaults.ScaleNoneFlag = True Then
            scale = C1.Chart.Printing.ChartPrinter.PrintScale.NoZoom
        ElseIf Geometry.UiDefaults.ScaleToWidthFlag = True Then
            scale = C1.Chart.Printing.ChartPrinter.PrintScale.FitToWidth
        ElseIf Geometry.UiDefaults.ScaleToHeightFlag = True Then
            scale = C1.Chart.Printing.ChartPrinter.PrintScale.FitToHeight
        End If

        PrintChartWithScale(printer, scale)
    End Sub

    Private Sub OnSaveChartClick(sender As Object, e As EventArgs) Handles BildSpeichernToolStripMenuItem.Click
        Try
            If FlexChart1.Visible = True Then
                Me.FlexchartSpeichern(FlexChart1)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnCopyChartClick(sender As Object, e As EventArgs) Handles BildKopierenToolStripMenuItem.Click
        Try
            If FlexChart1.Visible = True Then
                Me.FlexchartClipboard(FlexChart1)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnPrintChartClick(sender As Object, e As EventArgs) Handles BildDruckenToolStripMenuItem.Click
        Me.FlexchartDrucken()
    End Sub

    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        Try
            Dim menuitem As New ToolStripMenuItem
            With menuitem
                .Text = ""
                .Font = New Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                AddHandler menuitem.Click, AddressOf Me.OnHelpClick
            End With
            Dim num As Integer = MenuStrip1.Items.Count

            MenuStrip1.Items.Insert(num - 1, menuitem)
        Catch ex As Exception
        End Try

        Me.Text = Localization.SharedState.FormTitleText
        EndeMenuItem.Text = Localization.SharedState.ExitMenuText
        BeispieleMenuItem.Text = Localization.SharedState.ExamplesMenuText
        Beispiel1MenuItem.Text = Localization.SharedState.Example1MenuText
        Beispiel2MenuItem.Text = Localization.SharedState.Example2MenuText
        Beispiel3MenuItem.Text = Localization.SharedState.Example3MenuText
        Button1.Text = "" & Localization.SharedState.ButtonText
        LblAnzahlStationen.Text = Localization.SharedState.StationCountLabelText & ""
        TabControl1.TabPages(0).Text = Localization.SharedState.FirstTabText
        TabControl1.TabPages(1).Text = Localization.SharedState.SecondTabText
        TabControl1.TabPages(2).Text = Localization.SharedState.ThirdTabText
        CopyMenuItem.Text = Localization.SharedState.CopyMenuText
        TexFormatClipboardMenuItem.Text = Localization.SharedState.TexClipboardMenuText
        ExcelSaveMenuItem.Text = Localization.SharedState.ExcelSaveMenuText
        PrintMenuItem.Text = Localization.SharedState.PrintMenuText
        PrintImageMenuItem.Text = Localization.SharedState.PrintImageMenuText
        SaveImageMenuItem.Text = Localization.SharedState.SaveImageMenuText
        CopyImageMenuItem.Text = Localization.SharedState.CopyImageMenuText

    End Sub

    Private Sub OnFormShown(sender As Object, e As EventArgs) Handles MyBase.Shown
        '#### Formelgrößen

        Try
            For Each ctrl As Control In Me.Controls
                If TypeOf ctrl Is C1Sizer Then
                    For Each ctr As Control In ctrl.Controls
                        If TypeOf ctr Is TableLayoutPanel Then
                            For Each c As Control In ctr.Controls
                                If TypeOf c Is Label Then
                                    SelectControl(c)
                                End If
                            Next
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
        End Try


    End Sub

End Class
End Namespace
