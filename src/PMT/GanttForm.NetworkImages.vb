' Exports the form's grids and charts: it copies a right-clicked grid as TeX, saves the chart
' image, prints the chart with a preview, and writes the network diagram to a file that is then
' opened. Clipboard copying is handed on to setClipBoard. Each save path shows a SaveFileDialog
' whose texts come from GetResourceObject. A file is written only when the user confirms and
' afChart is visible. Chart images come from afChart.ExportMetafile and are disposed after use.
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports Lassalle.PrnFlow
Imports System.Management

Namespace PMT
Partial Public Class GanttForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Zeilen- und Spaltenzahl der Liste übergeben, zu der das Kontextmenü gehört
    ''' </summary>
    Private Sub OnTexCopyClick(sender As Object, e As EventArgs)

        Dim rowCount As Integer
        Dim colCount As Integer

        ' If the source control matches none of the three names, rowCount and colCount stay 0 and
        ' CopyGridAsTex is still called with 0 and 0.
        If ContextMenuStrip1.SourceControl.Name = CStr(GetResourceObject(32454)) Then
            rowCount = List2.Rows.Count
            colCount = List2.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = CStr(GetResourceObject(1318)) Then
            rowCount = Glsys.Rows.Count
            colCount = Glsys.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = CStr(GetResourceObject(4756)) Then
            rowCount = Ergeb.Rows.Count
            colCount = Ergeb.Cols.Count
        End If

        ' CType needs the control the menu was opened on to be a C1FlexGrid; any other control
        ' makes it throw InvalidCastException.
        CopyGridAsTex(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rowCount, colCount)

    End Sub

    ''' <summary>
    ''' Chart als Png speichern
    ''' </summary>
    Public Sub afChartSpeichern()

        ' Saving uses the dialog and format mapping of afsaveImageAs, so the filter entry the user
        ' picks decides the file type.
        afsaveImageAs()

    End Sub

    ''' <summary>
    ''' Chart ins clipboard
    ''' </summary>
    Public Sub afChartClipboard()

        Call setClipBoard()

    End Sub

    Public Function getSize() As System.Drawing.Size

        ' the size occupied by flows in pixels
        Dim ret As New Size
        Try
            ' Width is the level count and height the slot count, so 12 levels and 40 slots give a
            ' size of 12 by 40.
            ret.Width = Geometry.UiDefaults.LevelCount
            ret.Height = Geometry.UiDefaults.SlotCount
        Catch ex As Exception
            ' Assigning Nothing to a Size structure gives Size.Empty, so a failure returns 0 by 0
            ' instead of an exception.
            ret = Nothing
        End Try
        Return ret
    End Function

    Public Function getFormat(ByVal Flag As Boolean) As System.Drawing.Imaging.ImageFormat
        If (Flag) Then 'ClipBoard
            ' Emf keeps the image as a vector metafile for the clipboard, while every other caller
            ' gets Png.
            getFormat = Imaging.ImageFormat.Emf
        Else 'any
            getFormat = Imaging.ImageFormat.Png
        End If

    End Function

    Private Function ChooseImageFormat(ByVal indx As Integer) As System.Drawing.Imaging.ImageFormat
        Select Case indx
            Case 0
                ChooseImageFormat = Imaging.ImageFormat.Jpeg
            Case 1
                ChooseImageFormat = Imaging.ImageFormat.Gif
            Case 2
                ChooseImageFormat = Imaging.ImageFormat.Bmp
            Case 3
                ChooseImageFormat = Imaging.ImageFormat.Png
            Case Else
                ChooseImageFormat = Imaging.ImageFormat.Emf
        End Select

    End Function

#Region "Chart als Grafikdrucken"

    Public Sub afChartDrucken()
        Dim prn As New Lassalle.PrnFlow.PrnFlow
        prn.FitToPage = True
        Dim chartSize As SizeF = getSize()
        prn.PageSetup()
        prn.Preview(afChart)
        prn.Print(afChart)
        ' Invalidate makes afChart repaint once preview and printing are done.
        afChart.Invalidate()
    End Sub

#End Region

#Region "Charts als Datei speichern"

    Public Sub afsaveImageAs()
        Dim sfd As New System.Windows.Forms.SaveFileDialog
        ' The filter entries must stay in the order Jpeg, Gif, Bmp, Png for ChooseImageFormat to
        ' pick the matching type.
        sfd.Filter = CStr(GetResourceObject(24948))
        sfd.Title = CStr(GetResourceObject(2622))
        sfd.FileName = CStr(GetResourceObject(2632))
        sfd.OverwritePrompt = True
        sfd.CheckPathExists = True
        sfd.RestoreDirectory = False
        sfd.ValidateNames = True
        ' Cancelling the dialog, or a hidden chart, leaves no file written.
        If (sfd.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            If afChart.Visible Then
                ' FilterIndex is one-based and is shifted to zero-based; ChooseImageFormat maps 0 to 3 to Jpeg, Gif, Bmp
                ' and Png, and any other value to Emf.
                Dim fm As Imaging.ImageFormat = ChooseImageFormat(sfd.FilterIndex - 1)
                ' The metafile is held as Object, so Save and Dispose are bound at run time.
                Dim meta As Object = Me.afChart.ExportMetafile(False, True, True)
                Try
                    meta.Save(sfd.FileName, fm)
                Finally
                    meta.Dispose()
                End Try
            End If
        End If

    End Sub

    Private Sub OnNetworkSvgSaveClick(sender As Object, e As EventArgs)
        Dim sfd As New System.Windows.Forms.SaveFileDialog
        sfd.Filter = CStr(GetResourceObject(35726))
        sfd.Title = CStr(GetResourceObject(22030))
        ' The customer number is appended to the resource text with no separator, so 4711 gives
        ' that text followed directly by 4711.
        sfd.FileName = CStr(GetResourceObject(177022)) & Localization.SharedState.CustomerNumber
        sfd.OverwritePrompt = True
        sfd.CheckPathExists = True
        sfd.RestoreDirectory = False
        sfd.ValidateNames = True
        If (sfd.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            If afChart.Visible Then
                Dim meta As Object = Me.afChart.ExportMetafile(False, True, True)
                meta.Dispose()
                Dim fm As Imaging.ImageFormat = ChooseImageFormat(sfd.FilterIndex)
                ' ExportDiagram writes the file, and Process.Start then opens it with the
                ' application the system associates with its extension.
                ExportDiagram(sfd.FileName)
                Process.Start(sfd.FileName)
            End If
        End If

    End Sub

#End Region

End Class
End Namespace
