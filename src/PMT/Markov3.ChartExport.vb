' Provides the form's export commands for its grids and its chart, and sets up the form's menu and
' texts. Grid commands cast the control that opened ContextMenuStrip1 to a C1FlexGrid and pass it
' to SaveGridAsExcel, CopyGrid or CopyGridAsTex. Chart commands from the menu route through
' FlexchartSpeichern, FlexchartClipboard and FlexchartDrucken, which save FlexChart1 to a chosen
' file, put it on the clipboard as PNG, or print it. The constructor adds a help menu item and
' fills control texts from Localization.SharedState, while resize and splitter events keep List2's
' two columns splitting its width.
Namespace PMT
Partial Public Class Markov3
    Inherits System.Windows.Forms.Form

    Dim TransitionMatrix As Single(,) = New Single(65, 65) {}
    Dim InitialProbabilities As Single(,) = New Single(65, 1) {}
    Dim Labels() As String = New String(65) {}
    Dim WeightMatrix As Single(,) = New Single(65, 2) {}
    Dim RowValues As Single() = New Single(3) {}
    Dim ColumnValues As Single() = New Single(3) {}
    Dim CellData(,) As Object = New Object(65, 2) {}

    Private Sub OnExcelSaveClick(ByVal Sender As Object, ByVal E As System.EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        ' CType throws InvalidCastException if the menu was opened over a control that is not a
        ' C1FlexGrid, so this menu must only be attached to flex grids.
        SaveGridAsExcel(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), "")
    End Sub

    Private Sub OnCopyClick(ByVal Sender As Object, ByVal E As System.EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim rowCount, colCount As Integer

        If ContextMenuStrip1.SourceControl.Name = "" Then
            rowCount = List2.Rows.Count
            colCount = List2.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            rowCount = Glsys.Rows.Count
            colCount = Glsys.Cols.Count
        End If
        ' The row and column counts picked above are passed with the grid; if neither branch
        ' matches they stay at the Integer default of 0.
        CopyGrid(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), rowCount, colCount)
    End Sub

    Private Sub OnTexCopyClick(ByVal Sender As Object, ByVal E As System.EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim rowCount, colCount As Integer

        If ContextMenuStrip1.SourceControl.Name = "" Then
            rowCount = List2.Rows.Count
            colCount = List2.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            rowCount = Glsys.Rows.Count
            colCount = Glsys.Cols.Count
        End If
        ' Same grid and count selection as the plain copy command, but the result is written in
        ' TeX form.
        CopyGridAsTex(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), rowCount, colCount)
    End Sub

    ''' <summary>
    '''     Speichern des PMT-Flexchartes
    ''' </summary>
    Public Sub FlexchartSpeichern()
        Dim D As New SaveFileDialog
        With D
            .Filter = "Png-File (*.png)|*.png|BMP (*.bmp) |*.bmp| All Files(*.*) |*.*"
            .DefaultExt = ""
            .FileName = "Flexchart"
            .OverwritePrompt = True
            .CheckPathExists = True
            .RestoreDirectory = False
            .ValidateNames = True
        End With
        Try

            ' Cancelling the dialog skips everything, so no file is opened or created.
            If D.ShowDialog(Me) = DialogResult.OK Then
                ' With the chart hidden, nothing is opened or written even after the user
                ' confirmed a file name.
                If FlexChart1.Visible Then
                    Dim PixelForm As C1.Win.Chart.ImageFormat = Nothing
                    ' The extension is matched case-insensitively against the ImageFormat
                    ' member names, so "chart.PNG" gives "PNG" and then ImageFormat.Png. An
                    ' extension that names no member makes Enum.Parse throw before the file
                    ' is opened, and the Catch below shows its message.
                    PixelForm = CType([Enum].Parse(GetType(C1.Win.Chart.ImageFormat), IO.Path.GetExtension(D.FileName).TrimStart("."c), True), C1.Win.Chart.ImageFormat)
                    ' The Using block closes the file stream even when SaveImage throws, and the
                    ' Catch then reports the error.
                    Using S As IO.Stream = D.OpenFile
                        Me.FlexChart1.SaveImage(S, PixelForm, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
                    End Using
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    ''' <summary>
    '''     Kopieren des PMT-Flexchartes in die Zwischenablage
    ''' </summary>
    Public Sub FlexchartClipboard()
        Try
            Dim S As New IO.MemoryStream
            FlexChart1.SaveImage(S, C1.Win.Chart.ImageFormat.Png, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
            ' SaveImage leaves the stream position at its end, so it is rewound; otherwise
            ' Image.FromStream would start reading past the data.
            S.Position = 0
            ' Any failure here is swallowed with no message, unlike the file save, which shows the
            ' exception text.
            Clipboard.SetImage(Image.FromStream(S))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    '''     Drucken des PMT-Flexchartes anstoßen
    ''' </summary>
    Public Sub FlexchartDrucken()
        With New C1.Chart.Printing.ChartPrinter(FlexChart1, False)
            ' The page and printer setup dialogs are shown one after the other before printing.
            .PageSetup()
            .PrintSetup()
            Dim skal As C1.Chart.Printing.ChartPrinter.PrintScale
            ' The flags are tested in a fixed order and the first true one wins, so with both
            ' ScaleToFitFlag and ScaleToWidthFlag set the value is 1. If no flag is set, skal
            ' keeps its default of 0, the same value as ScaleNoneFlag.
            If Geometry.UiDefaults.ScaleToFitFlag = True Then
                skal = 1
            ElseIf Geometry.UiDefaults.ScaleNoneFlag = True Then
                skal = 0
            ElseIf Geometry.UiDefaults.ScaleToWidthFlag = True Then
                skal = 3
            ElseIf Geometry.UiDefaults.ScaleToHeightFlag = True Then
                skal = 2
            End If
            .Print(skal)
        End With
    End Sub

    Private Sub OnSaveFlexchartClick(sender As Object, e As EventArgs) Handles BildSpeichernToolStripMenuItem.Click
        Call FlexchartSpeichern()
    End Sub
    Private Sub OnCopyFlexchartClick(sender As Object, e As EventArgs) Handles BildKopierenToolStripMenuItem.Click
        Call FlexchartClipboard()
    End Sub
    Private Sub OnPrintFlexchartClick(sender As Object, e As EventArgs) Handles BildDruckenToolStripMenuItem.Click
        Call FlexchartDrucken()
    End Sub

    Private Sub OnResizeGridColumns(sender As Object, e As EventArgs) Handles MyBase.Resize
        Dim GT As C1.Win.C1FlexGrid.C1FlexGrid

        GT = List2
        ' The two columns take 64 and 36 percent of List2's client width, so a 1000-pixel grid
        ' gives widths 640 and 360.
        GT.Cols(0).Width = 0.64 * GT.ClientSize.Width
        GT.Cols(1).Width = 0.36 * GT.ClientSize.Width
        GT = Nothing
    End Sub
    Private Sub OnSplitterMoved(ByVal sender As Object, ByVal e As C1.Win.C1Sizer.C1SizerEventArgs) Handles C1Sizer1.SplitterMoved
        ' The handler ignores its arguments, so it is reused with Nothing to refit the columns
        ' after the splitter changes List2's size.
        OnResizeGridColumns(Nothing, Nothing)
    End Sub

    Private Sub OnExitClick(ByVal sender As Object, ByVal e As EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' InitializeComponent must run first, because the menu and every control assigned below exist
    ''' only after it.
    ''' </summary>
    Sub New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Dim Ind As Integer

        Try
            Dim N As New ToolStripMenuItem
            With N
                .Text = ""
                ' The new item keeps its default font face, style and unit but is two points
                ' larger.
                .Font = New Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                AddHandler N.Click, AddressOf HilfeAufrufen
            End With
            Ind = MenuStrip1.Items.Count
            ' Inserting at Count - 1 puts the new item just before the current last item, so with
            ' three items it lands at index 2 and the old last item stays last. With an empty menu
            ' the index is -1, Insert throws, and the Catch leaves the menu without the item.
            MenuStrip1.Items.Insert(Ind - 1, N)
        Catch ex As Exception
        End Try

        ' These assignments replace the designer texts with values from the shared localization
        ' state each time the form is constructed.
        Me.Text = Localization.SharedState.MarkovTitleText
        EndeToolStripMenuItem.Text = Localization.SharedState.ExitText
        GroupBox2.Text = Localization.SharedState.GroupBoxText
        GroupBox4.Text = Localization.SharedState.GroupBoxText
        LblProc1.Text = Localization.SharedState.ProcessText & ""
        LblProc2.Text = Localization.SharedState.ProcessText & ""
        LblProc3.Text = Localization.SharedState.ProcessText & ""
        LblPuffer1.Text = Localization.SharedState.BufferText & ""
        LblPuffer2.Text = Localization.SharedState.BufferText & ""
        CopyMenuItem.Text = Localization.SharedState.CopyText
        TeXClipboardMenuItem.Text = Localization.SharedState.TeXClipboardText
        ExcelSaveMenuItem.Text = Localization.SharedState.ExcelSaveText
        PrintMenuItem.Text = Localization.SharedState.PrintText
        TabPage2.Text = Localization.SharedState.TabPageText & "" & Localization.SharedState.TabPageSuffixText
        PrintImageMenuItem.Text = Localization.SharedState.PrintImageText
        SaveImageMenuItem.Text = Localization.SharedState.SaveImageText
        CopyImageMenuItem.Text = Localization.SharedState.CopyImageText

    End Sub

    Private Sub FocusProcessLabel(ByVal Sender As Object, ByVal E As System.EventArgs)
        Try
            ' Any exception from selecting the label is ignored.
            LblProc1.Select()
        Catch ex As Exception
        End Try
    End Sub
End Class
End Namespace
