' Sets up the form. The constructor sizes the per-item arrays for up to 32 entries, sets layout
' bounds and scale defaults, and only then calls BuildLayout. After that it inserts a help menu
' item and fills captions from Localization.SharedState. Keyboard zoom on AddFlow1 changes the
' diagram zoom and _captionFontSize by the same factor, so captions keep pace with the diagram.
' The results menu item hands off to GAMSErgebnisEinlesen.
Namespace PMT
Partial Public Class MainForm4
    Inherits System.Windows.Forms.Form

    Private _outputBuffer As New System.Text.StringBuilder
    Private _minimizeTarget As Boolean
    Private _startIndices As Integer()
    Private _endIndices As Integer()

    Sub New()

        ' An upper bound of 31 gives 32 entries, indices 0 to 31, in each dimension; arrays
        ' declared with 30 hold 31 entries.
        ReDim CellValues(31, 31)
        ColumnWidths = New Integer(31) {}
        RowValues = New Integer(31) {}
        ReDim _cellValues2(31, 31)
        ReDim _cellValues(31, 31)
        ColumnValues = New Integer(31) {}
        ColumnIndices = New Integer(31) {}
        _labels = New String(31) {}
        _columnLabels = New String(31) {}
        _keyNames = New String(31) {}
        _demandLabels = New String(31) {}
        ColumnWidths2 = New Integer(31) {}
        _flags = New Integer(30) {} '31 Elemente (0-30)
        FirstPassDone = 0
        ' _grid and _colorTable are 63 rows by 3 columns, indices 0 to 62 and 0 to 2.
        ReDim _grid(62, 2)
        ReDim _colorTable(62, 2)
        ReDim _captionTexts(31)
        ReDim _columnLabels2(31)
        _backupValues = New Integer(31) {}
        _columnValues = New Integer(31) {}
        _minimizeTarget = False
        Categories = New Integer(30) {}
        IsLoaded = False
        _captionFontSize = 10.0!

        _startIndices = New Integer(31) {}
        _endIndices = New Integer(31) {}

        ' Upper bound 961 gives 962 entries.
        _bitmapData = New Integer(961) {}
        _lowerBounds = New Single(31) {}
        _bottomEdges = New Single(31) {}
        _angleValues = New Single(31) {}
        _buffer = New Single(31) {}

        _minDistance = 1
        _baseScale = 1
        _nodeSize = 20.0!
        _margin = 20.0!

        ' These start values are assigned before BuildLayout runs, so BuildLayout sees them as set
        ' here.
        _currentLevel = 9999
        _maxX = -1
        _minY = 9999
        _maxY = -1
        ' BuildLayout is called only after all arrays and defaults above are assigned, so any of
        ' them it reads are already allocated.
        BuildLayout()

        ' Any exception while adding the help item is discarded, so the form still opens, just
        ' without that item.
        Try
            Dim HelpMenuItem As New ToolStripMenuItem
            With HelpMenuItem
                .Text = ResolveLocalizedText(2650)
                ' The new font copies the item's current font name, style and unit, with the size
                ' enlarged by 2.
                .Font = New Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                AddHandler HelpMenuItem.Click, AddressOf HelpMenuClick
            End With
            Dim ItemCount As Integer = MenuStrip1.Items.Count
            ' Inserting at Count - 1 puts the help item before the last existing item. With three
            ' items it lands at index 2 and the former third item moves to index 3. On an empty
            ' strip the index is -1, which throws and is swallowed by the Catch.
            MenuStrip1.Items.Insert(ItemCount - 1, HelpMenuItem)
        Catch ex As Exception
        End Try

        Me.Text = Localization.SharedState.FormTitle
        ' Both count labels append the same text from ResolveLocalizedText(2656) to their
        ' localized caption.
        lblAnzahlStandorte.Text = Localization.SharedState.LocationCountText & ResolveLocalizedText(2656)
        lblAnzahlNachfrageorte.Text = Localization.SharedState.DemandCountText & ResolveLocalizedText(2656)
        EndeToolStripMenuItem.Text = Localization.SharedState.ExitText
        BeispieleToolStripMenuItem.Text = Localization.SharedState.ExamplesText
        Beispiel1ToolStripMenuItem.Text = Localization.SharedState.Example1Text
        Beispiel2ToolStripMenuItem.Text = Localization.SharedState.Example2Text
        Beispiel3ToolStripMenuItem.Text = Localization.SharedState.Example3Text
        DateiToolStripMenuItem.Text = Localization.SharedState.FileText
        ÖffnenToolStripMenuItem.Text = Localization.SharedState.FileFilter
        SpeichernToolStripMenuItem.Text = Localization.SharedState.XmlFilter
        EditorToolStripMenuItem.Text = Localization.SharedState.EditorText
        KopierenToolStripMenuItem.Text = Localization.SharedState.CopyText
        TeXFormatInsClipboardToolStripMenuItem.Text = Localization.SharedState.TeXClipboardText
        ExcelDateiSpeichernToolStripMenuItem.Text = Localization.SharedState.ExcelSaveText
        DruckenToolStripMenuItem.Text = Localization.SharedState.PrintText
        OptimierungToolStripMenuItem.Text = Localization.SharedState.OptimizationText
        GAMSDateiErzeugenToolStripMenuItem.Text = Localization.SharedState.GamsFileText
        GAMSResultEinlesenToolStripMenuItem2.Text = Localization.SharedState.GamsResultImportText
        OnlineOptimierenToolStripMenuItem.Text = Localization.SharedState.OnlineOptimizeText
        AMPLDateilokalErzeugenToolStripMenuItem.Text = Localization.SharedState.AmplLocalFileText
        AMPLDateiNeosErzeugenToolStripMenuItem.Text = Localization.SharedState.AmplNeosFileText
        PythonModellToolStripMenuItem.Text = Localization.SharedState.PythonModelText
        afSVGToolStripMenuItem1.Text = Localization.SharedState.SaveAsText & ResolveLocalizedText(26748)
        BildSpeichernImWMFFormatToolStripMenuItem.Text = Localization.SharedState.SaveAsText & ResolveLocalizedText(39158)
        BildKopierenToolStripMenuItem.Text = Localization.SharedState.ImageCopyText
        DarstellungOptionenToolStripMenuItem.Text = Localization.SharedState.DisplayOptionsText
        MitLandkarteToolStripMenuItem.Text = Localization.SharedState.MapText
        ' When the editor is disabled, MitLandkarteToolStripMenuItem.Checked keeps its designer value.
        If Helpers.FlexGridHelpers.EditorEnabled Then
            EditorToolStripMenuItem.Visible = True
            MitLandkarteToolStripMenuItem.Checked = True
        Else
            EditorToolStripMenuItem.Visible = False
        End If
        Button1.Text = Localization.SharedState.CalculateCaption
    End Sub

    Private Sub OnFormShown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Runs on Shown, after the form is first displayed, so every control exists when Select is
        ' called.
        lblAnzahlStandorte.Select()
    End Sub

    Private Sub HandleZoomKey(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles AddFlow1.KeyDown
        Dim KeyName As Keys
        Dim ZoomRect As RectangleF
        ' Keys are handled only while AddFlow1 has focus. KeyData includes modifier flags, so
        ' Shift+A or Ctrl+B match no case and do nothing.
        If AddFlow1.Focused Then
            KeyName = e.KeyData
            Select Case KeyName
                Case Keys.B
                    With AddFlow1
                        ' Zooming out divides both values by 1.1, so a font size of 10 becomes
                        ' about 9.09. Pressing A afterwards brings it back to about 10, within
                        ' Single rounding.
                        .Zoom = CSng(.Zoom / 1.1)
                        _captionFontSize = CSng(_captionFontSize / 1.1)
                        .Refresh()
                    End With
                    Exit Sub
                Case Keys.A
                    With AddFlow1
                        .Zoom = CSng(.Zoom * 1.1)
                        _captionFontSize = CSng(_captionFontSize * 1.1)
                        .Refresh()
                    End With
                    Exit Sub
                Case Keys.L
                    With AddFlow1
                        ' L restores both values to their constructor defaults: zoom 1 and font
                        ' size 10.
                        .Zoom = 1
                        _captionFontSize = 10.0!
                        .Refresh()
                    End With
                    Exit Sub
                Case Keys.N
                    ' N zooms to a rectangle from the origin with the size of the diagram's
                    ' Extent. _captionFontSize is left unchanged here, so it keeps whatever value
                    ' earlier A or B presses gave it.
                    ZoomRect = New RectangleF(New PointF(0, 0), AddFlow1.Extent)
                    AddFlow1.ZoomRectangle(ZoomRect)
                    Exit Sub
            End Select
        End If
    End Sub

    Private Sub LoadResults(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GAMSResultEinlesenToolStripMenuItem2.Click
        ' Passes no arguments; all work happens in GAMSErgebnisEinlesen.
        GAMSErgebnisEinlesen()
    End Sub

End Class
End Namespace
