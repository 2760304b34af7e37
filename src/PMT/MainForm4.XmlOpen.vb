' Loads a project from an XML file into the shared UiDefaults tables and the form's row, column
' and cell arrays, then refreshes the grid and flow view. OpenXMLFile clears the form first, then
' checks the document's shape and reads an upper index. It then reads the item records, splitting
' them by kind into rows and columns. Next it reads the link records, and from those it builds
' each index's outgoing and incoming lists. The two format helpers map a flag or a numeric choice
' to a System.Drawing ImageFormat.
Imports System.Drawing.Imaging
Imports System.Xml
Imports Geometry

Namespace PMT
    Partial Public Class MainForm4
        Inherits Form

        ''' <summary>
        ''' Set back to zero at the end of every load that reaches the end.
        ''' </summary>
        Private _startIndex As Integer

        ''' <summary>
        ''' If the load or the shape checks fail, the method exits after the form and tables have
        ''' already been cleared, so nothing from the earlier project is kept.
        ''' </summary>
        Public Sub OpenXMLFile(ByVal Pfaddateiname As String)
            Dim doc As XmlDocument
            Dim node As XmlNode
            Dim index As Integer
            Dim other As Integer
            Dim count As Integer
            Dim kind As Integer

            AllesLoeschen()
            doc = New XmlDocument
            ' With no resolver, Load does not fetch external DTDs or entities that the file refers
            ' to.
            doc.XmlResolver = Nothing
            node = Nothing
            ' Only indices 1 to 30 are reset here; index 0 of each table is left as it was.
            For index = 1 To 30
                UiDefaults.ChildCounts(index) = 0
                For other = 1 To 30
                    UiDefaults.Slots(index, other) = 0
                    UiDefaults.Ranks(index, other) = 0
                Next other
            Next index

            Try
                doc.Load(Pfaddateiname)
            Catch ex As Exception
                MsgBox(ResolveLocalizedText(33198), MsgBoxStyle.Critical, Text)
                Exit Sub
            End Try

            ' The root is checked whether or not an XML declaration precedes it, and its expected
            ' tag is the root's second child.
            If doc.DocumentElement.Name <> ResolveLocalizedText(26306) Then
                MsgBox(ResolveLocalizedText(26370), MsgBoxStyle.Critical, Text)
                Exit Sub
            End If
            ' OrElse stops ChildNodes(1) from being read when the root has fewer than two
            ' children.
            If doc.DocumentElement.ChildNodes.Count <= 1 OrElse doc.DocumentElement.ChildNodes(1).Name <> ResolveLocalizedText(54004) Then
                MsgBox(ResolveLocalizedText(26370), MsgBoxStyle.Critical, Text)
                Exit Sub
            End If

            ' MaxIndex sets the upper bound of the two list-building loops further down.
            node = doc.DocumentElement.SelectSingleNode(ResolveLocalizedText(274510))
            UiDefaults.MaxIndex = CInt(node.InnerText)
            _rowCount = 0
            _columnCount = 0

            ' Fields in each item record are read by position: 0 index, 1 label, 2 and 3 sizes, 4
            ' kind, 5 category, 6 width.
            For Each node In doc.DocumentElement.SelectSingleNode(ResolveLocalizedText(274608))
                ' A record that fails to parse is skipped, but any fields already assigned from it
                ' stay assigned.
                Try
                    index = CInt(node.ChildNodes(0).InnerText)
                    UiDefaults.LabelTexts(index) = Trim(node.ChildNodes(1).InnerText)
                    UiDefaults.Sizes(index, 1) = CInt(node.ChildNodes(2).InnerText)
                    UiDefaults.Sizes(index, 2) = CInt(node.ChildNodes(3).InnerText)
                    ' XmlNodeList returns Nothing for an index past its end, so fields 4 to 6 are
                    ' optional; a missing kind keeps the value it held before.
                    If Not node.ChildNodes(4) Is Nothing Then
                        UiDefaults.Kinds(index) = CInt(node.ChildNodes(4).InnerText)
                    End If
                    If Not node.ChildNodes(5) Is Nothing Then
                        Categories(index) = CInt(node.ChildNodes(5).InnerText)
                    End If
                    If Not node.ChildNodes(6) Is Nothing Then
                        ColumnWidths2(index) = CInt(node.ChildNodes(6).InnerText)
                    End If
                    ' Kind 0 is appended to the rows and kind 1 to the columns; any other kind
                    ' goes to neither. For example, kinds 0, 1, 0 give rows 1 and 2 and column 1.
                    kind = UiDefaults.Kinds(index)
                    If kind = 0 Then
                        _rowCount += 1
                        ColumnValues(_rowCount) = Categories(index)
                        _labels(_rowCount) = UiDefaults.LabelTexts(index)
                    ElseIf kind = 1 Then
                        _columnCount += 1
                        ColumnIndices(_columnCount) = Categories(index)
                        _columnLabels(_columnCount) = UiDefaults.LabelTexts(index)
                    End If
                Catch ex As Exception
                End Try
            Next

            UiDefaults.LinkCount = 0
            ' Field 0 of a link record is not read, and these records have no Try, so a bad value
            ' stops the whole load with an exception.
            For Each node In doc.DocumentElement.SelectSingleNode(ResolveLocalizedText(274694))
                UiDefaults.LinkCount += 1
                UiDefaults.LinkTable(UiDefaults.LinkCount, 1) = CInt(node.ChildNodes(1).InnerText)
                UiDefaults.LinkTable(UiDefaults.LinkCount, 2) = CInt(node.ChildNodes(2).InnerText)
                ' Slots keeps the value as a Single, while _cellValues rounds it with CInt, so 3.7
                ' becomes 4 and 2.5 becomes 2.
                UiDefaults.Slots(UiDefaults.LinkTable(UiDefaults.LinkCount, 1), UiDefaults.LinkTable(UiDefaults.LinkCount, 2)) = CSng(node.ChildNodes(3).InnerText)
                index = UiDefaults.LinkTable(UiDefaults.LinkCount, 1)
                ' Link targets are numbered after the rows, so with 3 rows a target of 5 goes into
                ' cell column 2.
                other = UiDefaults.LinkTable(UiDefaults.LinkCount, 2) - _rowCount
                _cellValues(index, other) = CInt(CSng(node.ChildNodes(3).InnerText))
            Next

            ' This builds outgoing lists in file order. For example, links (1,4) and (1,5) give
            ' ChildCounts(1)=2, Ranks(1,1)=4 and Ranks(1,2)=5.
            For index = 1 To UiDefaults.MaxIndex
                UiDefaults.ChildCounts(index) = 0
                count = 0
                For other = 1 To UiDefaults.LinkCount
                    If UiDefaults.LinkTable(other, 1) = index Then
                        UiDefaults.ChildCounts(index) += 1
                        count += 1
                        UiDefaults.Ranks(index, count) = UiDefaults.LinkTable(other, 2)
                    End If
                Next other
            Next index

            ' This is the reverse pass: Durations counts the links entering each index, and
            ' PredecessorTable lists their sources in file order.
            For index = 1 To UiDefaults.MaxIndex
                UiDefaults.Durations(index) = 0
                count = 0
                For other = 1 To UiDefaults.LinkCount
                    If UiDefaults.LinkTable(other, 2) = index Then
                        UiDefaults.Durations(index) += 1
                        count += 1
                        UiDefaults.PredecessorTable(index, count) = UiDefaults.LinkTable(other, 1)
                    End If
                Next other
            Next index

            _maxColumn = _columnCount
            _startIndex = 0
            HasErrors = False
            BaseOffset = _rowCount
            ItemCount = _columnCount
            NaBox.Text = Format(_rowCount)
            NbBox.Text = Format(_columnCount)
            ' The grid is filled before and after the flow items are cleared and IsLoaded is
            ' reset; the second call uses the two-argument overload.
            PopulateGrid()
            glsys.Focus()
            Button1.Text = ResolveLocalizedText(109322)
            AddFlow1.Items.Clear()
            IsLoaded = False
            PopulateGrid(Nothing, Nothing)
        End Sub

        ''' <summary>
        ''' True gives BMP and False gives WMF.
        ''' </summary>
        Public Function getFormat(ByVal Flag As Boolean) As ImageFormat
            If Flag Then
                getFormat = ImageFormat.Bmp
            Else
                getFormat = ImageFormat.Wmf
            End If
        End Function

        ''' <summary>
        ''' Index 1 gives BMP, as the first entry of saveImageAs's filter; 4 and any unlisted
        ''' value give PNG.
        ''' </summary>
        Private Function GetImageFormat(ByVal formatIndex As Integer) As ImageFormat
            Select Case formatIndex
                Case 1
                    GetImageFormat = ImageFormat.Bmp
                Case 2
                    GetImageFormat = ImageFormat.Gif
                Case 3
                    GetImageFormat = ImageFormat.Jpeg
                Case 4
                    GetImageFormat = ImageFormat.Png
                ' Choice 5 gives BMP as well, the same as choice 1.
                Case 5
                    GetImageFormat = ImageFormat.Bmp
                Case Else
                    GetImageFormat = ImageFormat.Png
            End Select
        End Function

    End Class
End Namespace
