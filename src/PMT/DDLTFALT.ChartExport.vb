' Part of a form that exports its chart, copies grid contents and sets up its menus and captions.
' The three menu handlers for saving, copying and printing the chart each call one public routine,
' and those routines all render the same FlexChart1. The copy handler picks row and column counts
' according to which grid opened the context menu, then passes them with that grid to fgKopieren.
' The constructor builds the form, adds a help menu item and fills captions from
' Localization.SharedState. A boolean field follows the checked state of the deficit menu item.
Namespace PMT
Partial Public Class DDLTFALT
    Inherits System.Windows.Forms.Form

    ''Global Variables 
    Private _isModified As Boolean = False
    ''' <summary>
    ''' VB array bounds are upper indexes, not lengths, so each of these holds 12 elements, 0
    ''' through 11.
    ''' </summary>
    Dim _demandCounts(11) As Integer
    Dim _levelValues(11) As Double
    Dim Connectivity(11) As Integer
    Dim Weights(11) As Double
    Dim NodeMap(1000) As Integer
    Dim _nodeValues(1000) As Double
    ''' <summary>
    ''' 1001 rows by 12 columns, matching the 0 to 1000 range of the node arrays above.
    ''' </summary>
    Dim _countMatrix(1000, 11) As Integer
    Dim _valueMatrix(1000, 11) As Double
    Dim _bucketCounts(1000) As Integer
    Dim _partialSums(1000) As Double
    ''' <summary>
    ''' One slot larger than the node arrays, indexes 0 through 1001.
    ''' </summary>
    Dim _cumulativeValues(1001) As Double
    Dim _extendedTotals(1001) As Double


    Private Sub OnCopyClick(sender As System.Object, e As System.EventArgs) Handles KopierenToolStripMenuItem.Click

        Dim rowCount As Integer
        Dim colCount As Integer

        ' The grid is identified by comparing the source control's name; if no branch matches,
        ' both counts stay 0 and fgKopieren still runs.
        If Me.ContextMenuStrip1.SourceControl.Name = LookupResource(31264) Then
            rowCount = Me.List1.Rows.Count
            colCount = Me.List1.Cols.Count
        ElseIf Me.ContextMenuStrip1.SourceControl.Name = LookupResource(40176) Then
            ' The row count comes from the text box, not from the grid; for example "2.5" gives 2
            ' and "3.5" gives 4, because CInt rounds halves to even. Non-numeric text throws.
            rowCount = CInt(CDbl(Me.MrTextBox.Text))
            colCount = Me.fgProb.Cols.Count
        ElseIf Me.ContextMenuStrip1.SourceControl.Name = LookupResource(40292) Then
            ' The same rule applies as for MrTextBox: the text must be numeric, and fractional values
            ' round.
            rowCount = CInt(CDbl(Me.MlTextBox.Text))
            colCount = Me.fgProbL.Cols.Count
        End If

        ' The cast assumes the control that opened the menu is a C1FlexGrid.
        fgKopieren(CType(Me.ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), rowCount, colCount)

    End Sub
    Public Sub FlexchartSpeichern()
        Dim myDialog As New SaveFileDialog
        myDialog.DefaultExt = "png"
        myDialog.Filter = "PNG-Image|*.png|EMF-MetaFile|*.emf|BMP-Bitmap|*.bmp|JPG-Bild|*.jpg;*.jpeg"
        myDialog.FileName = LookupResource(2632)
        myDialog.OverwritePrompt = True
        myDialog.CheckPathExists = True
        myDialog.RestoreDirectory = False
        myDialog.ValidateNames = True

        Dim format As C1.Win.Chart.ImageFormat

        Try
            ' Nothing is saved if the dialog is cancelled or the chart is hidden, though the
            ' dialog is still shown.
            If myDialog.ShowDialog(Me) = DialogResult.OK AndAlso Me.FlexChart1.Visible Then
                Dim extension As String = System.IO.Path.GetExtension(myDialog.FileName).TrimStart("."c)
                ' The format comes from the extension, case-insensitively: "chart.PNG" gives
                ' "PNG", which parses to ImageFormat.Png. An extension with no matching member
                ' throws before the file is opened, and the Catch shows the message.
                format = [Enum].Parse(GetType(C1.Win.Chart.ImageFormat), extension, True)

                ' Using closes the file stream even when SaveImage throws, before the Catch
                ' reports the error.
                Using outputStream As System.IO.Stream = myDialog.OpenFile()
                    Me.FlexChart1.SaveImage(outputStream, format, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
                End Using
            End If

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Public Sub FlexchartClipboard()
        Try
            Dim outputStream As Object
            ' The image is rendered as PNG into memory because the clipboard takes a Bitmap, not a
            ' stream.
            outputStream = New System.IO.MemoryStream()
            Me.FlexChart1.SaveImage(outputStream, C1.Win.Chart.ImageFormat.Png, Geometry.UiDefaults.LevelCount, Geometry.UiDefaults.SlotCount)
            ' SaveImage leaves the position at the end of the data; without the rewind,
            ' Bitmap.FromStream would find nothing to read and throw.
            CType(outputStream, System.IO.Stream).Position = 0
            Clipboard.SetImage(Bitmap.FromStream(outputStream))
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Public Sub FlexchartDrucken()
        Dim printer As New C1.Chart.Printing.ChartPrinter(Me.FlexChart1, False)
        printer.PageSetup()
        printer.PrinterSetup()
        Dim PrintScale As C1.Chart.Printing.ChartPrinter.PrintScale
        ' The flags are tested in order and the first true one decides the scale, so if several
        ' are set, fit-to-rectangle wins.
        If (Geometry.UiDefaults.ScaleToFitFlag) Then
            PrintScale = C1.Chart.Printing.ChartPrinter.PrintScale.Rectangle
        ElseIf (Geometry.UiDefaults.ScaleNoneFlag) Then
            PrintScale = C1.Chart.Printing.ChartPrinter.PrintScale.Original
        ElseIf (Geometry.UiDefaults.ScaleToWidthFlag) Then
            PrintScale = C1.Chart.Printing.ChartPrinter.PrintScale.Zoom
        ElseIf (Geometry.UiDefaults.ScaleToHeightFlag) Then
            PrintScale = C1.Chart.Printing.ChartPrinter.PrintScale.Stretch
        End If
        ' Page setup and printer setup run first, so the user's choices are in place before
        ' printing starts.
        printer.Print(PrintScale)

    End Sub


    Private Sub SaveChartClick(sender As Object, e As EventArgs) Handles BildSpeichernToolStripMenuItem.Click
        FlexchartSpeichern()
    End Sub

    Private Sub OnCopyImageClick(sender As Object, e As EventArgs) Handles BildKopierenToolStripMenuItem.Click
        FlexchartClipboard()
    End Sub


    Private Sub PrintChartClick(sender As Object, e As EventArgs) Handles BildDruckenToolStripMenuItem.Click
        FlexchartDrucken()
    End Sub
#Region "Init Dialog"

    Public Sub New()

        MyBase.New()

        Dim itemCount As Integer

        ' This call is required by the designer.
        InitializeComponent()
        ' A failure while building the extra menu item is swallowed, so the form still opens
        ' without it.
        Try
            Dim NewMenu As New ToolStripMenuItem ''Create new Menu to add to Menu Strip 
            With NewMenu
                .Text = "&LADEFTFT"
                .Font = New Font(NewMenu.Font.Name, NewMenu.Font.Size + 2, NewMenu.Font.Style, NewMenu.Font.Unit)
            End With
            AddHandler NewMenu.Click, AddressOf HilfeAufrufen

            itemCount = Me.MenuStrip1.Items.Count
            ' The item goes in just before the last existing item; on an empty strip the index is
            ' -1, Insert throws and the Catch skips the item.
            Me.MenuStrip1.Items.Insert(itemCount - 1, NewMenu) ''Add to Menu 

        Catch ex As Exception

        End Try

        Me.Text = Localization.SharedState.FormTitle
        Me.EndeToolStripMenuItem.Text = Localization.SharedState.ExitMenuText
        Me.BeispieleToolStripMenuItem.Text = Localization.SharedState.ExamplesMenuText
        Me.Beispiel1ToolStripMenuItem.Text = Localization.SharedState.Example1MenuText
        Me.Beispiel2ToolStripMenuItem.Text = Localization.SharedState.Example2MenuText
        Me.Beispiel3ToolStripMenuItem.Text = Localization.SharedState.Example3MenuText
        Me.lblAnzahlNachfrage.Text = Localization.SharedState.DemandCountLabelText
        Me.WbzCountLabel.Text = Localization.SharedState.CountWBZLabelText
        Me.GroupBox1.Text = Localization.SharedState.FirstGroupBoxText
        Me.GroupBox2.Text = Localization.SharedState.SecondGroupBoxText
        ' The looked-up text is prefixed to the localized caption.
        Me.Button1.Text = LookupResource(5418) & Localization.SharedState.Button1Text
        Me.TabControl1.TabPages(0).Text = Localization.SharedState.FirstTabText
        Me.TabControl1.TabPages(1).Text = Localization.SharedState.SecondTabText
        Me.lblSumPD.Text = Localization.SharedState.SumPDLabelText
        Me.Label2.Text = Localization.SharedState.Label1Text
        Me.DefizitberechnenToolStripMenuItem.Text = Localization.SharedState.DeficitCalculationMenuText

    End Sub

#End Region

#Region "C1Sizer1_AfterResizeColumn"
    Private Sub OnSplitterMoved(sender As Object,
               e As C1.Win.C1Sizer.C1SizerEventArgs) Handles C1Sizer1.SplitterMoved
        ' A moved splitter reuses the column alignment routine, passing Nothing for both
        ' arguments.
        AdjustGridColumnAlignment(Nothing, Nothing)
    End Sub


#End Region

    ''' <summary>
    ''' Searches only the form's C1Sizer controls, then their TableLayoutPanel children, selects the
    ''' first Label found and stops; any error is ignored.
    ''' </summary>
    Private Sub SelectFirstLabel(sender As System.Object, e As System.EventArgs)

        Try
            For Each c As Control In Me.Controls

                If TypeOf c Is C1.Win.C1Sizer.C1Sizer Then
                    For Each t As Control In c.Controls
                        If TypeOf t Is TableLayoutPanel Then
                            For Each c2 As Control In t.Controls
                                If TypeOf c2 Is Label Then
                                    c2.Select()
                                    Exit Sub
                                End If
                            Next
                        End If
                    Next
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub UpdateDirtyFlag(sender As System.Object, e As System.EventArgs) Handles DefizitberechnenToolStripMenuItem.CheckedChanged

        ' The flag always mirrors the menu item's checked state, so toggling it twice restores the
        ' previous value.
        If Me.DefizitberechnenToolStripMenuItem.Checked Then
            _isModified = True
        Else
            _isModified = False
        End If

    End Sub


End Class
End Namespace
