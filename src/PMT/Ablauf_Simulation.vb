' Saves and loads per-column geometry (height, offset, width) for the Ablauf form as an XML file,
' and rebuilds the result grids after a file is chosen. OnOpenClick asks for a path, calls
' OpenXMLFile, and then reads the _isModified flag that the load sets to decide whether to lay out
' Glsys and Ergeb. SaveXMLFile writes the same three arrays back out. All tags and fixed text come
' from GetResourceObject. ScaleGanttFontsToHeight rescales the Gantt fonts from the ratio between
' the current height and the last height stored in _scaleFactor.
Imports System.Xml

Namespace PMT

    Partial Public Class Ablauf
        Inherits Form

        '==============================================================================================================
        'Speichern der Spaltenwerte in XML-Datei       SaveXMLFile
        '==============================================================================================================

        Public Sub SaveXMLFile(ByVal PfadDateiName As String)
            ' Uses the legacy VB file-number API: FreeFile reserves the number, and
            ' FileOpen/Print/FileClose all refer to it, so it must stay in this variable until the
            ' Finally block.
            Dim xmlDatei As Integer 'diese XML-Datei wird geschrieben
            Dim index As Integer
            Dim Zeile As String

            Zeile = Space(1024)

            xmlDatei = FreeFile()

            ' XML-Datei schreiben ---------------------------------------------------------
            FileOpen(xmlDatei, PfadDateiName, OpenMode.Output)
            ' Every line below is Printed as one text line, and all markup comes from resource
            ' strings, so the XML structure is only as well-formed as those strings.
            Try

            Zeile = LTrim(GetResourceObject(25404))
            Print(xmlDatei, Zeile)
            Print(xmlDatei, GetResourceObject(25450))
            Print(xmlDatei, GetResourceObject(25518))
            Print(xmlDatei, GetResourceObject(25566))

            Zeile = LTrim(GetResourceObject(25590) & Format(_columnCount, GetResourceObject(2254)) & GetResourceObject(25648))
            Print(xmlDatei, Zeile)
            Print(xmlDatei, GetResourceObject(25696))

            ' Columns are 1-based: elements 1.._columnCount of the three arrays are written, and
            ' element 0 is never saved.
            For index = 1 To _columnCount
                Print(xmlDatei, GetResourceObject(25742))
                Print(xmlDatei, GetResourceObject(25766) & Format(index, GetResourceObject(2254)) & GetResourceObject(25806))
                ' Each value is read through late binding: the property named by resource 25878 is
                ' fetched from the array element, with Helpers.FlexGridHelpers.Culture passed as
                ' the argument.
                Print(xmlDatei, GetResourceObject(25838) & CallByName(_cellHeights(index), GetResourceObject(25878), CallType.Get, Helpers.FlexGridHelpers.Culture) & GetResourceObject(25898))
                Print(xmlDatei, GetResourceObject(25930) & CallByName(_cellOffsets(index), GetResourceObject(25878), CallType.Get, Helpers.FlexGridHelpers.Culture) & GetResourceObject(25984))
                Print(xmlDatei, GetResourceObject(26030) & CallByName(_cellWidths(index), GetResourceObject(25878), CallType.Get, Helpers.FlexGridHelpers.Culture) & GetResourceObject(26074))
                Print(xmlDatei, GetResourceObject(26110))
            Next

            Print(xmlDatei, GetResourceObject(26136))
            Print(xmlDatei, GetResourceObject(26184))

            Zeile = LTrim(GetResourceObject(26210))
            Print(xmlDatei, Zeile)

            Finally
            FileClose(xmlDatei)
            End Try

            Geometry.UiDefaults.ShowWarnings2 = False

        End Sub

        '==============================================================================================================
        'Datei auswählen, einlesen und Tabellen einrichten
        '==============================================================================================================

        Private Sub OnOpenClick(ByVal sender As Object, ByVal e As EventArgs) Handles ÖffnenToolStripMenuItem.Click
            Dim Dateiname As String
            Dim Dialog As System.Windows.Forms.OpenFileDialog
            Dim i As Integer
            Dim GridSys As C1.Win.C1FlexGrid.C1FlexGrid
            Dim GridErgeb As C1.Win.C1FlexGrid.C1FlexGrid

            Dialog = Me.OpenFileDialog1
            Dialog.DefaultExt = GetResourceObject(25320)
            Dialog.Filter = GetResourceObject(25330)
            Dialog.Title = Localization.SharedState.FileFilter

            ' With no file loaded yet, the dialog proposes the default name from resource 26280;
            ' otherwise it reopens at the last path.
            If _currentFilePath = "" Then
                Dialog.FileName = GetResourceObject(26280)
            Else
                Dialog.FileName = _currentFilePath
            End If

            If Dialog.ShowDialog(Me) = DialogResult.OK Then
                Dateiname = Dialog.FileName
                _currentFilePath = Dateiname
                OpenXMLFile(Dateiname)
                Geometry.UiDefaults.CurrentFilePath = _currentFilePath
                Me.Text = Geometry.UiDefaults.TitleText & GetResourceObject(2414) & Geometry.UiDefaults.CurrentFilePath
            End If

            ' This block also runs when the dialog was cancelled, using whatever _isModified holds
            ' from the previous load. A load whose values failed to parse sets the flag and skips
            ' the grid rebuild.
            If Not _isModified Then
                RadKOZ.Checked = True
                ConfigureGrid()

                GridSys = Glsys
                GridSys.Cols.Count = 4
                GridSys.Cols(0).Width = 100
                GridSys.Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                GridSys.Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                For i = 1 To GridSys.Cols.Count - 1
                    ' The first column keeps 100 pixels and the rest share the remaining client
                    ' width evenly. For example, a 400-pixel client gives CInt((400 - 100) / 3) =
                    ' 100 for each of the three columns.
                    GridSys.Cols(i).Width = CInt((GridSys.ClientSize.Width - GridSys.Cols(0).Width) / (GridSys.Cols.Count - 1))
                    GridSys.Cols(i).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    GridSys.Cols(i).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                Next
                GridSys = Nothing
                Glsys.EndUpdate()

                GridErgeb = Ergeb
                GridErgeb.Cols.Count = 6
                GridErgeb.Cols(0).Width = 100
                GridErgeb.Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                GridErgeb.Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                For i = 1 To GridErgeb.Cols.Count - 1
                    ' Same split for the five result columns. A 600-pixel client gives (600 - 100)
                    ' / 5 = 100 each.
                    GridErgeb.Cols(i).Width = CInt((GridErgeb.ClientSize.Width - 100) / (GridErgeb.Cols.Count - 1))
                    GridErgeb.Cols(i).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    GridErgeb.Cols(i).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                Next
                GridErgeb = Nothing

                ApplySequencingRule()
                Ergeb.EndUpdate()
            End If

        End Sub

        '==============================================================================================================
        'Einlesen der Spaltenwerte aus XML-Datei    OpenXMLFile
        '==============================================================================================================

        Public Sub OpenXMLFile(ByVal Pfaddateiname As String)
            Dim XMLDokument As XmlDocument = New XmlDocument()
            Dim XMLElement As XmlNode = Nothing
            Dim XMLUnterElement As XmlNode = Nothing
            Dim Index As Integer
            Dim ElementName As String
            Dim WertName As String

            ' The flag is cleared first, so only a parse failure in the Try block below leaves it
            ' True for OnOpenClick.
            _isModified = False

            ' With no resolver, external DTDs and entities referenced by the file are not fetched
            ' during Load.
            XMLDokument.XmlResolver = Nothing
            XMLDokument.Load(Pfaddateiname) ' öffnen bzw. laden

            ' The root element is checked whether or not a declaration comes before it; any other
            ' layout gets the error message.
            If XMLDokument.DocumentElement.Name = GetResourceObject(26306) Then
                ' The second child of the root must carry the expected name. A root with only one
                ' child fails this check and shows the same error as a wrong root.
                If XMLDokument.DocumentElement.ChildNodes.Count > 1 AndAlso XMLDokument.DocumentElement.ChildNodes(1).Name = GetResourceObject(26416) Then
                    Array.Clear(_cellHeights, 0, _cellHeights.Length)
                    Array.Clear(_cellOffsets, 0, _cellHeights.Length)
                    Array.Clear(_cellWidths, 0, _cellHeights.Length)

                    XMLElement = XMLDokument.DocumentElement.SelectSingleNode(GetResourceObject(26430))
                    ' The count is read outside the Try, so a missing node or non-numeric text
                    ' here raises out of this method instead of setting _isModified.
                    _columnCount = CInt(XMLElement.InnerText)
                    NPbox.Text = CStr(_columnCount)

                    Try
                        ' Each child of the column list is scanned twice. The first pass finds the
                        ' index child, and the second stores the three values at that index, so
                        ' child order inside an element does not matter.
                        For Each XMLElement In XMLDokument.DocumentElement.SelectSingleNode(GetResourceObject(26548))

                            For Each XMLUnterElement In XMLElement.ChildNodes
                                ElementName = XMLUnterElement.Name
                                If ElementName = GetResourceObject(26654) Then
                                    Index = Integer.Parse(XMLUnterElement.InnerText)
                                    Exit For
                                End If
                            Next

                            For Each XMLUnterElement In XMLElement.ChildNodes
                                WertName = XMLUnterElement.Name
                                If WertName = GetResourceObject(26668) Then
                                    ' Text passes through GetGanttValue before Single.Parse, which
                                    ' uses the current culture. A parse failure or an index
                                    ' outside the arrays lands in the Catch, and values stored
                                    ' before it are kept.
                                    _cellHeights(Index) = Single.Parse(GetGanttValue(XMLUnterElement.InnerText))
                                ElseIf WertName = GetResourceObject(26682) Then
                                    _cellOffsets(Index) = Single.Parse(GetGanttValue(XMLUnterElement.InnerText))
                                ElseIf WertName = GetResourceObject(26710) Then
                                    _cellWidths(Index) = Single.Parse(GetGanttValue(XMLUnterElement.InnerText))
                                End If
                            Next

                        Next
                    Catch ex As Exception
                        _isModified = True
                    End Try
                Else
                    ' In both error branches _isModified stays False, so OnOpenClick still
                    ' rebuilds the grids with the cleared arrays.
                    MsgBox(GetResourceObject(26370), MsgBoxStyle.Critical, Me.Text)
                End If
            Else
                MsgBox(GetResourceObject(26370), MsgBoxStyle.Critical, Me.Text)
            End If

        End Sub

        Private Sub ScaleGanttFontsToHeight(ByVal sender As Object, ByVal e As EventArgs)
            Dim Faktor As Double
            Dim Hoehe As Double

            Hoehe = PomGantt1.Height

            ' The guard prevents division by zero and does nothing until a positive reference
            ' height is stored.
            If _scaleFactor > 0 Then
                Faktor = Hoehe / _scaleFactor
                Dim Gantt As Object = PomGantt1
                AdjustGanttFontSizes(Gantt, Faktor)
                RefreshGantt(Gantt)
                _scaleFactor = Hoehe
            End If

        End Sub

    End Class

End Namespace
