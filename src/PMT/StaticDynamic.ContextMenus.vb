' Handles the tab switch, the context menu actions and two input checks for the StaticDynamic
' form. Changing tabs sets the start or reset caption, shows or hides the replication controls and
' redistributes column widths. The chart menu items save, copy or print FlexChart1. The grid menu
' items pass whichever grid opened ContextMenuStrip1 to shared helpers. Leaving NPBox sets
' _periodCount, which also bounds the rows that OnValidateGridEdit checks.
Imports System.IO
Imports C1.Chart.Printing
Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart
Imports Geometry
Imports Localization

Namespace PMT
Partial Public Class StaticDynamic
    Inherits Form

    Private Sub UpdateControlStates(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        ' Tabs 0 and 1 get the start caption and hide the replication box, its label and the
        ' progress bar. Tab 2 gets the reset caption, shows them and clears the status text.
        Select Case Me.TabControl1.SelectedIndex

            Case 0

                Me.Button1.Text = LookupResource(5418) & SharedState.StartCaption
                Me.RepBox.Visible = False
                Me.ReplicationLabel.Visible = False
                Me.ToolStripProgressBar1.Visible = False

            Case 1

                Me.Button1.Text = LookupResource(5418) & SharedState.StartCaption
                Me.RepBox.Visible = False
                Me.ReplicationLabel.Visible = False
                Me.ToolStripProgressBar1.Visible = False

            Case 2

                Me.Button1.Text = LookupResource(5418) & SharedState.ResetCaption
                Me.RepBox.Visible = True
                Me.ReplicationLabel.Visible = True
                Me.ToolStripStatusLabel1.Text = Nothing
                Me.ToolStripProgressBar1.Visible = True
                Me.StatusStrip1.Refresh()

        End Select

        ' Runs after every tab change, including any index above 2, which none of the cases
        ' handle.
        DistributeColumnWidths(Nothing, Nothing)

    End Sub


    Public Sub FlexchartSpeichern()
        Dim sfd As New SaveFileDialog()

        sfd.Filter = LookupResource(2558)
        sfd.Title = "Grafik got speichern"
        sfd.FileName = LookupResource(2632)
        sfd.OverwritePrompt = True
        sfd.CheckPathExists = True
        sfd.RestoreDirectory = False
        sfd.ValidateNames = True

        Try
            ' If FlexChart1 is hidden, nothing is written, even after the user confirms the
            ' dialog.
            If sfd.ShowDialog(Me) = DialogResult.OK AndAlso Me.FlexChart1.Visible Then
                ' PNG is used when the chosen name has no extension.
                Dim format = ImageFormat.Png
                ' get explicit output format from file extension
                Dim ext = Path.GetExtension(sfd.FileName).TrimStart("."c)
                If Not String.IsNullOrEmpty(ext) Then
                    ' The extension is matched case-insensitively against ImageFormat names,
                    ' so "chart.svg" parses "svg". An unmatched extension throws before the file
                    ' is opened, and the Catch below shows the message.
                    format = DirectCast([Enum].Parse(GetType(ImageFormat), ext, True), ImageFormat)
                End If
                ' The image is written to the stream that the dialog opens, so the file is created
                ' or overwritten only after the format has parsed.
                Using stream As Stream = sfd.OpenFile()
                    Me.FlexChart1.SaveImage(stream, format, UiDefaults.LevelCount, UiDefaults.SlotCount)
                End Using
            End If

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Public Sub FlexchartClipboard()
        Try
            Dim stream As New MemoryStream()
            Me.FlexChart1.SaveImage(stream, ImageFormat.Png, UiDefaults.LevelCount, UiDefaults.SlotCount)
            ' SaveImage leaves the position at the end of the data. Rewinding lets
            ' Image.FromStream read the PNG from its first byte.
            stream.Position = 0
            Clipboard.SetImage(Image.FromStream(stream))
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Public Sub FlexchartDrucken()
        Dim print As New ChartPrinter(Me.FlexChart1, False)
        print.ShowPageSetupDialog()
        ' If the print dialog is cancelled, nothing prints, even though page setup was already
        ' shown.
        If Not print.ShowPrintDialog() Then Exit Sub

        Dim scale As ChartPrinter.PrintScale
        ' The first flag that is set wins, in the order Fit, None, Width, Height. If none is set,
        ' scale keeps the enum's zero value.
        If UiDefaults.ScaleToFitFlag Then
            scale = ChartPrinter.PrintScale.Fit
        ElseIf UiDefaults.ScaleNoneFlag Then
            scale = ChartPrinter.PrintScale.None
        ElseIf UiDefaults.ScaleToWidthFlag Then
            scale = ChartPrinter.PrintScale.Width
        ElseIf UiDefaults.ScaleToHeightFlag Then
            scale = ChartPrinter.PrintScale.Height
        End If


        print.Print(scale)
    End Sub

    Private Sub OnSaveImageClick(sender As Object, e As EventArgs) Handles BildSpeichernToolStripMenuItem.Click
        FlexchartSpeichern()
    End Sub

    Private Sub OnCopyImageClick(sender As Object, e As EventArgs) Handles BildKopierenToolStripMenuItem.Click
        FlexchartClipboard()
    End Sub

    Private Sub OnPrintImageClick(sender As Object, e As EventArgs) Handles BildDruckenToolStripMenuItem.Click
        FlexchartDrucken()
    End Sub

    Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        ' SourceControl is the grid that opened the menu, so one menu serves every grid that uses
        ' it.
        ApplyHelperSetting(CType(Me.ContextMenuStrip1.SourceControl, C1FlexGrid), LookupResource(2540))
    End Sub

    Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click
        PrintGrid(CType(Me.ContextMenuStrip1.SourceControl, C1FlexGrid), LookupResource(2540))
    End Sub

    Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles KopierenToolStripMenuItem.Click

        Dim r, c As Integer

        ' The row and column counts come from Grid3 or ProtocolGrid when the source name matches
        ' their resource. Any other source gets Grid1's counts, but the grid passed to the helper
        ' is still the source control.
        If Me.ContextMenuStrip1.SourceControl.Name = LookupResource(288680) Then

            r = Me.Grid3.Rows.Count
            c = Me.Grid3.Cols.Count

        ElseIf Me.ContextMenuStrip1.SourceControl.Name = LookupResource(58726) Then

            r = Me.ProtocolGrid.Rows.Count
            c = Me.ProtocolGrid.Cols.Count

        Else

            r = Me.Grid1.Rows.Count
            c = Me.Grid1.Cols.Count

        End If

        ApplyGridRowOperation(CType(Me.ContextMenuStrip1.SourceControl, C1FlexGrid), r, c)

    End Sub

    Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click

        Dim r, c As Integer

        ' The grid is picked the same way as in OnCopyClick, but the result goes to the column
        ' helper.
        If Me.ContextMenuStrip1.SourceControl.Name = LookupResource(288680) Then

            r = Me.Grid3.Rows.Count
            c = Me.Grid3.Cols.Count

        ElseIf Me.ContextMenuStrip1.SourceControl.Name = LookupResource(58726) Then

            r = Me.ProtocolGrid.Rows.Count
            c = Me.ProtocolGrid.Cols.Count

        Else

            r = Me.Grid1.Rows.Count
            c = Me.Grid1.Cols.Count

        End If

        ApplyGridColumnOperation(CType(Me.ContextMenuStrip1.SourceControl, C1FlexGrid), r, c)

    End Sub

    Private Sub OnValidateGridEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GridOne.ValidateEdit


        Dim value As Single

        ' Only column 3 in rows 1 to _periodCount passes this test. Edits anywhere else are
        ' accepted without any check.
        If e.Col > 0 And e.Col = 3 And e.Row > 0 And e.Row <= Me._periodCount Then

            If IsNumeric(Me.Grid1.Editor.Text) Then

                value = CSng(Me.Grid1.Editor.Text)

                ' Zero is accepted, and negatives and NaN are rejected. For example, "2.5" is
                ' stored in _buffer, while "-1" falls through to the error message.
                If Not (value < 0 OrElse Single.IsNaN(value)) Then

                    Select Case e.Col

                        Case 1

                            _baseValues(e.Row) = value

                        Case 2

                            _scaledValues(e.Row) = value

                        Case 3

                            _buffer(e.Row) = CSng(Val(value))

                    End Select

                    ' Leaving here skips the message below, so the edit is kept.
                    Exit Sub

                End If

            End If

            MsgBox(LookupResource(61152), MsgBoxStyle.Critical, Me.Text)

            ' Clearing the editor and cancelling the edit keeps a rejected value out of the cell
            ' and out of _buffer.
            Me.Grid1.Editor.Text = ""

            e.Cancel = True

        End If

    End Sub

    Private Sub OnNPBoxLeave(sender As Object, e As EventArgs) Handles NPbox.Leave
        ' Val reads only the leading number, so "abc" gives 0. CInt then rounds, so "12.7" gives
        ' 13.
        Me._periodCount = CInt(Val(Me.NPBox.Text))
        ' _periodCount already holds the parsed number here, even when it is outside 2 to 20. Each
        ' out-of-range branch passes the violated bound and message 6828 to a helper.
        If Me._periodCount < 2 Then
            ApplyGridValueOperation(Me.NPBox, 2, LookupResource(6828))
        ElseIf Me._periodCount > 20 Then
            ApplyGridObjectOperation(Me.NPBox, 20, LookupResource(6828))
        Else
            ' Choosing tab 0 raises SelectedIndexChanged, and so UpdateControlStates, only when
            ' another tab was selected. Reset then runs with the accepted count.
            Me.TabControl1.SelectedIndex = 0
            Reset()
        End If
    End Sub

End Class
End Namespace
