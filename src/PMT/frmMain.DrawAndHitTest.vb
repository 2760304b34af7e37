' Draws station and platform glyphs onto a Graphics surface, converts points between screen and
' world coordinates using _zoomLevel and AutoScrollOffset, snaps points to a 16-unit grid and
' hit-tests stations and buffers. Drawing and hit testing share fixed geometry: a station is 80
' wide and 48 tall with a 16-high caption band and a connector half-disc on its right edge, and
' the hit tests repeat those numbers, so resizing a glyph means changing both. The station hit
' tests scan from the end of their list, so where items overlap, the one later in the list is
' returned.
Namespace PMT
Partial Public Class frmMain
  Inherits System.Windows.Forms.Form


#Region """Station Inputs for the now selected RD"""
  '

  Dim PenRedRailTrack As Pen = New Pen(Color.FromArgb(152, 148, 133))
  ''' <summary>
  ''' Pens are created once with the form and reused by every draw call; PenSelFrame draws the
  ''' corner tick of a marked station.
  ''' </summary>
  Dim PenSelFrame As Pen = New Pen(Color.FromArgb(49, 106, 197))




  '
  '
#End Region

  ''' <summary>
  ''' The body starts at Y+15 and is 33 tall, so it overlaps the caption band by one pixel and ends
  ''' at Y+48, where the outline ends. The caption polygon has its top-right corner cut by 8.
  ''' </summary>
  Private Sub DrawStation(location As Point, caption As String, valueTop As Decimal, valueBottom As Decimal, fillA As Decimal, fillB As Decimal, marked As Boolean, ByRef gr As Graphics, selected As Boolean)
    gr.FillRectangle(DarkBrush, location.X, location.Y + 16 - 1, 80, 33)
    gr.FillPolygon(_captionBrush, New PointF() {New PointF(location.X, location.Y), New PointF(location.X + 80 - 8, location.Y), New PointF(location.X + 80, location.Y + 8), New PointF(location.X + 80, location.Y + 16), New PointF(location.X, location.Y + 16)})
    gr.DrawPolygon(_basePen, New PointF() {New PointF(location.X, location.Y), New PointF(location.X + 80 - 8, location.Y), New PointF(location.X + 80, location.Y + 8), New PointF(location.X + 80, location.Y + 48), New PointF(location.X, location.Y + 48)})
    ' The tick sits just outside the cut corner, so it does not cover the caption.
    If marked Then
      gr.DrawLine(PenSelFrame, location.X + 80 - 4, location.Y + 4, location.X + 80 + 4, location.Y - 4)
      gr.DrawLine(PenSelFrame, location.X + 80, location.Y - 4, location.X + 80 + 4, location.Y - 4)
      gr.DrawLine(PenSelFrame, location.X + 80 + 4, location.Y - 4, location.X + 80 + 4, location.Y)
    End If
    ' Text is skipped when zoomed out to 0.5 or below, or when TrailEnabled is off. The two values
    ' are right-aligned in a 59-wide box right of the divider at X+16.
    If _zoomLevel > 0.5 And TrailEnabled Then
      gr.DrawString(caption, _titleFont, _errorBrush, New RectangleF(location.X + 3, location.Y + 2, 74, _titleFont.Size + 5), _centerFormat)
      gr.DrawString("", _labelFont, _subTextBrush, location.X + 3, location.Y + 18)
      gr.DrawString("", _labelFont, _subTextBrush, location.X + 3, location.Y + 32)
      gr.DrawLine(_basePen, location.X + 18 - 2, location.Y + 16, location.X + 18 - 2, location.Y + 48)
      gr.DrawString(valueTop.ToString("" & ControlState.ToString()), _captionFont, _subTextBrush, New RectangleF(location.X + 18, location.Y + 18 + 1, 59, _captionFont.Size + 5), _farFormat)
      gr.DrawString(valueBottom.ToString("" & ControlState.ToString()), _captionFont, _subTextBrush, New RectangleF(location.X + 18, location.Y + 32 + 1, 59, _captionFont.Size + 5), _farFormat)
    End If
    ' The bars are 40x8 frames below the body with a 36-wide inner fill. For example, a fill of
    ' 0.25 gives a 9-pixel bar. Bar A is drawn only below 1, bar B only above 0.
    If fillA < 1 Then
      Using framePen As New Pen(_dotBrush.Color)
        gr.DrawRectangle(framePen, location.X + 0, location.Y + 50, 40, 8)
      End Using
      gr.FillRectangle(_dotBrush, location.X + 0 + 2, location.Y + 50 + 2, CSng(36 * fillA), 4)
    End If
    If fillB > 0 Then
      Using framePen As New Pen(_highlightBrush.Color)
        gr.DrawRectangle(framePen, location.X + 40, location.Y + 50, 40, 8)
      End Using
      gr.FillRectangle(_highlightBrush, location.X + 40 + 2, location.Y + 50 + 2, CSng(36 * fillB), 4)
    End If
    ' Angles run clockwise from 270, so this is the right half of a disc centred on (X+80, Y+24).
    ' It is the area FindStationNear tests.
    gr.FillPie(_baseBrush, CSng(location.X + 80 - 8.0), location.Y + 16, 16, 16, 270, 180)
    ' The 9x9 selection handle is centred on the top-left corner.
    If selected Then
      gr.FillRectangle(_bufferBrush, location.X - 4, location.Y - 4, 9, 9)
      gr.DrawRectangle(_accentPen, location.X - 4, location.Y - 4, 9, 9)
    End If
  End Sub

  ''' <summary>
  ''' A platform is a 64x16 box whose number is right-aligned after a divider at X+16.
  ''' </summary>
  Private Sub DrawPlatform(location As Point, number As Integer, ByRef gr As Graphics, selected As Boolean)
    gr.FillRectangle(LightBrush, location.X, location.Y, 64, 16)
    gr.DrawRectangle(PenRedRailTrack, location.X, location.Y, 64, 16)
    If _zoomLevel > 0.5 And TrailEnabled Then
      gr.DrawString("", _nameFont, _disabledBrush, location.X + 3, location.Y + 2)
      gr.DrawLine(_basePen, location.X + 18 - 2, location.Y, location.X + 18 - 2, location.Y + 16)
      gr.DrawString(number.ToString(), _nameFont, _disabledBrush, New RectangleF(location.X + 18, location.Y + 2, 43, _nameFont.Size + 5), _farFormat)
    End If
    If selected Then
      gr.FillRectangle(_bufferBrush, location.X - 4, location.Y - 4, 9, 9)
      gr.DrawRectangle(_accentPen, location.X - 4, location.Y - 4, 9, 9)
    End If
  End Sub

  Private Function ToWorldPoint(screenPoint As Point) As Point
    Dim result As Point
    ' This is the inverse of ToScreenPoint. With zoom 2 and offset (10,0), screen (100,50) gives
    ' world (40,25), and (40+10)*2 maps it back to 100. CInt rounding can shift a round trip by
    ' one unit.
    result.X = CInt(screenPoint.X / _zoomLevel - AutoScrollOffset.X)
    result.Y = CInt(screenPoint.Y / _zoomLevel - AutoScrollOffset.Y)
    Return result
  End Function

  Private Function ToScreenPoint(worldPoint As Point) As Point
    Dim result As Point
    result.X = CInt((worldPoint.X + AutoScrollOffset.X) * _zoomLevel)
    result.Y = CInt((worldPoint.Y + AutoScrollOffset.Y) * _zoomLevel)
    Return result
  End Function

  Private Function SnapToGrid(pt As Point) As Point
    Dim result As Point
    result = pt
    ' Adding 16000, a multiple of 16, keeps Mod non-negative for inputs above -16000. A coordinate
    ' snaps only within 5 of a grid line. With X=35, remainder 3 gives 32. With X=45, remainder 13
    ' gives 48. With X=40, remainder 8 leaves it unchanged.
    pt.Offset(16000, 16000)
    If pt.X Mod 16 < 6 Then
      result.Offset(-pt.X Mod 16, 0)
    ElseIf pt.X Mod 16 > 10 Then
      result.Offset(16 - pt.X Mod 16, 0)
    End If
    If pt.Y Mod 16 < 6 Then
      result.Offset(0, -pt.Y Mod 16)
    ElseIf pt.Y Mod 16 > 10 Then
      result.Offset(0, 16 - pt.Y Mod 16)
    End If
    Return result
  End Function

  ''' <summary>
  ''' An empty list yields a zero rectangle at the origin. A single point gives zero width and
  ''' height.
  ''' </summary>
  Private Function GetBounds(ByRef points As List(Of Point)) As Rectangle
    Dim minX, maxX, minY, maxY As Integer
    If points.Count > 0 Then
      minX = points(0).X
      maxX = points(0).X
      minY = points(0).Y
      maxY = points(0).Y
    End If
    For Each pt As Point In points
      If pt.X < minX Then
        minX = pt.X
      End If
      If pt.X > maxX Then
        maxX = pt.X
      End If
      If pt.Y < minY Then
        minY = pt.Y
      End If
      If pt.Y > maxY Then
        maxY = pt.Y
      End If
    Next
    Return New Rectangle(minX, minY, maxX - minX, maxY - minY)
  End Function

  Private Function FindStationAt(pt As Point) As Station
    For index As Integer = Stations.Count - 1 To 0 Step -1
      ' Strict comparisons exclude the box edges.
      If Stations(index).Position.X > pt.X - 80 And Stations(index).Position.X < pt.X And Stations(index).Position.Y > pt.Y - 48 And Stations(index).Position.Y < pt.Y Then
        Return Stations(index)
      End If
    Next
    Return Nothing
  End Function

  Private Function FindBufferAt(pt As Point) As Buffer
    For index As Integer = Buffers.Count - 1 To 0 Step -1
      ' The buffer box is 64x16, ends 32 left of its successor station and is shifted down by
      ' VerticalOffset. With a station at (200,100) and offset 20, X must be within (104,168) and
      ' Y within (120,136).
      If pt.X > Buffers(index).SuccessorStation.Position.X - 64 - 32 And pt.X < Buffers(index).SuccessorStation.Position.X - 32 And pt.Y > Buffers(index).SuccessorStation.Position.Y + Buffers(index).VerticalOffset And pt.Y < Buffers(index).SuccessorStation.Position.Y + Buffers(index).VerticalOffset + 16 Then
        Return Buffers(index)
      End If
    Next
    Return Nothing
  End Function

  Private Function FindStationNear(pt As Point) As Station
    For index As Integer = Stations.Count - 1 To 0 Step -1
      ' X+80 is included here, while FindStationAt excludes it.
      If pt.X >= Stations(index).Position.X + 80 And pt.X < Stations(index).Position.X + 80 + CShort(8.0) And pt.Y > Stations(index).Position.Y + CShort(16.0) And pt.Y < Stations(index).Position.Y + CShort(16.0) + 16 Then
        Return Stations(index)
      End If
    Next
    Return Nothing
  End Function

  Private Function StationsInRect(left As Integer, top As Integer, right As Integer, bottom As Integer) As List(Of Station)
    Dim result As New List(Of Station)
    For Each _currentStation In Stations
      ' This is an overlap test, so a station partly inside the rectangle is included. The list is
      ' empty when nothing overlaps.
      If _currentStation.Position.X + 80 > left And _currentStation.Position.Y + 48 > top And _currentStation.Position.X < right And _currentStation.Position.Y < bottom Then
        result.Add(_currentStation)
      End If
    Next
    Return result
  End Function

End Class

End Namespace
