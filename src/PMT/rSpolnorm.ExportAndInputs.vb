' Chart export, clipboard and print actions for the form, plus focus-leave handlers that keep
' input controls and the fields behind them in step. Image saving maps the save dialog's filter
' choice to an image format and writes the chart with getSize(). The three menu handlers hide the
' chart's legend and header around each output call. SummeausgebenL totals a grid column into a
' label.
Imports C1.Win.C1FlexGrid
Imports PMT.rSpolnorm
Imports System.IO
Imports C1.Win.C1Chart
Namespace PMT
Partial Public Class rSpolnorm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the c1tb values into a Rectangle; if any read throws, the result is placed at the
    ''' origin with the chart's current size.
    ''' </summary>
    Public Function getRect() As Rectangle
        Try
            getRect.X = c1tbLeft
            getRect.Y = c1tbTop
            getRect.Width = c1tbWidth
            getRect.Height = c1tbHeight
        Catch ex As Exception
            ' The return variable is a Rectangle structure, so fields set before the exception are
            ' overwritten here.
            getRect.X = 0
            getRect.Y = 0
            If c1Chart1.Visible Then
                getRect.Width = c1Chart1.Width
                getRect.Height = c1Chart1.Height
            Else
                getRect.Width = c1Chart1.Width
                getRect.Height = c1Chart1.Height
            End If
        End Try
    End Function

    ''' <summary>
    ''' True selects Wmf; false selects Jpeg.
    ''' </summary>
    Public Function getFormat(ByVal Flag As Boolean) As Drawing.Imaging.ImageFormat
        If Flag Then
            getFormat = Drawing.Imaging.ImageFormat.Wmf
        Else
            getFormat = Drawing.Imaging.ImageFormat.Jpeg
        End If
    End Function

    ''' <summary>
    ''' The index is the save dialog's 1-based FilterIndex, in saveImageAs's filter order. Any
    ''' value outside 1 to 6 yields Png.
    ''' </summary>
    Private Function getImageFormatFromDlg(ByVal index As Integer) As Drawing.Imaging.ImageFormat
        Select Case index
            Case 1
                getImageFormatFromDlg = Drawing.Imaging.ImageFormat.Wmf
            Case 2
                getImageFormatFromDlg = Drawing.Imaging.ImageFormat.Emf
            Case 3
                getImageFormatFromDlg = Drawing.Imaging.ImageFormat.Bmp
            Case 4
                getImageFormatFromDlg = Drawing.Imaging.ImageFormat.Gif
            Case 5
                getImageFormatFromDlg = Drawing.Imaging.ImageFormat.Jpeg
            Case 6
                getImageFormatFromDlg = Drawing.Imaging.ImageFormat.Tiff
            ' Index 7, the PNG entry in saveImageAs's seven-entry filter, lands here along with
            ' any other value.
            Case Else
                getImageFormatFromDlg = Drawing.Imaging.ImageFormat.Png
        End Select
    End Function

    ''' <summary>
    ''' The flags are tested in order and the first true one wins; when none is set, the result is
    ''' Top.
    ''' </summary>
    Public Function getScale() As C1.Win.C1Chart.PrintScaleEnum
        If c1rbNone Then
            getScale = PrintScaleEnum.None
        ElseIf c1rbFit Then
            getScale = PrintScaleEnum.Fit
        ElseIf c1rbMax Then
            getScale = PrintScaleEnum.MaxFit
        ElseIf c1rbHeight Then
            getScale = PrintScaleEnum.Left
        Else
            getScale = PrintScaleEnum.Top
        End If
    End Function

    Public Sub saveImageAs()
        Dim dlg As New SaveFileDialog

        dlg.Title = "Bild speichern"
        dlg.Filter = "Windows Meta File (*.wmf)|*.wmf|Enhanced Meta File (*.emf)|*.emf|Bitmap File (*.bmp)|*.bmp|Gif File (*.gif)|*.gif|JPEG File (*.jpg)|*.jpg|TIFF File (*.tif)|*.tif|PNG (*.png)|*.png"

        ' DefaultExt and AddExtension together supply an extension when the typed name has none.
        dlg.DefaultExt = "jpg"

        dlg.OverwritePrompt = True
        dlg.AddExtension = True
        dlg.CreatePrompt = False
        dlg.RestoreDirectory = True

        ' Nothing is written unless the user confirms the dialog.
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If c1Chart1.Visible Then
                ' FilterIndex is 1-based and matches the filter's order. For example, choosing the
                ' TIFF entry gives 6, which maps to Tiff.
                c1Chart1.SaveImage(dlg.FileName, getImageFormatFromDlg(dlg.FilterIndex), getSize())
            Else
                c1Chart1.SaveImage(dlg.FileName, getImageFormatFromDlg(dlg.FilterIndex), getSize())
            End If
        End If
    End Sub
    ''' <summary>
    ''' Hides the legend and header only for the save, then restores just the parts that were
    ''' visible before. A part that was already hidden stays hidden.
    ''' </summary>
    Private Sub BildSpeichernImWMFFormatToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim PreviousGr As Boolean
        Dim PreviousGrToggle As Boolean
        If c1Chart1.Legend.Visible Then
            c1Chart1.Legend.Visible = False
            PreviousGrToggle = True
        Else
            PreviousGrToggle = False
        End If
        If c1Chart1.Header.Visible Then
            c1Chart1.Header.Visible = False
            PreviousGr = True
        Else
            PreviousGr = False
        End If
        ChartSpeichern()
        If PreviousGrToggle Then
            c1Chart1.Legend.Visible = True
        End If
        If PreviousGr Then
            c1Chart1.Header.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Uses the same hide-and-restore pattern as the save handler, so the clipboard copy leaves out
    ''' the legend and header.
    ''' </summary>
    Private Sub BildKopierenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim PreviousGr As Boolean
        Dim PreviousGrToggle As Boolean
        If c1Chart1.Legend.Visible Then
            c1Chart1.Legend.Visible = False
            PreviousGrToggle = True
        Else
            PreviousGrToggle = False
        End If
        If c1Chart1.Header.Visible Then
            c1Chart1.Header.Visible = False
            PreviousGr = True
        Else
            PreviousGr = False
        End If
        ChartClipboard()
        If PreviousGrToggle Then
            c1Chart1.Legend.Visible = True
        End If
        If PreviousGr Then
            c1Chart1.Header.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Uses the same hide-and-restore pattern, so the printout leaves out the legend and header.
    ''' </summary>
    Private Sub BildDruckenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim PreviousGr As Boolean
        Dim PreviousGrToggle As Boolean
        If c1Chart1.Legend.Visible Then
            c1Chart1.Legend.Visible = False
            PreviousGrToggle = True
        Else
            PreviousGrToggle = False
        End If
        If c1Chart1.Header.Visible Then
            c1Chart1.Header.Visible = False
            PreviousGr = True
        Else
            PreviousGr = False
        End If
        ChartDrucken()
        If PreviousGrToggle Then
            c1Chart1.Legend.Visible = True
        End If
        If PreviousGr Then
            c1Chart1.Header.Visible = True
        End If
    End Sub

    Private Sub EndeToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Disposing the form closes it.
        Me.Dispose()
    End Sub

    Private Sub txtrein_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Values above ZyklusMaxLaenge are clamped to it before the slider is updated.
        If CDbl(txtrein.Value) > ZyklusMaxLaenge Then
            txtrein.Text = ZyklusMaxLaenge.ToString
        End If
        If CDbl(txtrein.Value) < 1 Then
            txtrein.Text = "Wählen sie die Anzahl der Durchflussmischungen"
        End If
        ' Raising Maximum first keeps the later Value assignment within range. For example, if
        ' Maximum is 50 and the entry is 60, Maximum becomes 60 and then Value becomes 60.
        If tbrein.Maximum < CDbl(txtrein.Value) Then
            tbrein.Maximum = CInt(CDbl(txtrein.Value))
        End If
        tbrein.Value = CInt(CDbl(txtrein.Value))
        tbrein.Refresh()
    End Sub
    Private Sub txtbpein_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Grows the slider's Maximum when the typed value exceeds it, so the value can always be
        ' shown.
        If tbbpein.Maximum < CDbl(txtbpein.Value) Then
            tbbpein.Maximum = CInt(CDbl(txtbpein.Value))
        End If
        tbbpein.Value = CInt(CDbl(txtbpein.Value))
        tbbpein.Refresh()
    End Sub
    Private Sub EvR_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Values of 0.01 or less reset the control to 0.01 and leave ER unchanged. For example,
        ' entering 0.005 shows 0.01 while ER keeps its earlier value.
        If CSng(EvR.Value) <= 0.01 Then
            EvR.Value = 0.01F
        Else
            ER = CSng(EvR.Value)
        End If
    End Sub
    Private Sub SvR_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Same rule as EvR: entries of 0.01 or less reset the control and leave SR unchanged.
        If CSng(SvR.Value) <= 0.01 Then
            SvR.Value = 0.01F
        Else
            SR = CSng(SvR.Value)
        End If
    End Sub
    Private Sub fgProbL_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
        ' The total is recomputed after every cell edit, so the label follows the grid.
        SummeausgebenL()
    End Sub
    Public Sub SummeausgebenL()
        Dim Summe As Single
        Dim x As Integer
        Dim y As Integer
        Summe = 0
        ' Sums column 1 from row 1 to row numWBZLieferant; row 0 is not included. If
        ' numWBZLieferant is 0 or less, the loop does not run and the label shows "0.00".
        y = numWBZLieferant
        For x = 1 To y
            Summe += CSng(fgProbL.Item(x, 1))
        Next
        ' The total is shown with two decimals, so 3.456 appears as "3.46".
        lblSummefgL.Text = Format(Summe, "0.00")
    End Sub
End Class
End Namespace
