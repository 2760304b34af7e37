' Lets the user pick an XML file for opening or saving, and loads a chosen file into the shared
' tables in UiDefaults and into the form's own arrays. Both handlers pre-fill their dialog with
' the path in _currentFileName and store the chosen path back there. The save path copies
' _columnCount into UiDefaults.MaxIndex before SaveXMLFile runs. OpenXMLFile resets the tables,
' validates and reads the document, and derives incoming and outgoing link lists for each node. It
' then rebuilds the grid and redraws the diagram.
Imports Lassalle.Flow
Imports System.Xml
Imports Geometry
Imports Localization

Namespace PMT
Partial Public Class shortrt
    Inherits System.Windows.Forms.Form

    Private Sub OnOpenClicked(a As Object, b As EventArgs) Handles ÖffnenToolStripMenuItem.Click
        Dim dateiname As String
        Dim dialog As System.Windows.Forms.OpenFileDialog

        dialog = OpenFileDialog1
        dialog.DefaultExt = ""
        dialog.Filter = "XML-Dateien (*.xml)|*.xml|Alle Dateien (*.*)|*.*"
        dialog.Title = SharedState.FileFilter
        ' Reopening the dialog starts at the last used path, or with no name if none has been
        ' chosen yet.
        If _currentFileName = "" Then
            dialog.FileName = ""
        Else
            dialog.FileName = _currentFileName
        End If

        If dialog.ShowDialog(Me) = DialogResult.OK Then
            dateiname = dialog.FileName
            ' The path is stored before loading, so it stays the current name even when
            ' OpenXMLFile rejects the file.
            _currentFileName = dateiname
            OpenXMLFile(dateiname)
            ' The title is rebuilt from UiDefaults.EmptyValue followed by the newly stored path.
            UiDefaults.NullValue = _currentFileName
            Me.Text = UiDefaults.EmptyValue & "" & UiDefaults.NullValue
        End If
    End Sub

    Private Sub OnSaveClicked(a As Object, b As EventArgs) Handles SpeichernToolStripMenuItem.Click
        Dim Ablageort As String
        Dim dialog As System.Windows.Forms.SaveFileDialog

        dialog = SaveFileDialog1
        dialog.DefaultExt = ""
        dialog.Filter = "XML-Dateien (*.xml)|*.xml|Alle Dateien (*.*)|*.*"
        dialog.Title = SharedState.XmlFilter
        If _currentFileName = "" Then
            dialog.FileName = ""
        Else
            dialog.FileName = _currentFileName
        End If

        If dialog.ShowDialog(Me) = DialogResult.OK Then
            Ablageort = dialog.FileName
            _currentFileName = Ablageort
            ' The form's node count is copied into the shared UiDefaults.MaxIndex right before
            ' saving.
            UiDefaults.MaxIndex = _columnCount
            SaveXMLFile(Ablageort)
        End If
    End Sub

    Public Sub OpenXMLFile(Pfaddateiname As String)
        'Daten werden aus einer XML-Datei geholt und in die gemeinsamen Tabellen geschrieben

        Dim xmldokument As XmlDocument
        Dim WurzelAuszug As XmlNode
        Dim zeile As Integer
        Dim Spalte As Integer
        Dim i As Integer

        xmldokument = New XmlDocument()
        WurzelAuszug = Nothing

        ' Rows and columns 1 to 30 are zeroed before anything is read, so a failed load leaves
        ' empty tables rather than data from the previous file.
        For zeile = 1 To 30
            UiDefaults.ChildCounts(zeile) = 0
            For Spalte = 1 To 30
                UiDefaults.Slots(zeile, Spalte) = 0.0F
                UiDefaults.Ranks(zeile, Spalte) = 0
            Next Spalte
        Next zeile

        Array.Clear(_columnWidths, 0, _columnWidths.Length)
        Array.Clear(_branchCounts, 0, _branchCounts.Length)
        _currentIndex = -1

        ' A file that cannot be loaded shows a message and ends the method, with the tables
        ' already cleared.
        Try
            xmldokument.Load(Pfaddateiname)
        Catch ex As Exception
            MsgBox("Fehler beim Öffnen der Datei", MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try

        ' The root element is checked whether or not an XML declaration comes before it.
        If xmldokument.DocumentElement.Name <> "Wurzelknoten" Then
            MsgBox("Fehler beim Einlesen der XML-Datei", MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        ' The root must have at least two child nodes before its first values are read.
        If xmldokument.DocumentElement.ChildNodes.Count <= 1 OrElse xmldokument.DocumentElement.ChildNodes(1).Name <> "" Then
            MsgBox("Fehler beim Einlesen der XML-Datei", MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        WurzelAuszug = xmldokument.DocumentElement.SelectSingleNode("")
        ' CInt is outside any Try, so non-numeric text here raises an exception.
        UiDefaults.MaxIndex = CInt(WurzelAuszug.InnerText)
        _columnCount = UiDefaults.MaxIndex
        NPbox.Text = Format(_columnCount, "")

        For Each WurzelAuszug In xmldokument.SelectNodes("Wurzelknoten/Userinput/Eingabenplaner")
            ' Children are read by position, not by element name: 0 is the row index, 1 the label,
            ' and 2 and 3 two size values.
            zeile = CInt(WurzelAuszug.ChildNodes(0).InnerText)
            UiDefaults.LabelTexts(zeile) = Trim(WurzelAuszug.ChildNodes(1).InnerText)
            UiDefaults.Sizes(zeile, 1) = CInt(WurzelAuszug.ChildNodes(2).InnerText)
            UiDefaults.Sizes(zeile, 2) = CInt(WurzelAuszug.ChildNodes(3).InnerText)
        Next

        UiDefaults.LinkCount = 0
        For Each WurzelAuszug In xmldokument.SelectNodes("Wurzelknoten/shortindex/mainline")
            ' Links get 1-based indexes in document order; child 1 is the source node, child 2 the
            ' target, and child 3 becomes the Slots value at (source, target).
            UiDefaults.LinkCount = UiDefaults.LinkCount + 1
            UiDefaults.LinkTable(UiDefaults.LinkCount, 1) = CInt(WurzelAuszug.ChildNodes(1).InnerText)
            UiDefaults.LinkTable(UiDefaults.LinkCount, 2) = CInt(WurzelAuszug.ChildNodes(2).InnerText)
            UiDefaults.Slots(UiDefaults.LinkTable(UiDefaults.LinkCount, 1), UiDefaults.LinkTable(UiDefaults.LinkCount, 2)) = CSng(ResolveHelperValue(WurzelAuszug.ChildNodes(3).InnerText))
        Next

        ' Lists each node's targets in link order. Links (1,2), (1,3) and (2,3) give
        ' ChildCounts(1)=2, Ranks(1,1)=2 and Ranks(1,2)=3.
        For zeile = 1 To UiDefaults.MaxIndex
            UiDefaults.ChildCounts(zeile) = 0
            i = 0
            For Spalte = 1 To UiDefaults.LinkCount
                If UiDefaults.LinkTable(Spalte, 1) = zeile Then
                    UiDefaults.ChildCounts(zeile) = UiDefaults.ChildCounts(zeile) + 1
                    i = i + 1
                    UiDefaults.Ranks(zeile, i) = UiDefaults.LinkTable(Spalte, 2)
                End If
            Next Spalte
        Next zeile

        ' Mirrors the previous pass for incoming links. In the same example, Durations(3)=2,
        ' LinkTargets(3,1)=1 and LinkTargets(3,2)=2.
        For zeile = 1 To UiDefaults.MaxIndex
            UiDefaults.Durations(zeile) = 0
            i = 0
            For Spalte = 1 To UiDefaults.LinkCount
                If UiDefaults.LinkTable(Spalte, 2) = zeile Then
                    UiDefaults.Durations(zeile) = UiDefaults.Durations(zeile) + 1
                    i = i + 1
                    UiDefaults.LinkTargets(zeile, i) = UiDefaults.LinkTable(Spalte, 1)
                End If
            Next Spalte
        Next zeile

        NPbox.Text = Format(_columnCount, "")
        Gridauf(_columnCount)
        glsys.Focus()
        Button1.Text = ""
        ' Old diagram items are removed so the redraw below starts from an empty canvas.
        AddFlow1.Items.Clear()

        For zeile = 1 To 30
            _flagBuffer(zeile) = 0
            _branchCounts(zeile) = 0
        Next zeile

        _finalIndex = 0
        Array.Clear(_columnWidths, 0, _columnWidths.Length)
        Array.Clear(_cachedSizes, 0, _columnWidths.Length)
        Array.Clear(_flagBuffer, 0, _flagBuffer.Length)
        Array.Clear(_branchCounts, 0, _branchCounts.Length)
        ' A freshly loaded file counts as unchanged.
        _isDirty = False

        ' Redrawing comes last, once every table and the grid have been rebuilt.
        bild3()
        FormatGridsAndDrawNetwork(Nothing, Nothing)
    End Sub

End Class
End Namespace
