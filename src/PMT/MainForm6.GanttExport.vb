' Exports the Gantt chart in three ways: as an SVG file, as a raster image, or as LaTeX picture
' code copied to the clipboard. The SVG and image paths first ask for a target file through a save
' dialog. They stop if the dialog is cancelled or the Gantt view control is not visible. The image
' path switches to the LaTeX generator when the toolbar flag in FlexGridHelpers is set. The LaTeX
' generator reads the per-item Start, Finish and TotalFloat arrays and scales positions by the
' last entry of BottomRightValues.
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Drawing2D
Imports C1.Win.FlexChart
Imports System.Drawing.Imaging
Namespace PMT
Partial Public Class MainForm6
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Start times per item, used from index 1 to ItemCount; the LaTeX export divides them by
    ''' BottomRightValues(ItemCount) to place bar starts.
    ''' </summary>
    Private Start() As Single

    Private Sub OnSaveGanttSvgClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim mySFD As New SaveFileDialog
        ' SaveRequested is cleared before the dialog opens, so it stays False even when the user
        ' cancels.
        SaveRequested = False
        With mySFD
            .Filter = "SVG-Dateien (*.svg)|*.svg"
            .DefaultExt = ".svg"
            .FileName = "Gantt.svg"
            .OverwritePrompt = True
            .CheckPathExists = True
            .RestoreDirectory = False
            .AddExtension = True
        End With
        ' Nothing is written when the dialog is cancelled or when the Gantt view is hidden.
        If mySFD.ShowDialog(Me) <> DialogResult.OK Then : Exit Sub : End If
        If Not GetControlVisible(ReadGanttView(Me)) Then : Exit Sub : End If
        ReadGanttView(Me)
        WriteSvgGantt(mySFD.FileName)
    End Sub

    Public Sub POMGanttSpeichern()
        POMsaveImageAs()
    End Sub

    Public Sub SaveAsLatex()

        Dim i As Integer
        Dim strDateiinhalt As String
        Dim iAnzSeg As Integer
        Dim str_ZBKopf As String
        Dim fStartPosProj As Single
        Dim MinST, iColProjLen As Integer
        Dim fStartPos, tmpform As Single
        Dim strFarbe As String
        Dim fMitte As Single
        Dim fEndePos As Single

        ' Drawing width in picture units; every horizontal position is scaled into the range 0 to
        ' 18.
        iAnzSeg = 18

        strDateiinhalt = (0.792156862745098).ToString("") & "," & (0.8823529411764706).ToString("") & "," & (1.0).ToString("") & "}" _
        & (0.7764705882352941).ToString("") & GetPreambleValue(1) _
        & "\documentclass[11pt,a4paper]{article}" & vbLf _
        & "\setlength{\textwidth}{28cm}" & vbLf _
        & "\setlength{\textheight}{19.5cm}" & vbLf _
        & "\setlength{\parindent}{4mm}" & vbLf _
        & "\begin{document}" & vbLf _
        & "\begin{minipage}{0.25\textwidth}" & vbLf _
        & "\end{minipage}" & vbLf & "\vspace{1cm}" & vbLf

        ' The picture is 18 units wide and ItemCount units tall, giving one row per item.
        str_ZBKopf = "\begin{picture}(" & iAnzSeg.ToString & "," & ItemCount.ToString & ")"
        strDateiinhalt = strDateiinhalt & vbLf & str_ZBKopf

        str_ZBKopf = ""
        strDateiinhalt = strDateiinhalt & vbLf & str_ZBKopf

        For i = 1 To ItemCount
            str_ZBKopf = (i - 1 + 0.5).ToString & "){" & CStr(Geometry.UiDefaults.LabelTexts(i)) & "}"
            strDateiinhalt = strDateiinhalt & vbLf & str_ZBKopf
        Next i

        For i = 1 To ItemCount
            ' Bar ends are proportional to the project end: with Start=5, Finish=8 and
            ' BottomRightValues(ItemCount)=10, the bar spans 9 to 14.4 units.
            fStartPos = Start(i) / BottomRightValues(ItemCount) * iAnzSeg
            tmpform = (Finish(i)) / BottomRightValues(ItemCount) * iAnzSeg

            strFarbe = ""
            Select Case i
                Case 1
                    strFarbe = ""
                Case 2
                    strFarbe = ""
                Case 3
                    strFarbe = ""
                Case 4
                    strFarbe = ""
                Case 5
                    strFarbe = ""
                Case 6
                    strFarbe = ""
                Case 7
                    strFarbe = ""
                Case 8
                    strFarbe = ""
                Case 9
                    strFarbe = ""
                Case 10
                    strFarbe = ""
                Case Else
                    strFarbe = ""
            End Select

            ' This branch overrides the colour chosen by the Select, so the final colour depends
            ' only on whether item i has nonzero total float.
            If TotalFloat(i) <> 0 Then
                strFarbe = ""
            Else
                strFarbe = ""
            End If

            str_ZBKopf = strFarbe & fStartPos.ToString & "," & (i - 0.9).ToString & tmpform.ToString & "," & i.ToString & ")"
            strDateiinhalt = strDateiinhalt & vbLf & str_ZBKopf

            ' The label is centred on the bar, for example at (9+14.4)/2 = 11.7 in the case above.
            fMitte = (tmpform + fStartPos) / 2
            str_ZBKopf = "\put(" & fMitte.ToString & "," & (i - 1 + 0.5).ToString & CStr(Geometry.UiDefaults.LabelTexts(i)) & "}"
            strDateiinhalt = strDateiinhalt & vbLf & str_ZBKopf
        Next i

        fStartPosProj = 0
        MinST = CInt(BottomRightValues(ItemCount))
        iColProjLen = 1

        ' One tick is placed per whole time unit up to the rounded project end, and iColProjLen
        ' cancels out. With MinST=6, ticks sit at 3, 6 … 18 and the first number is centred at
        ' 1.5. A MinST of zero or less skips the axis.
        For i = 1 To MinST
            fEndePos = (i * iColProjLen) / (MinST * iColProjLen) * iAnzSeg
            str_ZBKopf = fEndePos.ToString & fEndePos.ToString & "," & (ItemCount + 0.5).ToString
            strDateiinhalt = strDateiinhalt & vbLf & str_ZBKopf

            str_ZBKopf = "\put(" & ((fStartPosProj + fEndePos) / 2).ToString & "," & (-0.3).ToString & "){" & i.ToString & "}"
            strDateiinhalt = strDateiinhalt & vbLf & str_ZBKopf
            ' The previous tick is carried forward so the next number is centred between it and
            ' the new tick.
            fStartPosProj = fEndePos
        Next i

        str_ZBKopf = (iAnzSeg + 0.5).ToString
        strDateiinhalt = strDateiinhalt & vbLf & str_ZBKopf

        str_ZBKopf = "\put(" & (iAnzSeg / 2.0F).ToString & "," & (-0.75).ToString & "){"
        strDateiinhalt = strDateiinhalt & vbLf & str_ZBKopf

        str_ZBKopf = "\put(" & (ItemCount + 0.5).ToString & ",2.5){\line(1,"
        strDateiinhalt = strDateiinhalt & vbLf & str_ZBKopf

        str_ZBKopf = (-1.8).ToString & "," & ((ItemCount + 0.5) / 2).ToString & "}}"
        strDateiinhalt = strDateiinhalt & vbLf & str_ZBKopf

        str_ZBKopf = "\end{document}"
        strDateiinhalt = strDateiinhalt & vbLf & str_ZBKopf

        ' The document is not saved to disk; it replaces the clipboard text.
        Clipboard.SetText(strDateiinhalt)
    End Sub

    Public Sub POMsaveImageAs()

        Dim mySFD As SaveFileDialog
        Dim _ImgFormat As System.Drawing.Imaging.ImageFormat

        ' With the toolbar flag set, no image is saved and LaTeX code goes to the clipboard
        ' instead.
        If Helpers.FlexGridHelpers.ShowToolbar Then
            SaveAsLatex()
            Exit Sub
        End If

        mySFD = New SaveFileDialog
        With mySFD
            .Filter = ""
            .DefaultExt = ""
            .FileName = ""
            .OverwritePrompt = True
            .CheckPathExists = True
            .RestoreDirectory = False
            .AddExtension = True
        End With
        If mySFD.ShowDialog(Me) <> DialogResult.OK Then : Exit Sub : End If
        If Not GetControlVisible(ReadGanttView(Me)) Then : Exit Sub : End If

        ' The index of the chosen filter row, which SaveFileDialog counts from one, selects the
        ' image format.
        _ImgFormat = GetImageFormatByIndex(mySFD.FilterIndex)

        Dim ganttView As Object = ReadGanttView(Me)
        ' Export resolution is reset to the defaults on every save, overwriting any earlier values
        ' in UiDefaults.
        Geometry.UiDefaults.ExportDpiX = Geometry.UiDefaults.DefaultDpi
        Geometry.UiDefaults.ExportDpiY = Geometry.UiDefaults.DefaultDpiY
        SaveChartImage(ganttView, mySFD.FileName, Geometry.UiDefaults.ExportDpiX, Geometry.UiDefaults.ExportDpiY, _ImgFormat)
    End Sub
End Class
End Namespace
