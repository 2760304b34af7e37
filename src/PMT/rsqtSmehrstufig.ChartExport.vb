' Prints, saves or copies the chart on the ribbon tab that is currently selected, using the tab ID
' to choose which chart control is used. Printing combines getScale, which turns a set of option
' flags into a print scale mode, with getRect, which builds the print area from stored position
' and size values. Saving asks for a file name with a SaveFileDialog, turns the chosen filter into
' an image format and sizes the image with getSize. The menu handlers hide the legend and header
' for the length of a save or clipboard copy and then restore them.
Imports C1.Win.C1Chart

Namespace PMT
Partial Public Class rsqtSmehrstufig
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Prints the chart of the active tab with the scale mode from getScale and the area from
    ''' getRect.
    ''' </summary>
    Public Sub ChartDrucken()

        ' Tab ID "49898" selects C1Chart_rsqtSmehrstufig and "225504" selects
        ' C1Chart_rsqtSmehrstufig1. Any other tab falls through to C1Chart_rsqtSmehrstufig2.
        Select Case Me.C1Ribbon1.SelectedTab.ID
            Case "49898"
                If Me.C1Chart_rsqtSmehrstufig.Visible = True Then
                    Me.C1Chart_rsqtSmehrstufig.PrintChart(getScale, getRect)
                Else
                    Me.C1Chart_rsqtSmehrstufig.PrintChart(getScale, getRect)
                End If
            Case "225504"
                If Me.C1Chart_rsqtSmehrstufig1.Visible = True Then
                    Me.C1Chart_rsqtSmehrstufig1.PrintChart(getScale, getRect)
                Else
                    Me.C1Chart_rsqtSmehrstufig1.PrintChart(getScale, getRect)
                End If
            Case Else
                If Me.C1Chart_rsqtSmehrstufig2.Visible = True Then
                    Me.C1Chart_rsqtSmehrstufig2.PrintChart(getScale, getRect)
                Else
                    Me.C1Chart_rsqtSmehrstufig2.PrintChart(getScale, getRect)
                End If
        End Select
    End Sub

