' Prints the AddFlow2 diagram through a PrnFlow printer, saves it as an image file in a format
' picked in a save dialog, and routes diagram menu clicks to the print, save and clipboard
' routines. Saving exports a metafile from the diagram, then turns the dialog's filter index into
' an ImageFormat before writing.
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Imaging

Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow

Namespace PMT
Partial Public Class ExportForm
    Inherits System.Windows.Forms.Form

    Public Sub afChartDrucken()

        Dim prn As New Lassalle.PrnFlow.PrnFlow
        prn.FitToPage = True
        Dim pageSize As SizeF = getSize()
        ' Page setup is called before Print so its settings are in place when the diagram is
        ' printed.
        prn.PageSetup()

        prn.Print(AddFlow2)
        AddFlow2.Invalidate()

    End Sub
    Public Sub afsaveImageAs()

        Dim objAusgabe As SaveFileDialog

        objAusgabe = New SaveFileDialog

        With objAusgabe
            .Filter =
             "Bitmap (*.bmp)|*.bmp|GIF (*.gif)|*.gif|PNG (*.png)|*.png|TIFF (*.tif)|*.tif|Jpeg (*.jpg)|*.jpg"
            .DefaultExt = ""
            .FileName = "Chart"
            .OverwritePrompt = True
            .CheckPathExists = True
            .RestoreDirectory = False
            .ValidateNames = True
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' A hidden diagram writes nothing, even after the dialog returned OK.
                If AddFlow2.Visible Then
                    Dim myImage As Image
                    Dim imgFormat As ImageFormat
                    myImage = AddFlow2.ExportMetafile(False, True, True)

                    ' FilterIndex is 1-based and follows the order of the Filter string, so
                    ' picking "PNG (*.png)" gives 3 and ImageFormat.Png.
                    imgFormat = GetImageFormat(.FilterIndex)
                    myImage.Save(.FileName, imgFormat)
                    myImage.Dispose()
                End If
            End If

        End With

    End Sub

    ''' <summary>
    ''' Width is the level count and height the slot count, so 4 levels and 12 slots give 4x12; any
    ''' exception yields Size.Empty.
    ''' </summary>
    Public Function getSize() As Size
        getSize = Size.Empty
        Try
            getSize.Width = Geometry.UiDefaults.LevelCount
            getSize.Height = Geometry.UiDefaults.SlotCount
        Catch ex As Exception
            getSize = Size.Empty
        End Try

    End Function

    ''' <summary>
    ''' Any index outside 1 to 5 falls back to PNG.
    ''' </summary>
    Private Function GetImageFormat(filterIndex As Integer) As System.Drawing.Imaging.ImageFormat
        Select Case filterIndex
            Case 1
                GetImageFormat = ImageFormat.Bmp
            Case 2
                GetImageFormat = ImageFormat.Gif
            Case 3
                GetImageFormat = ImageFormat.Png
            Case 4
                GetImageFormat = ImageFormat.Tiff
            Case 5
                GetImageFormat = ImageFormat.Jpeg
            Case Else
                GetImageFormat = ImageFormat.Png
        End Select
    End Function

    ''' <summary>
    ''' The save menu item calls afChartSpeichern, not afsaveImageAs.
    ''' </summary>
    Private Sub OnSaveDiagramImageClick(sender As Object, e As EventArgs) Handles AddflowSpeichernImWMFFormatToolStripMenuItem.Click
        afChartSpeichern()
    End Sub

    Private Sub OnCopyDiagramImageClick(sender As Object, e As EventArgs) Handles AddflowKopierenToolStripMenuItem.Click
        afChartClipboard()
    End Sub

    Private Sub OnPrintDiagramImageClick(sender As Object, e As EventArgs) Handles AddflowDruckenToolStripMenuItem.Click
        afChartDrucken()
    End Sub

    Private Sub OnHelpClick(sender As Object, e As EventArgs)
        HilfeAufrufen()
    End Sub

End Class

End Namespace
