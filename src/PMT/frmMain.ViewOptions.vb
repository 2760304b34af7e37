' View-menu handlers for the form's drawing surface: zoom entry, grid, antialiasing, brush
' transparency, captions, outline, decimal count and scrolling to the selection. Each handler
' flips or sets a form field, keeps its menu check mark in step, and most repaint SystemPictureBox
' so the new setting shows. Zoom goes through SubmitRatio, which parses the combo box text into
' _zoomLevel, keeps it in range and writes back the normalized text.
Imports System.Drawing.Drawing2D
Imports System.Text.RegularExpressions


Namespace PMT
Partial Public Class frmMain
  Inherits Form

#Region "Variables"
#End Region

  ''' <summary>
  ''' Parses the combo box text with a localized regex, takes capture group 1 as a percentage and
  ''' divides it by 100. For example, 250 gives 2.5. On no match, or on a result outside about 0.05
  ''' to 16, the previous zoom is restored with an error box. When the number fails to convert, only
  ''' a message is shown and _zoomLevel keeps its old value.
  ''' </summary>
  Private Sub SubmitRatio(ByVal a As Object, ByVal b As EventArgs)
    Dim previousZoom As Decimal
    Dim zoomMatch As Match
    ' The localized suffix is added first so the text matches the pattern even when the user typed
    ' a bare number.
    If Not ZoomComboBox.Text.Contains(CStr(GetLocalizedValue(91216))) Then
      ZoomComboBox.Text = ZoomComboBox.Text & CStr(GetLocalizedValue(91216))
    End If
    previousZoom = CDec(_zoomLevel)
    zoomMatch = New Regex(CStr(GetLocalizedValue(91222)), RegexOptions.IgnoreCase Or RegexOptions.Singleline).Match(ZoomComboBox.Text)
    If zoomMatch.Success Then
      Try
        _zoomLevel = CSng(CDec(zoomMatch.Groups(1).Value) / 100D)
      Catch ex As Exception
        MessageBox.Show(CStr(GetLocalizedValue(91238)), CStr(GetLocalizedValue(91462)), MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions), False)
      End Try
    Else
      _zoomLevel = CSng(previousZoom)
      MessageBox.Show(CStr(GetLocalizedValue(91520)), CStr(GetLocalizedValue(91628)), MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions), False)
    End If
    ' With 2000 entered, 20 is above 16.01 and is rolled back; 5 gives 0.05, which passes.
    If _zoomLevel < 0.049 Or _zoomLevel > 16.01 Then
      _zoomLevel = CSng(previousZoom)
      MessageBox.Show(CStr(GetLocalizedValue(91520)), CStr(GetLocalizedValue(91628)), MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions), False)
    End If
    VerticalScrollBar.Focus()
    ' Rewrites the text from the accepted zoom, rounded to a whole percent, so the box always
    ' shows the value in effect.
    ZoomComboBox.Text = CStr(CShort(_zoomLevel * 100)) & CStr(GetLocalizedValue(91216))
    SystemPictureBox.Refresh()
  End Sub


  ''' <summary>
  ''' Enter (character 13) in the zoom box submits the typed value.
  ''' </summary>
  Private Sub OnInputKeyPress(ByVal a As Object, ByVal b As KeyPressEventArgs)
    If b.KeyChar = Chr(13) Then SubmitRatio(a, b)
  End Sub

#Region "Filter CheckBoxes"

  ''' <summary>
  ''' Only fills in the preset text; _zoomLevel is unchanged until SubmitRatio parses it.
  ''' </summary>
  Private Sub OnZoomMenuItemClick(ByVal a As Object, ByVal b As EventArgs)
    If a Is Zoom25MenuItem Then
      ZoomComboBox.Text = CStr(GetLocalizedValue(82534))
    End If
    If a Is Zoom50MenuItem Then
      ZoomComboBox.Text = CStr(GetLocalizedValue(82566))
    End If
    If a Is Zoom75MenuItem Then
      ZoomComboBox.Text = CStr(GetLocalizedValue(82598))
    End If
    If a Is Zoom100MenuItem Then
      ZoomComboBox.Text = CStr(GetLocalizedValue(82632))
    End If
    If a Is Zoom125MenuItem Then
      ZoomComboBox.Text = CStr(GetLocalizedValue(82668))
    End If
    If a Is Zoom150MenuItem Then
      ZoomComboBox.Text = CStr(GetLocalizedValue(82704))
    End If
    If a Is Zoom200MenuItem Then
      ZoomComboBox.Text = CStr(GetLocalizedValue(82740))
    End If
    If a Is Zoom400MenuItem Then
      ZoomComboBox.Text = CStr(GetLocalizedValue(82776))
    End If
  End Sub

  Private Sub ToggleGrid(ByVal a As Object, ByVal b As EventArgs)
    GridEnabled = Not GridEnabled
    ShowGridMenuItem.Checked = GridEnabled
    SystemPictureBox.Refresh()
  End Sub

  ''' <summary>
  ''' Flips LabelsVisible and mirrors it on the menu check without repainting.
  ''' </summary>
  Private Sub ToggleSnapToGrid(ByVal a As Object, ByVal b As EventArgs)
    LabelsVisible = Not LabelsVisible
    SnapToGridMenuItem.Checked = LabelsVisible
  End Sub


#End Region

  Private Sub ToggleAntialiasing(ByVal a As Object, ByVal b As EventArgs)

    If _smoothingMode = SmoothingMode.AntiAlias Then
      _smoothingMode = SmoothingMode.None
      AntialiasingMenuItem.Checked = False
    Else
      _smoothingMode = SmoothingMode.AntiAlias
      AntialiasingMenuItem.Checked = True
    End If
    SystemPictureBox.Refresh()
  End Sub

  ''' <summary>
  ''' Toggles the brush alpha between 192 (semi-transparent, check on) and 255 (opaque, check off),
  ''' then rebuilds both brushes with that alpha.
  ''' </summary>
  Private Sub UpdateBrushes(ByVal a As Object, ByVal b As EventArgs)

    If BrushLevel <> &HC0 Then
      BrushLevel = &HC0
      GlassEffectMenuItem.Checked = True
    Else
      BrushLevel = &HFF
      GlassEffectMenuItem.Checked = False
    End If

    ' Old brushes are disposed before replacement so their GDI handles are freed.
    If DarkBrush IsNot Nothing Then DarkBrush.Dispose()
    If LightBrush IsNot Nothing Then LightBrush.Dispose()
    DarkBrush = New SolidBrush(Color.FromArgb(BrushLevel, BrushColor))
    LightBrush = New SolidBrush(Color.FromArgb(BrushLevel, BrushColor))
    SystemPictureBox.Refresh()

  End Sub

  Private Sub ResetScrollBars(ByVal a As Object, ByVal b As EventArgs)
    HorizontalScrollBar.Value = 0
    VerticalScrollBar.Value = 0
  End Sub

  Private Sub ScrollToSelection(ByVal a As Object, ByVal b As EventArgs)
    ' 200000 acts as a 'nothing found' sentinel; the loops lower it to the smallest X and Y among
    ' the selection.
    Dim p As New Point(200000, 200000)
    Select Case _selectionState
      Case frmMain.States.SelectedBuffers
        For Each _currentBuffer In _selectedBuffers
          ' Buffers are located from their successor: 96 units left of it and shifted down by the
          ' buffer's own VerticalOffset.
          p.X = Math.Min(p.X, _currentBuffer.Successor.Position.X - 32 - 64)
          p.Y = Math.Min(p.Y, _currentBuffer.Successor.Position.Y + _currentBuffer.VerticalOffset)
        Next

      Case frmMain.States.SelectedStations
        For Each _currentStation In _selectedStations
          p.X = Math.Min(p.X, _currentStation.Position.X)
          p.Y = Math.Min(p.Y, _currentStation.Position.Y)
        Next
    End Select

    ' Each axis scrolls only if the minimum lies strictly inside the scroll range, leaving 16
    ' units of margin. For example, a station at (500, 300) gives scroll values 484 and 284.
    If p.X < 200000 And p.Y < 200000 Then
      If p.X > HorizontalScrollBar.Minimum And p.X < HorizontalScrollBar.Maximum Then
        HorizontalScrollBar.Value = Math.Max(HorizontalScrollBar.Minimum, p.X - 16)
      End If
      If p.Y > VerticalScrollBar.Minimum And p.Y < VerticalScrollBar.Maximum Then
        VerticalScrollBar.Value = Math.Max(VerticalScrollBar.Minimum, p.Y - 16)
      End If
    End If
  End Sub

  Private Sub ToggleCaptions(ByVal a As Object, ByVal b As EventArgs)
    TrailEnabled = Not TrailEnabled
    ShowCaptionsMenuItem.Checked = TrailEnabled
    SystemPictureBox.Refresh()
  End Sub

  ''' <summary>
  ''' Clears all eight checks, then checks the clicked item and sets ControlState to its digit, 0 to
  ''' 7. A sender that is not one of these leaves every item unchecked and ControlState unchanged.
  ''' </summary>
  Private Sub OnDecimalsMenuItemClick(ByVal a As Object, ByVal b As EventArgs)
    Decimals0MenuItem.Checked = False
    Decimals1MenuItem.Checked = False
    Decimals2MenuItem.Checked = False
    Decimals3MenuItem.Checked = False
    Decimals4MenuItem.Checked = False
    Decimals5MenuItem.Checked = False
    Decimals6MenuItem.Checked = False
    Decimals7MenuItem.Checked = False

    If a Is Decimals0MenuItem Then
      ControlState = 0
      Decimals0MenuItem.Checked = True
    End If
    If a Is Decimals1MenuItem Then
      ControlState = 1
      Decimals1MenuItem.Checked = True
    End If
    If a Is Decimals2MenuItem Then
      ControlState = 2
      Decimals2MenuItem.Checked = True
    End If
    If a Is Decimals3MenuItem Then
      ControlState = 3
      Decimals3MenuItem.Checked = True
    End If
    If a Is Decimals4MenuItem Then
      ControlState = 4
      Decimals4MenuItem.Checked = True
    End If
    If a Is Decimals5MenuItem Then
      ControlState = 5
      Decimals5MenuItem.Checked = True
    End If
    If a Is Decimals6MenuItem Then
      ControlState = 6
      Decimals6MenuItem.Checked = True
    End If
    If a Is Decimals7MenuItem Then
      ControlState = 7
      Decimals7MenuItem.Checked = True
    End If
    SystemPictureBox.Refresh()
  End Sub

  Private Sub ToggleOutline(ByVal a As Object, ByVal b As EventArgs)
    OutlineEnabled = Not OutlineEnabled
    VisualAlignmentHelpMenuItem.Checked = OutlineEnabled
    SystemPictureBox.Refresh()
  End Sub

End Class
End Namespace
