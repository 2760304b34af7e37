' Sets up the localized menu captions for this form, adds an enlarged help entry to the main menu
' and a save-image entry to the image context menu, and sends the chart-image menu commands to
' their save, copy and print routines. Saving an image asks for a file first. It writes only while
' the AddFlow diagram is visible, and the dialog's filter choice picks the format. Keystrokes on
' the diagram step the zoom by a factor of 1.1, fit the whole diagram, or reset to 100 percent.
Imports PMT.clsPMTx
Imports C1.Win.C1FlexGrid
Imports System.Collections.Concurrent
Imports Lassalle.Flow


Namespace PMT
Partial Public Class Talteno
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' VB array bounds are inclusive, so this holds 31 by 31 elements.
    ''' </summary>
    Private Coefficients(30, 30) As Single
    Private InverseMatrix(30, 1) As Single

    Public Sub New()
        InitializeComponent()
        Try
            Dim helpItem As New ToolStripMenuItem
            With helpItem
                .Text = ""
                ' The new font keeps the current name, style and unit and is two units larger.
                .Font = New Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                AddHandler helpItem.Click, AddressOf HilfeAufrufen
            End With
            ' Inserting at Count minus 1 places the help entry just before the last menu item, so
            ' with four items it lands at index 3. Any exception here is swallowed, and
            ' construction continues.
            Dim itemCount As Integer = MenuStrip1.Items.Count
            MenuStrip1.Items.Insert(itemCount - 1, helpItem)
        Catch ex As Exception
        End Try
        Me.Text = Localization.SharedState.FormTitle
        EndeToolStripMenuItem.Text = Localization.SharedState.ExitText
        DateiToolStripMenuItem.Text = Localization.SharedState.FileText
        ÖffnenToolStripMenuItem.Text = Localization.SharedState.FileFilter
        SpeichernToolStripMenuItem.Text = Localization.SharedState.XmlFilter
        lblAnzahlProdukte.Text = Localization.SharedState.ProductCountText & ""
        GozintographToolStripMenuItem.Text = Localization.SharedState.GozintographText
        KopierenToolStripMenuItem.Text = Localization.SharedState.CopyText
        TeXFormatInsClipboardToolStripMenuItem.Text = Localization.SharedState.TexClipboardText
        ExcelDateiSpeichernToolStripMenuItem.Text = Localization.SharedState.ExcelSaveText
        DruckenToolStripMenuItem.Text = Localization.SharedState.PrintText
        BildDruckenToolStripMenuItem.Text = Localization.SharedState.PrintImageText
        BildSpeichernImWMFFormatToolStripMenuItem.Text = Localization.SharedState.SaveImageText & ""
        BildKopierenToolStripMenuItem.Text = Localization.SharedState.CopyImageText
        Dim saveImageItem As New ToolStripMenuItem
        ' Index 0 puts the save entry at the top of the context menu.
        ImageContextMenu.Items.Insert(0, saveImageItem)
        saveImageItem.Text = Localization.SharedState.SaveImageText & ""
        saveImageItem.MergeIndex = 0
        AddHandler saveImageItem.Click, AddressOf OnSaveImageAsClicked
    End Sub

    Private Sub SelectProductCountLabel(sender As Object, e As EventArgs)
        Try
            lblAnzahlProdukte.Select()
        Catch ex As Exception
        End Try
    End Sub


#Region "Context Menu - Chart"

    Sub saveImageAs()
        Dim dialog As New SaveFileDialog
        With dialog
            .Filter = " PNG Files (*.png)|*.png|JPEG Files (*.jpg)|*.jpg|TIFF Files (*.tif)|*.tif|BMP Files (*.bmp)|*.bmp"
            .DefaultExt = "png"
            .FileName = ""
            .OverwritePrompt = True
            .CheckPathExists = True
            .RestoreDirectory = False
            .ValidateNames = True
        End With
        ' If the diagram is hidden, confirming the dialog writes nothing.
        If dialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If AddFlow1.Visible Then
                Dim img = AddFlow1.ExportMetafile(False, True, True)
                ' FilterIndex is 1-based and follows the filter order, so 1 is PNG, 2 JPEG, 3 TIFF
                ' and 4 BMP.
                Dim imgFormat = GetImageFormatByIndex(dialog.FilterIndex)
                img.Save(dialog.FileName, imgFormat)
                ' The exported image is released once it has been written.
                img.Dispose()
            End If
        End If
    End Sub

    Private Sub OnSaveImageClick(sender As System.Object, e As System.EventArgs) Handles BildSpeichernImWMFFormatToolStripMenuItem.Click
        ChartSpeichern()
    End Sub

    Private Sub OnCopyImageClick(sender As System.Object, e As System.EventArgs) Handles BildKopierenToolStripMenuItem.Click
        ChartClipboard()
    End Sub

    Private Sub OnPrintImageClick(sender As System.Object, e As System.EventArgs) Handles BildDruckenToolStripMenuItem.Click
        ChartDrucken()
    End Sub

#End Region

#Region "KeyPress"

    Private Sub OnAddFlow1KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles AddFlow1.KeyDown
        ' KeyData includes modifier flags, so Shift+A or Ctrl+A does not match Keys.A.
        Dim pressedKey As Keys = e.KeyData
        Select Case pressedKey
            Case Keys.A
                With AddFlow1
                    ' Each press multiplies the zoom by 1.1, so two presses from 1 give about
                    ' 1.21. B divides by 1.1 and steps back the same way.
                    .Zoom = CSng(.Zoom * 1.1)
                    .Refresh()
                End With
            Case Keys.B
                With AddFlow1
                    .Zoom = CSng(.Zoom / 1.1)
                    .Refresh()
                End With
            Case Keys.N
                ' A rectangle from the origin to the diagram's extent makes the whole diagram fit
                ' the view.
                Dim fenster As New RectangleF(New PointF(0, 0), AddFlow1.Extent)
                AddFlow1.ZoomRectangle(fenster)
            Case Keys.L
                With AddFlow1
                    .Zoom = 1
                    .Refresh()
                    ' Focus goes back to the diagram so that later keystrokes still reach this
                    ' handler.
                    .Focus()
                End With
        End Select
    End Sub

#End Region


End Class
End Namespace
