' Loads a saved matrix layout from an XML file into the form's fields and then rebuilds the glsys
' grid from them. OpenXMLFile checks the root and second child element names, reads three scalar
' settings into _rowCount, _columnCount2 and _scaleFactor, then fills _cellValues, _columnIndices
' and ValueList from three repeated sections. mataufbau sizes the grid from those counts and
' writes headers, values and an index row. The counts must be set before mataufbau runs, since its
' loops use them as array bounds.
Imports System.Xml
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class MainForm3
    Inherits System.Windows.Forms.Form

    Public Sub OpenXMLFile(Pfaddateiname As String)
        Dim doc As New XmlDocument
        Dim node As XmlNode = Nothing
        Dim messstellenNode As XmlNode = Nothing
        Dim i, j As Integer
        Dim Detail As String

        ' Reset so the flag reflects only this load; doc.Load itself is not inside a Try, so a
        ' missing or malformed file throws out of the method.
        _loadFailed = False
        doc.Load(Pfaddateiname)
        ' The root element is checked whether or not an XML declaration comes before it.
        If doc.DocumentElement.Name <> GetResourceText(26306) Then
            MsgBox(GetResourceText(26370), MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If
        ' The count test runs first and OrElse short-circuits, so ChildNodes(1) is never read when
        ' fewer than two children exist.
        If doc.DocumentElement.ChildNodes.Count <= 1 OrElse doc.DocumentElement.ChildNodes(1).Name <> GetResourceText(98336) Then
            MsgBox(GetResourceText(26370), MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        node = doc.DocumentElement.SelectSingleNode(GetResourceText(101082))
        ' These scalar reads sit outside any Try; a missing element leaves node as Nothing and the
        ' InnerText access throws to the caller.
        _rowCount = CInt(node.InnerText)
        Nauf.Text = CStr(_rowCount)
        node = doc.DocumentElement.SelectSingleNode(GetResourceText(101186))
        _columnCount2 = CInt(node.InnerText)
        Nmasch.Text = CStr(_columnCount2)
        node = doc.DocumentElement.SelectSingleNode(GetResourceText(101292))
        _scaleFactor = CSng(node.InnerText)
        txtTaktzeit.Text = CStr(_scaleFactor)

        Try
            ' Each child is one record whose subelements are matched by name; the value element is
            ' stored at whatever i and j were last set to, so index elements must come before it,
            ' or indices carry over from the previous record.
            For Each node In doc.DocumentElement.SelectSingleNode(GetResourceText(101384))
                For Each messstellenNode In node.ChildNodes
                    Detail = messstellenNode.Name
                    If Detail = GetResourceText(31796) Then
                        i = CInt(messstellenNode.InnerText)
                    ElseIf Detail = GetResourceText(101486) Then
                        j = CInt(messstellenNode.InnerText)
                    ElseIf Detail = GetResourceText(26668) Then
                        _cellValues(i, j) = CSng(messstellenNode.InnerText)
                    End If
                Next
            Next
        Catch ex As Exception
            ' An exception ends only this section; entries already written stay, and the next
            ' sections still load.
            _loadFailed = True
        End Try

        Try
            For Each node In doc.DocumentElement.SelectSingleNode(GetResourceText(101504))
                For Each messstellenNode In node.ChildNodes
                    Detail = messstellenNode.Name
                    If Detail = GetResourceText(26654) Then
                        i = CInt(messstellenNode.InnerText)
                    ElseIf Detail = GetResourceText(98538) Then
                        ' Maps position i to a grid column; mataufbau uses it to place position
                        ' numbers in the last row.
                        _columnIndices(i) = CInt(messstellenNode.InnerText)
                    End If
                Next
            Next
        Catch ex As Exception
            _loadFailed = True
        End Try

        Try
            For Each node In doc.DocumentElement.SelectSingleNode(GetResourceText(101602))
                For Each messstellenNode In node.ChildNodes
                    Detail = messstellenNode.Name
                    If Detail = GetResourceText(26654) Then
                        i = CInt(messstellenNode.InnerText)
                    ElseIf Detail = GetResourceText(101696) Then
                        ValueList(i) = CSng(messstellenNode.InnerText)
                    End If
                Next
            Next
        Catch ex As Exception
            _loadFailed = True
        End Try

        ' Runs even when _loadFailed is set, so the grid shows whatever was loaded.
        mataufbau()
    End Sub

    Public Sub mataufbau()
        Dim Zeile As Integer
        Dim Spalte As Integer

        ' Rows are _columnCount2 plus a header row and a final index row; columns are _rowCount
        ' plus a header column and a final ValueList column. For example, _rowCount = 3 and
        ' _columnCount2 = 2 give 4 rows and 5 columns.
        glsys.Rows.Count = _columnCount2 + 2
        glsys.Cols.Count = _rowCount + 2
        Nauf.Text = Format(_rowCount, GetResourceText(2254))
        Nmasch.Text = Format(_columnCount2, GetResourceText(2254))
        txtTaktzeit.Text = Format(_scaleFactor, GetResourceText(99416))
        Button1.Enabled = True
        Button1.Text = GetResourceText(32438)
        ' Clear empties the cells, and the counts are set again afterwards before headers are
        ' written.
        glsys.Clear(ClearFlags.All)
        glsys.Rows.Fixed = 0
        glsys.Cols.Fixed = 0
        glsys.Rows.Count = _columnCount2 + 2
        glsys(0, 0) = GetResourceText(98486)

        For Zeile = 1 To _columnCount2
            glsys(Zeile, 0) = GetResourceText(59314) & Zeile.ToString()
        Next
        glsys(_columnCount2 + 1, 0) = GetResourceText(98538)
        glsys(0, _rowCount + 1) = GetResourceText(98508)
        glsys.Cols.Count = _rowCount + 2

        For Zeile = 1 To _rowCount
            glsys(0, Zeile) = Zeile.ToString()
        Next

        For Zeile = 1 To _columnCount2
            For Spalte = 1 To _rowCount
                ' Arrays are read from index 1 up to each count, so they must be sized at least
                ' that large.
                glsys(Zeile, Spalte) = Format(_cellValues(Zeile, Spalte), GetResourceText(99416))
            Next
            glsys(Zeile, _rowCount + 1) = Format(ValueList(Zeile), GetResourceText(99416))
        Next

        For Spalte = 1 To _rowCount
            ' Writes position number Spalte into the last row at the column given by
            ' _columnIndices(Spalte); for example, _columnIndices(2) = 3 puts 2 in column 3.
            glsys(_columnCount2 + 1, _columnIndices(Spalte)) = Spalte
        Next

        With glsys
            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            For Zeile = 1 To .Cols.Count - 1
                .Cols(Zeile).TextAlign = TextAlignEnum.CenterCenter
                .Cols(Zeile).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
        End With

        List1.Rows.Count = 0
        List1.Cols.Count = 4
        With List1
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            For Zeile = 1 To .Cols.Count - 1
                .Cols(Zeile).TextAlign = TextAlignEnum.CenterCenter
                .Cols(Zeile).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
        End With

        ' -1 means nothing is selected after the rebuild.
        _selectedIndex = -1
        AutoSizeColumns(Nothing, Nothing)
    End Sub

    Private Sub OnExample1Click(sender As Object, e As EventArgs) Handles Beispiel1ToolStripMenuItem.Click
        LoadExample(1)
    End Sub

    Private Sub OnExample2Click(sender As Object, e As EventArgs) Handles Beispiel2ToolStripMenuItem.Click
        LoadExample(2)
    End Sub

    Private Sub OnExample3Click(sender As Object, e As EventArgs) Handles Beispiel3ToolStripMenuItem.Click
        LoadExample(3)
    End Sub

    Private Sub OnTxtStationLeave(sender As Object, e As EventArgs) Handles txtStation.Leave
        ' CInt throws on non-numeric text when focus leaves the field.
        ActiveTabIndex = CInt(txtStation.Text)
        OnClearIntermediateResultsClick(Nothing, Nothing)
    End Sub

End Class
End Namespace
