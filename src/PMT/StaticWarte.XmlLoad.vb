' Loads a pipe-roughness data set from an XML file into the form and shows it in a grid.
' OpenXMLFile checks the document's structure and reads four scalar settings into fields and text
' boxes. It then fills the four per-position arrays, keyed by each entry's "mic" number. When the
' third tab is selected, those arrays and _periodCount are written into Grid1, one row per
' position. The context-menu handlers export, print or copy whichever grid opened the menu.
Imports C1.Win.C1FlexGrid
Imports System.Xml

Namespace PMT
Partial Public Class StaticWarte
    Inherits System.Windows.Forms.Form

    Private Threshold As Single
    Private Tolerance As Single
    Private Offset As Single
    Private _isCancelled As Boolean
    Private _refreshState As Integer
    Private _columnCount As Integer

    Public Sub OpenXMLFile(ByVal Pfaddateiname As String)

        Dim xmlDoc As New XmlDocument

        Dim xmlNode As XmlNode = Nothing
        Dim xmlNode1 As XmlNode = Nothing
        Dim i As Integer
        Dim attrnr As String
        Dim attrseg As String

        _isCancelled = False

        ' Setting the resolver to Nothing keeps Load from fetching external DTDs or entities that
        ' the file refers to.
        xmlDoc.XmlResolver = Nothing
        xmlDoc.Load(Pfaddateiname)

        ' ChildNodes(1) is checked rather than ChildNodes(0) because the first child is expected
        ' to be the XML declaration. A file without a declaration therefore fails this check.
        If xmlDoc.ChildNodes.Count <= 1 OrElse xmlDoc.ChildNodes(1).Name <> "document" Then
            MsgBox("Fehlerhaftes XML-Format", MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        ' The same positional rule applies one level down: "Rauheitsgefaelle" must be the second
        ' child of "document".
        If xmlDoc.ChildNodes(1).ChildNodes.Count <= 1 OrElse xmlDoc.ChildNodes(1).ChildNodes(1).Name <> "Rauheitsgefaelle" Then
            MsgBox("Fehlerhaftes XML-Format", MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        Array.Clear(FirstColumnValues, 0, FirstColumnValues.Length)
        Array.Clear(SecondColumnValues, 0, SecondColumnValues.Length)
        Array.Clear(ThirdColumnCodes, 0, ThirdColumnCodes.Length)

        xmlNode = xmlDoc.DocumentElement.SelectSingleNode("/document/Streckendaten/VZvl")
        ' This count sets how many grid rows the third tab fills. No Try protects this block, so a
        ' missing node or a non-integer value throws out of the method.
        _periodCount = CInt(xmlNode.InnerText)
        NPbox.Text = CStr(_periodCount)

        xmlNode = xmlDoc.DocumentElement.SelectSingleNode("/document/Sonderrohrdaten/rlylred")
        ' Val reads only the leading numeric part and always uses "." as the decimal separator.
        ' For example, "0.5 mm" gives 0.5 whatever the current culture is.
        Tolerance = CSng(Val(xmlNode.InnerText))
        Sbox.Text = CStr(Tolerance)

        xmlNode = xmlDoc.DocumentElement.SelectSingleNode("/document/Sonderrohrdaten/rhyg")
        Offset = CSng(Val(xmlNode.InnerText))
        Hbox.Text = CStr(Offset)

        xmlNode = xmlDoc.DocumentElement.SelectSingleNode("/document/Streckendaten/idgr")
        Threshold = CSng(Val(xmlNode.InnerText))
        Betaziel.Text = CStr(Threshold)
        CVBox.Text = Nothing

        ' This second clearing also covers LastColumnValues, so all four arrays start at zero
        ' before any entries are read.
        Array.Clear(FirstColumnValues, 0, FirstColumnValues.Length)
        Array.Clear(SecondColumnValues, 0, SecondColumnValues.Length)
        Array.Clear(LastColumnValues, 0, LastColumnValues.Length)
        Array.Clear(ThirdColumnCodes, 0, ThirdColumnCodes.Length)

        Try

            ' Each child of Rohrrauheit is one position. Its "mic" value is found in a first pass
            ' so that the second pass can store the other fields at that index, whatever order the
            ' children are in.
            For Each xmlNode In xmlDoc.DocumentElement.SelectSingleNode("/document/Rohrrauheit")
                For Each xmlNode1 In xmlNode.ChildNodes
                    attrnr = xmlNode1.Name
                    If attrnr = "mic" Then
                        i = CInt(xmlNode1.InnerText)
                        Exit For
                    End If
                Next

                For Each xmlNode1 In xmlNode.ChildNodes
                    attrseg = xmlNode1.Name
                    Select Case attrseg
                        Case "rhikg"
                            FirstColumnValues(i) = CSng(xmlNode1.InnerText)
                        Case "rhikgend"
                            SecondColumnValues(i) = CSng(xmlNode1.InnerText)
                        Case "dzjm"
                            ' The code is parsed as Single first and then rounded, so a value such
                            ' as "3.0" is accepted.
                            ThirdColumnCodes(i) = CInt(CSng(xmlNode1.InnerText))
                        Case "rhy"
                            LastColumnValues(i) = CSng(xmlNode1.InnerText)
                    End Select
                Next
            Next

        Catch ex As Exception
            ' Any parse or index failure stops the loop and sets only _isCancelled. Arrays already
            ' written keep their values.
            _isCancelled = True
        End Try
    End Sub

    Private Sub OnTabControl1SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim crg As CellRange
        Dim g As Integer
        Dim selectedTab As Integer

        selectedTab = TabControl1.SelectedIndex

        Select Case selectedTab
            Case 0
                Button1.Text = GetResourceObject(5418) & ResourceKeys.CellText.StartSuffix
                RepBox.Visible = False
                lblReplikationen.Visible = False
                ToolStripProgressBar1.Visible = False
            Case 1
                Button1.Text = GetResourceObject(5418) & ResourceKeys.CellText.StartSuffix
                RepBox.Visible = False
                lblReplikationen.Visible = False
                ToolStripProgressBar1.Visible = False
            Case 2
                Button1.Text = "Einstellungen übernehmen"
                RepBox.Visible = True
                lblReplikationen.Visible = True

                ' The grid is rebuilt each time this tab is opened, so it always reflects the
                ' latest load. For example, if _periodCount is 5, Grid1 gets 15 rows: a header
                ' row, data rows 1 to 5, and empty rows after them.
                Grid1.Clear()
                Grid1.Cols.Count = 7
                Grid1.Rows.Count = _periodCount + 10

                _refreshState = 1
                _columnCount = _periodCount

                With Grid1
                    .SetData(0, 0, "Position")
                    .SetData(0, 1, "Rohrrauheit [KS]" & vbCr & "[mm]")
                    .SetData(0, 2, "Strukturrauheit [ME]" & vbCr & "[QMD]")
                    .SetData(0, 3, "ORMAZ")
                    .SetData(0, 4, "Rheo- wert" & vbCr & "[1/Sek.]")
                    .SetData(0, 5, "Sohle")
                    .SetData(0, 6, "Status")
                End With

                ' Row g shows array index g, so the arrays are read as 1-based by position and
                ' index 0 is never shown.
                For g = _refreshState To _periodCount
                    With Grid1
                        .SetData(g, 0, g)
                        .SetData(g, 1, Format(FirstColumnValues(g), "0.00"))
                        .SetData(g, 2, Format(SecondColumnValues(g), "0.00"))
                        .SetData(g, 3, Format(LastColumnValues(g), "0.00"))

                        ' Column 3 shows the value with a blue background only when it is
                        ' positive. Zero or negative values show "-" on white. The style is reset
                        ' on every refresh because the rows are reused.
                        If LastColumnValues(g) > 0 Then
                            .SetData(g, 3, Format(LastColumnValues(g), "0.00"))
                            crg = .GetCellRange(g, 3, g, 3)
                            crg.StyleNew.BackColor = Color.LightSkyBlue
                        Else
                            .SetData(g, 3, "-")
                            crg = .GetCellRange(g, 3, g, 3)
                            crg.StyleNew.BackColor = Color.White
                        End If
                    End With
                Next

                crg = Grid1.GetCellRange(0, 0, 0, Grid1.Cols.Count - 1)
                crg.StyleNew.BackColor = Color.Yellow

                ToolStripStatusLabel1.Text = Nothing
                ToolStripProgressBar1.Visible = True
                StatusStrip1.Refresh()
        End Select

        ' This runs for every tab, not only after the grid is rebuilt.
        AutoSizeGridColumns(Nothing, Nothing)
    End Sub

    Private Sub OnExcelSaveClick(ByVal sender As Object, ByVal e As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        ApplyHelperSetting(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "Tabelle")
    End Sub

    Private Sub OnPrintClick(ByVal sender As Object, ByVal e As EventArgs) Handles DruckenToolStripMenuItem.Click
        PrintGrid(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "Tabelle")
    End Sub

    Private Sub OnCopyClick(ByVal sender As Object, ByVal e As EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer

        ' The source grid is picked by its control name. Any other source uses Grid1's counts,
        ' while the control passed on is still the one that opened the menu.
        If ContextMenuStrip1.SourceControl.Name = "Grid3" Then
            rowCount = Grid3.Rows.Count
            colCount = Grid3.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "ProtGrid" Then
            rowCount = ProtGrid.Rows.Count
            colCount = ProtGrid.Cols.Count
        Else
            rowCount = Grid1.Rows.Count
            colCount = Grid1.Cols.Count
        End If

        ApplyHelperRange(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rowCount, colCount)
    End Sub

End Class
End Namespace