#Region "Befehle der Toolleiste"

    ''' <summary>
    ''' Builds the output image size from the c1tbWidth and c1tbHeight values.
    ''' </summary>
    Public Function getSize() As System.Drawing.Size
        Dim RC As Size = Size.Empty
        Try
            RC.Width = c1tbWidth
            RC.Height = c1tbHeight
        Catch ex As Exception
            RC = Size.Empty
        End Try
        Return RC
    End Function

    ''' <summary>
    ''' Builds the print rectangle from the c1tbLeft, c1tbTop, c1tbWidth and c1tbHeight values.
    ''' </summary>
    Public Function getRect() As System.Drawing.Rectangle
        Dim RC As Rectangle = Rectangle.Empty

        Try
            RC.X = c1tbLeft
            RC.Y = c1tbTop
            RC.Width = c1tbWidth
            RC.Height = c1tbHeight
        Catch ex As Exception
            RC.X = 0
            RC.Y = 0
            If Me.C1Chart_rsqtSmehrstufig.Visible Then
                RC.Width = Me.C1Chart_rsqtSmehrstufig.Width
                RC.Height = Me.C1Chart_rsqtSmehrstufig.Height
            Else
                RC.Width = Me.C1Chart_rsqtSmehrstufig.Width
                RC.Height = Me.C1Chart_rsqtSmehrstufig.Height
            End If
        End Try
        Return RC
    End Function


    ''' <summary>
    ''' Maps a flag to an encoder format: False gives Png and True gives Jpeg.
    ''' </summary>
    Public Function getFormat(ByVal Flag As Boolean) As System.Drawing.Imaging.ImageFormat
        getFormat = Nothing

        If Flag = False Then
            getFormat = Imaging.ImageFormat.Png
        Else
            getFormat = Imaging.ImageFormat.Jpeg
        End If

    End Function


    ''' <summary>
    ''' SaveFileDialog.FilterIndex is 1-based, and the filter in saveImageAs lists png, jpg, gif and
    ''' bmp in that order, so index 1 gives Png and 3 gives Gif. For example, choosing "Graphics
    ''' Interchange Format (*.gif)" gives FilterIndex 3 and therefore Gif. Indexes outside 1 to 5
    ''' give Bmp.
    ''' </summary>
    Private Function getImageFormatFromDlg(ByVal index As Integer) As System.Drawing.Imaging.ImageFormat

        Select Case index
            Case 1
                Return Imaging.ImageFormat.Png
            Case 2
                Return Imaging.ImageFormat.Jpeg
            Case 3
                Return Imaging.ImageFormat.Gif
            Case 4
                Return Imaging.ImageFormat.Bmp
            Case 5
                Return Imaging.ImageFormat.Jpeg
            Case Else
                Return Imaging.ImageFormat.Bmp
        End Select


    End Function


    ''' <summary>
    ''' The flags are tested in order and the first one that is True decides the mode. For example,
    ''' if c1rbNone is False and c1rbFit is True, the result is ScaleToFit even when c1rbMax is also
    ''' True. When no flag is set, the result is ScaleToWidth.
    ''' </summary>
    Public Function getScale() As C1.Win.C1Chart.PrintScaleEnum
        If c1rbNone Then
            Return C1.Win.C1Chart.PrintScaleEnum.Actual
        ElseIf c1rbFit Then
            Return C1.Win.C1Chart.PrintScaleEnum.ScaleToFit
        ElseIf c1rbMax Then
            Return C1.Win.C1Chart.PrintScaleEnum.StretchToFit
        ElseIf c1rbHeight Then
            Return C1.Win.C1Chart.PrintScaleEnum.ScaleToHeight
        Else
            Return C1.Win.C1Chart.PrintScaleEnum.ScaleToWidth
        End If
    End Function

    ''' <summary>
    ''' Asks the user for a target file and writes the active chart as an image in the format chosen
    ''' in the dialog.
    ''' </summary>
    Sub saveImageAs()
        Dim saveFileDialog1 As SaveFileDialog

        saveFileDialog1 = New SaveFileDialog()
        saveFileDialog1.Filter = "Portable Network Graphics (*.png)|*.png|Joint Picture Experts Group (*.jpg)|*.jpg|Graphics Interchange Format (*.gif)|*.gif|Bitmap (*.bmp)|*.bmp"
        saveFileDialog1.Title = "Bild speichern"
        saveFileDialog1.DefaultExt = "png"
        saveFileDialog1.RestoreDirectory = True
        ' AddExtension with DefaultExt "png" appends the extension when the user types a name
        ' without one. OverwritePrompt asks before an existing file is replaced.
        saveFileDialog1.AddExtension = True
        saveFileDialog1.CreatePrompt = False
        saveFileDialog1.OverwritePrompt = True
        ' Cancelling the dialog leaves the method before any chart is touched, so no file is
        ' written.
        If saveFileDialog1.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        ' Only tab "49898" maps to the first chart here. Every other tab saves
        ' C1Chart_rsqtSmehrstufig1, and the image size comes from getSize for both.
        Select Case Me.C1Ribbon1.SelectedTab.ID
            Case "49898"
                If Me.C1Chart_rsqtSmehrstufig.Visible = True Then
                    Me.C1Chart_rsqtSmehrstufig.SaveImage(saveFileDialog1.FileName, getImageFormatFromDlg(saveFileDialog1.FilterIndex), getSize())
                Else
                    Me.C1Chart_rsqtSmehrstufig.SaveImage(saveFileDialog1.FileName, getImageFormatFromDlg(saveFileDialog1.FilterIndex), getSize())
                End If
            Case Else
                If Me.C1Chart_rsqtSmehrstufig1.Visible = True Then
                    Me.C1Chart_rsqtSmehrstufig1.SaveImage(saveFileDialog1.FileName, getImageFormatFromDlg(saveFileDialog1.FilterIndex), getSize())
                Else
                    Me.C1Chart_rsqtSmehrstufig1.SaveImage(saveFileDialog1.FileName, getImageFormatFromDlg(saveFileDialog1.FilterIndex), getSize())
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Saves the active chart through ChartSpeichern while its legend and header are hidden. LS and
    ''' LW record which of the two were visible beforehand.
    ''' </summary>
    Private Sub BildSpeichernImWMFFormatToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim LS As Boolean
        Dim LW As Boolean

        Select Case Me.C1Ribbon1.SelectedTab.ID
            Case "49898"
                If Me.C1Chart_rsqtSmehrstufig.Legend.Visible Then
                    Me.C1Chart_rsqtSmehrstufig.Legend.Visible = False
                    LS = True
                Else
                    LS = False
                End If
                If Me.C1Chart_rsqtSmehrstufig.Header.Visible Then
                    Me.C1Chart_rsqtSmehrstufig.Header.Visible = False
                    LW = True
                Else
                    LW = False
                End If

                ' ChartSpeichern runs while the legend and header are hidden. The steps after it
                ' show only the parts that had been visible, so a legend or header that was
                ' already hidden stays hidden.
                ChartSpeichern()

                If LS Then
                    Me.C1Chart_rsqtSmehrstufig.Legend.Visible = True
                End If
                If LW Then
                    Me.C1Chart_rsqtSmehrstufig.Header.Visible = True
                End If
            ' Every tab other than "49898" works on C1Chart_rsqtSmehrstufig1 in the same hide,
            ' call, restore order.
            Case Else
                If Me.C1Chart_rsqtSmehrstufig1.Legend.Visible Then
                    Me.C1Chart_rsqtSmehrstufig1.Legend.Visible = False
                    LS = True
                Else
                    LS = False
                End If
                If Me.C1Chart_rsqtSmehrstufig1.Header.Visible Then
                    Me.C1Chart_rsqtSmehrstufig1.Header.Visible = False
                    LW = True
                Else
                    LW = False
                End If

                ChartSpeichern()

                If LS Then
                    Me.C1Chart_rsqtSmehrstufig1.Legend.Visible = True
                End If
                If LW Then
                    Me.C1Chart_rsqtSmehrstufig1.Header.Visible = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Copies the active chart to the clipboard through ChartClipboard with its legend and header
    ''' hidden. It uses the same save-and-restore pattern with LS and LW as the save handler.
    ''' </summary>
    Private Sub BildKopierenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim LS As Boolean
        Dim LW As Boolean

        Select Case Me.C1Ribbon1.SelectedTab.ID
            Case "49898"
                If Me.C1Chart_rsqtSmehrstufig.Legend.Visible Then
                    Me.C1Chart_rsqtSmehrstufig.Legend.Visible = False
                    LS = True
                Else
                    LS = False
                End If
                If Me.C1Chart_rsqtSmehrstufig.Header.Visible Then
                    Me.C1Chart_rsqtSmehrstufig.Header.Visible = False
                    LW = True
                Else
                    LW = False
                End If

                ' The restore has to come after ChartClipboard. Moving it before the call would
                ' let the legend and header appear in the copy.
                ChartClipboard()

                If LS Then
                    Me.C1Chart_rsqtSmehrstufig.Legend.Visible = True
                End If
                If LW Then
                    Me.C1Chart_rsqtSmehrstufig.Header.Visible = True
                End If
            Case Else
                If Me.C1Chart_rsqtSmehrstufig1.Legend.Visible Then
                    Me.C1Chart_rsqtSmehrstufig1.Legend.Visible = False
                    LS = True
                Else
                    LS = False
                End If
                If Me.C1Chart_rsqtSmehrstufig1.Header.Visible Then
                    Me.C1Chart_rsqtSmehrstufig1.Header.Visible = False
                    LW = True
                Else
                    LW = False
                End If

                ChartClipboard()

                If LS Then
                    Me.C1Chart_rsqtSmehrstufig1.Legend.Visible = True
                End If
                If LW Then
                    Me.C1Chart_rsqtSmehrstufig1.Header.Visible = True
                End If
        End Select
    End Sub

#End Region

End Class
End Namespace
