' Drives the form's File menu and re-lays out two grids when the sizer splitter moves. Opening
' loads the chosen XML file and records its path in the shared UiDefaults and the window title. It
' then prepares data and clears the chart series. Saving copies SeriesCount into
' UiDefaults.MaxIndex before writing, and stops if the dialog is cancelled.
Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart

Namespace PMT
Partial Public Class DISPOSTF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Zero yields an empty caption and any other value is formatted generally, so 5 gives "5".
    ''' </summary>
    Private Function BuildCaption(ByVal value As Integer) As String
        Dim caption As String
        If value <> 0 Then
            caption = Format(value, "")
        Else
            caption = ""
        End If
        Return caption
    End Function

    Private Sub ResizeGridColumns(sender As Object, e As C1.Win.C1Sizer.C1SizerEventArgs) Handles C1Sizer1.SplitterMoved
        Dim i As Integer

        With Me.Flex2
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            i = .Cols.Count - 1
            For j As Integer = 1 To i
                .Cols(j).TextAlign = TextAlignEnum.CenterCenter
                .Cols(j).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
            i = .Cols.Count - 1
            For j As Integer = 1 To i
                ' Every data column gets an equal share of the width left after column 0; for a
                ' 500-wide grid with a 100-wide column 0 and 6 columns, that is (500-100)/4 = 100.
                .Cols(j).Width = (.Width - .Cols(0).Width) / (.Cols.Count - 2)
            Next
        End With

        With Me.FlexErgebnis
            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.LeftCenter
            i = .Cols.Count - 1
            For j As Integer = 1 To i
                .Cols(j).TextAlign = TextAlignEnum.CenterCenter
                .Cols(j).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
        End With

        FitColumnWidths(Nothing, Nothing)
        bild3(0, 0)
    End Sub

    Private Sub OnOpenClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OeffnenMenuItem.Click
        Dim FileName As String
        With Me.OpenFileDialog1
            .DefaultExt = ""
            .Filter = "xml |*.xml"
            .Title = Localization.SharedState.FileFilter
            ' The dialog starts on the last opened or saved file, or blank if there is none.
            If _filePath = "" Then
                .FileName = ""
            Else
                .FileName = _filePath
            End If
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                FileName = .FileName
                _filePath = FileName
                OpenXMLFile(FileName)
                Geometry.UiDefaults.CurrentFilePath = _filePath
                Me.Text = Geometry.UiDefaults.TitleText & "" & Geometry.UiDefaults.CurrentFilePath
            End If
        End With

        ' This runs and the series are cleared even when the dialog is cancelled.
        DatenVorbereiten()

        CType(Me.FlexChart1, C1.Win.Chart.FlexChart).Series.Clear()
    End Sub

    Private Sub OnSaveClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeichernMenuItem.Click
        Dim FileName As String
        With Me.SaveFileDialog1
            .DefaultExt = ""
            .Filter = "xml |*.xml"
            .Title = Localization.SharedState.XmlFilter
            If _filePath = "" Then
                .FileName = ""
            Else
                .FileName = _filePath
            End If
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                FileName = .FileName
            Else
                Return
            End If
        End With

        ' MaxIndex is set before the write, so it holds the series count current at save time.
        Geometry.UiDefaults.MaxIndex = SeriesCount
        SaveXMLFile(FileName)
    End Sub
End Class
End Namespace
