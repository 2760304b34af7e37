' Prints the station layout as a grid of page tiles and sets up the main form when it loads.
' DrawStationPage handles one PrintPage call at a time. It measures the layout's bounding box and
' works out how many printable-area steps the box spans across and down. It then shifts the
' drawing so the current tile falls inside the margins, redraws every station and buffer link, and
' paints the margins white. The handler treats _needsRefresh as the 1-based column and _clickCount
' as the 1-based row, and advances them after each page, so a print run walks the tiles row by
' row.
Imports System.Drawing.Printing

Namespace PMT
Partial Public Class frmMain
    Inherits Form

#Region "Print"

    ''' <summary>
    ''' Every page redraws the whole layout; only the translation and the white masks decide which
    ''' part stays visible.
    ''' </summary>
    Private Sub DrawStationPage(sender As Object, e As PrintPageEventArgs)
        ' The bounds start at opposite extremes so the first station sets them. With no stations
        ' they stay inverted, both spans come out negative, and counters of 1 already end the run
        ' on the first page.
        Dim maxX As Int32 = -1000000
        Dim minY As Int32 = 1000000
        Dim minX As Int32 = 1000000
        Dim maxY As Int32 = -1000000
        Dim X0, Y0 As Int32
        Dim X1, Y1 As Int32
        Dim stepX, stepY As Int32
        Dim pagesX, pagesY As Int32

        For Each _currentStation In Me.Stations
            If GetStationPosition(_currentStation).X < minX Then minX = GetStationPosition(_currentStation).X
            ' Predecessor buffers are drawn 64+32 units left of their station, so the left bound
            ' must reach that far.
            If GetBufferCount(_currentStation.PredecessorBuffers) > 0 AndAlso GetStationPosition(_currentStation).X - 64 - 32 < minX Then minX = GetStationPosition(_currentStation).X - 64 - 32
            If GetStationPosition(_currentStation).X > maxX Then maxX = GetStationPosition(_currentStation).X
            If GetStationPosition(_currentStation).Y < minY Then minY = GetStationPosition(_currentStation).Y
            If GetStationPosition(_currentStation).Y > maxY Then maxY = GetStationPosition(_currentStation).Y
        Next

        ' The bounds come from station positions and the left edge of predecessor buffers, and this
        ' 20-unit pad is the only room added around them.
        minX = minX - 20
        minY = minY - 20
        maxX = maxX + 20
        maxY = maxY + 20

        ' In landscape the code reads the printable area's height and top as the horizontal extent
        ' and origin, treating the area as given in portrait orientation.
        If IsLandscape(GetDefaultPageSettings(GetPrintDocument(Me))) Then
            stepX = CInt(GetPrintableArea(GetDefaultPageSettings(GetPrintDocument(Me))).Height - GetMarginLeft(GetMargins(GetDefaultPageSettings(GetPrintDocument(Me)))) - GetMarginRight(GetMargins(GetDefaultPageSettings(GetPrintDocument(Me)))))
            stepY = CInt(GetPrintableArea(GetDefaultPageSettings(GetPrintDocument(Me))).Width - GetMarginTop(GetMargins(GetDefaultPageSettings(GetPrintDocument(Me)))) - GetMarginBottom(GetMargins(GetDefaultPageSettings(GetPrintDocument(Me)))))
            X0 = CInt(GetPrintableArea(GetDefaultPageSettings(GetPrintDocument(Me))).Top + GetMarginLeft(GetMargins(GetDefaultPageSettings(GetPrintDocument(Me)))))
            Y0 = CInt(GetPrintableArea(GetDefaultPageSettings(GetPrintDocument(Me))).Left + GetMarginTop(GetMargins(GetDefaultPageSettings(GetPrintDocument(Me)))))
            X1 = CInt(GetPrintableArea(GetDefaultPageSettings(GetPrintDocument(Me))).Bottom - GetMarginRight(GetMargins(GetDefaultPageSettings(GetPrintDocument(Me)))))
            Y1 = CInt(GetPrintableArea(GetDefaultPageSettings(GetPrintDocument(Me))).Right - GetMarginBottom(GetMargins(GetDefaultPageSettings(GetPrintDocument(Me)))))
        Else
            stepX = CInt(GetPrintableArea(GetDefaultPageSettings(GetPrintDocument(Me))).Width - GetMarginLeft(GetMargins(GetDefaultPageSettings(GetPrintDocument(Me)))) - GetMarginRight(GetMargins(GetDefaultPageSettings(GetPrintDocument(Me)))))
            stepY = CInt(GetPrintableArea(GetDefaultPageSettings(GetPrintDocument(Me))).Height - GetMarginTop(GetMargins(GetDefaultPageSettings(GetPrintDocument(Me)))) - GetMarginBottom(GetMargins(GetDefaultPageSettings(GetPrintDocument(Me)))))
            X0 = CInt(GetPrintableArea(GetDefaultPageSettings(GetPrintDocument(Me))).Left + GetMarginLeft(GetMargins(GetDefaultPageSettings(GetPrintDocument(Me)))))
            Y0 = CInt(GetPrintableArea(GetDefaultPageSettings(GetPrintDocument(Me))).Top + GetMarginTop(GetMargins(GetDefaultPageSettings(GetPrintDocument(Me)))))
            X1 = CInt(GetPrintableArea(GetDefaultPageSettings(GetPrintDocument(Me))).Right - GetMarginRight(GetMargins(GetDefaultPageSettings(GetPrintDocument(Me)))))
            Y1 = CInt(GetPrintableArea(GetDefaultPageSettings(GetPrintDocument(Me))).Bottom - GetMarginBottom(GetMargins(GetDefaultPageSettings(GetPrintDocument(Me)))))
        End If

        ' "/" divides as floating point, so Ceiling counts a partial tile: a span of 936 with a
        ' step of 650 gives 1.44, so 2 pages across.
        pagesX = CInt(Math.Ceiling((maxX - minX) / stepX))
        pagesY = CInt(Math.Ceiling((maxY - minY) / stepY))

        ' -minX moves the padded left edge to 0, the column term skips earlier tiles, and X0 moves
        ' the result inside the margin. Column 2 with minX 84, stepX 650 and X0 100 shifts by
        ' -84-650+100 = -634.
        ApplyTranslateTransform(GetGraphics(e), -minX - (_needsRefresh - 1) * stepX + X0, -minY - (_clickCount - 1) * stepY + Y0)

        For Each _currentStation In Me.Stations
            ' These hold the vertical band covered by the station's predecessor buffers, starting
            ' from a default band. They decide whether a vertical collector line is drawn.
            Dim topOffset As Int32 = RoundToShort(16)
            Dim bottomOffset As Int32 = topOffset + 16

            For Each _currentBuffer In _currentStation.PredecessorBuffers
                ' Each buffer sits at its own vertical offset. A short stub runs at its mid-height
                ' (+8) from x-32 to a collector at x-16.
                DrawPlatform(New Point(GetStationPosition(_currentStation).X - 64 - 32, GetStationPosition(_currentStation).Y + GetBufferVerticalOffset(_currentBuffer)), GetBufferSpaces(_currentBuffer), GetGraphics(e), False)
                DrawLineSegment(GetGraphics(e), _linePen, GetStationPosition(_currentStation).X - 32, GetStationPosition(_currentStation).Y + GetBufferVerticalOffset(_currentBuffer) + RoundToShort(8), GetStationPosition(_currentStation).X - RoundToShort(16), GetStationPosition(_currentStation).Y + GetBufferVerticalOffset(_currentBuffer) + RoundToShort(8))
                If GetBufferVerticalOffset(_currentBuffer) < topOffset Then topOffset = GetBufferVerticalOffset(_currentBuffer)
                If GetBufferVerticalOffset(_currentBuffer) + 16 > bottomOffset Then bottomOffset = GetBufferVerticalOffset(_currentBuffer) + 16
            Next

            ' Stations with buffers get a link from the collector into the station at y+24. The
            ' vertical collector is drawn only when some buffer moved the band off its default.
            If GetBufferCount(_currentStation.PredecessorBuffers) > 0 Then
                DrawLineSegment(GetGraphics(e), _linePen, GetStationPosition(_currentStation).X - RoundToShort(16), GetStationPosition(_currentStation).Y + RoundToShort(24), GetStationPosition(_currentStation).X, GetStationPosition(_currentStation).Y + RoundToShort(24))
                If topOffset <> RoundToShort(16) Or bottomOffset <> RoundToShort(16) + 16 Then
                    DrawLineSegment(GetGraphics(e), _linePen, GetStationPosition(_currentStation).X - RoundToShort(16), GetStationPosition(_currentStation).Y + topOffset, GetStationPosition(_currentStation).X - RoundToShort(16), GetStationPosition(_currentStation).Y + bottomOffset)
                End If
            End If

            For Each _currentBuffer In _currentStation.SuccessorBuffers
                ' The line runs from just past the station body (x+80+1) to the spot where a
                ' buffer with this offset is drawn left of the successor station.
                DrawLineSegment(GetGraphics(e), _linePen, GetStationPosition(_currentStation).X + 80 + 1, GetStationPosition(_currentStation).Y + RoundToShort(24), GetStationPosition(GetSuccessorStation(_currentBuffer)).X - 64 - 32, GetStationPosition(GetSuccessorStation(_currentBuffer)).Y + GetBufferVerticalOffset(_currentBuffer) + RoundToShort(8))
            Next

            DrawStation(GetStationPosition(_currentStation), GetStationName(_currentStation), GetModifiedServiceRate(_currentStation), GetModifiedCoefficientOfVariation(_currentStation), GetAvailability(_currentStation), GetDefectQuota(_currentStation), GetIsControlStation(_currentStation), GetGraphics(e), False)
        Next

        ' Columns advance first, and a new row resets the column to 1. With 2×2 tiles the order is
        ' (1,1), (2,1), (1,2), (2,2), then printing stops. The counters keep their last values
        ' after the run.
        If _needsRefresh < pagesX Then
            _needsRefresh += 1
            SetHasMorePages(e, True)
        ElseIf _clickCount < pagesY Then
            _clickCount += 1
            _needsRefresh = 1
            SetHasMorePages(e, True)
        Else
            SetHasMorePages(e, False)
        End If

        ' With the transform cleared, the masks use page coordinates. They whiten everything above
        ' Y0, left of X0, right of X1 and below Y1, hiding shapes from neighbouring tiles. Their
        ' extents of five steps reach past the page edge.
        ResetGraphicsTransform(GetGraphics(e))
        DrawFilledRectangleInt(GetGraphics(e), GetWhiteBrush(), 0, 0, 5 * stepX, Y0)
        DrawFilledRectangleInt(GetGraphics(e), GetWhiteBrush(), 0, 0, X0, 5 * stepY)
        DrawFilledRectangleInt(GetGraphics(e), GetWhiteBrush(), X1, 0, 5 * stepX, 5 * stepY)
        DrawFilledRectangleInt(GetGraphics(e), GetWhiteBrush(), 0, Y1, 5 * stepX, 5 * stepY)
    End Sub

    Private Sub HandleFormLoad2(sender As Object, e As EventArgs)
        ReleaseObject(Me)
        ' The caption text comes from a localized value looked up by number.
        Geometry.UiDefaults.Caption = GetLocalizedValue(69884)
        If Geometry.UiDefaults.StartMaximized Then
            SetWindowState(Me, FormWindowState.Maximized)
        End If
        ' These two shared formats center or right-align text and trim overflow with an ellipsis.
        SetStringAlignment(_centerFormat, StringAlignment.Center)
        SetStringTrimming(_centerFormat, StringTrimming.EllipsisCharacter)
        SetStringAlignment(_farFormat, StringAlignment.Far)
        SetStringTrimming(_farFormat, StringTrimming.EllipsisCharacter)
        Dim menuBar As MenuStrip = GetMenuStrip1(Me)
        ' A new Font keeps the menu's font name, style and unit and changes only the size to
        ' Scale10. AutoSize lets the strip grow to fit the new size.
        SetToolStripFont(menuBar, New System.Drawing.Font(CStr(GetFontName(GetToolStripFont(menuBar))), Geometry.UiDefaults.Scale10, GetFontStyle(GetToolStripFont(menuBar)), GetFontUnit(GetToolStripFont(menuBar))))
        SetToolStripAutoSize(menuBar, True)
        Dim ctrl As Control
        ' The panel's control collection holds only its direct children, so a text box inside a
        ' nested container gets no Numein handler. Each run of this method adds another
        ' subscription.
        For Each ctrl In GetControlCollection(GetStationPropertiesPanel(Me))
            If TypeOf ctrl Is TextBox Then
                SubscribeControlKeyPress(ctrl, New KeyPressEventHandler(AddressOf Numein))
            End If
        Next
    End Sub

#End Region

End Class
End Namespace
