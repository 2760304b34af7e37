Imports System.Xml

Namespace PMT
Partial Public Class flabgl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads a project file into the form in a fixed order. It clears the working arrays, parses
    ''' the XML and checks its top-level structure. It then reads the entry count and two margin
    ''' values, followed by the per-entry records and the link list, all stored in
    ''' Geometry.UiDefaults. From the link table it derives, for each entry, its successors (Ranks,
    ''' ChildCounts) and predecessors (LinkSources, Durations). The link list must be read before
    ''' those scans, because they walk LinkTable. The predecessor data then fills the global system
    ''' grid and Priorities, and the text boxes are enabled at the end.
    ''' </summary>
    Public Sub OpenXMLFile(ByVal Pfaddateiname As String)
        Dim objDoc As XmlDocument
        Dim objnode As XmlNode
        Dim Gang As Integer
        Dim strWert As String
        Dim i As Integer
        Dim j As Integer


        objDoc = New XmlDocument
        objnode = Nothing
        ' Clearing first keeps values from a previously opened file from surviving into this one.
        ClearArrayRange(LabelValues, 0, LabelValues.Length)
        ClearArrayRange(RowStates, 0, RowStates.Length)
        ClearArrayRange(Thresholds, 0, RowStates.Length)
        ClearArrayRange(HiddenFlags, 0, RowStates.Length)
        ClearArrayRange(ColorIndices, 0, RowStates.Length)
        ' objDoc must be filled before any node is read. The two checks below compare child 1 of
        ' the document, then child 1 of that node, against lookup items, and stop with a critical
        ' message on a mismatch.
        LoadXmlFile(objDoc, Pfaddateiname)

        'Dateiformat prüfen
        If CompareStrings(GetNodeName(GetNodeAt(GetChildNodes(objDoc), 1)), GetLookupItem(26306), False) <> 0 Then
            ShowMessageBox(GetLookupItem(26370), MsgBoxStyle.Critical, GetFormText(Me))
            Exit Sub
        End If
        If CompareStrings(GetNodeName(GetNodeAt(GetChildNodes(GetNodeAt(GetChildNodes(objDoc), 1)), 1)), GetLookupItem(53966), False) <> 0 Then
            ShowMessageBox(GetLookupItem(26370), MsgBoxStyle.Critical, GetFormText(Me))
            Exit Sub
        End If

        objnode = SelectFirstNode(GetRootElement(objDoc), GetLookupItem(60400))
        Geometry.UiDefaults.MaxIndex = ParseInteger(GetInnerText(objnode))
        _maxIndex = Geometry.UiDefaults.MaxIndex
        ' A count above 30 caps both copies at 30, sets _fileLoaded and returns before any other
        ' value is read. The text boxes, grids and derived arrays are left untouched by this
        ' method in that case.
        If _maxIndex > 30 Then
            _fileLoaded = True
            Geometry.UiDefaults.MaxIndex = 30
            _maxIndex = 30
            Exit Sub
        End If
        SetTextBoxText(GetNpBox(Me), FormatValue(_maxIndex, GetLookupItem(2254)))

        objnode = SelectFirstNode(GetRootElement(objDoc), GetLookupItem(60522))
        strWert = TransformViaHelper(GetInnerText(objnode))
        BottomMargin = ParseSingle(ResolveHelperValue(FloatToText(BottomMargin)))
        BottomMargin = ParseSingle(strWert)
        SetTextBoxText(GetTimeBox(Me), FormatValue(BottomMargin, GetLookupItem(2440)))

        objnode = SelectFirstNode(GetRootElement(objDoc), GetLookupItem(60630))
        strWert = TransformViaHelper(GetInnerText(objnode))
        TopMargin = ParseSingle(ResolveHelperValue(strWert))
        TopMargin = ComputeLayoutScale(strWert)
        SetTextBoxText(GetQuantityBox(Me), FormatValue(TopMargin, GetLookupItem(2440)))

        ' The ratio is bottom over top, for example 480 / 8 = 60. With TopMargin at zero, Single
        ' division yields Infinity or NaN rather than raising an error.
        _threshold2 = BottomMargin / TopMargin
        SetTextBoxText(GetCycleTimeBox(Me), FormatValue(_threshold2, GetLookupItem(2440)))

        'Die Einträge einlesen
        For Each objnode In SelectFirstNode(GetRootElement(objDoc), GetLookupItem(60742))
            ' Each record is positional: child 0 holds the entry number used directly as the array
            ' index, child 1 the label, child 2 the factor, and children 3 and 4 the two size
            ' columns. The number must fall within the arrays' bounds.
            Gang = ParseInteger(GetInnerText(GetNodeAt(GetChildNodes(objnode), 0)))
            Geometry.UiDefaults.LabelTexts(Gang) = TrimWhitespace(GetInnerText(GetNodeAt(GetChildNodes(objnode), 1)))
            strWert = TransformViaHelper(GetInnerText(GetNodeAt(GetChildNodes(objnode), 2)))
            strWert = ResolveHelperValue(strWert)
            Geometry.UiDefaults.Factors(Gang) = ComputeLayoutScale(strWert)
            SetArrayValue2D(Geometry.UiDefaults.Sizes, Gang, 1, ParseInteger(GetInnerText(GetNodeAt(GetChildNodes(objnode), 3))))
            SetArrayValue2D(Geometry.UiDefaults.Sizes, Gang, 2, ParseInteger(GetInnerText(GetNodeAt(GetChildNodes(objnode), 4))))
        Next objnode

        'Die Verknüpfungen einlesen
        Geometry.UiDefaults.LinkCount = 0
        For Each objnode In SelectFirstNode(GetRootElement(objDoc), GetLookupItem(60852))
            Geometry.UiDefaults.LinkCount += 1
            ' LinkCount is 1-based and counts only the links in this file. Child 0 of each link is
            ' not read; child 1 is the source and child 2 the target.
            SetArrayValue2D(Geometry.UiDefaults.LinkTable, Geometry.UiDefaults.LinkCount, 1, ParseInteger(GetInnerText(GetNodeAt(GetChildNodes(objnode), 1))))
            SetArrayValue2D(Geometry.UiDefaults.LinkTable, Geometry.UiDefaults.LinkCount, 2, ParseInteger(GetInnerText(GetNodeAt(GetChildNodes(objnode), 2))))
        Next objnode

        'Nachfolger je Eintrag sammeln
        For Gang = 1 To Geometry.UiDefaults.MaxIndex
            ' j tracks ChildCounts(Gang), so successors fill Ranks columns 1..count. For links
            ' 1→3, 1→4 and 2→3, entry 1 gets a count of 2 with Ranks(1,1)=3 and Ranks(1,2)=4.
            Geometry.UiDefaults.ChildCounts(Gang) = 0
            j = 0
            For i = 1 To Geometry.UiDefaults.LinkCount
                If GetArrayValue2D(Geometry.UiDefaults.LinkTable, i, 1) = Gang Then
                    Geometry.UiDefaults.ChildCounts(Gang) += 1
                    j += 1
                    SetArrayValue2D(Geometry.UiDefaults.Ranks, Gang, j, GetArrayValue2D(Geometry.UiDefaults.LinkTable, i, 2))
                End If
            Next i
        Next Gang

        'Vorgänger je Eintrag sammeln
        For Gang = 1 To Geometry.UiDefaults.MaxIndex
            ' This mirrors the successor scan using targets. With the same links, entry 3 gets
            ' Durations(3)=2, LinkSources(3,1)=1 and LinkSources(3,2)=2.
            Geometry.UiDefaults.Durations(Gang) = 0
            j = 0
            For i = 1 To Geometry.UiDefaults.LinkCount
                If GetArrayValue2D(Geometry.UiDefaults.LinkTable, i, 2) = Gang Then
                    Geometry.UiDefaults.Durations(Gang) += 1
                    j += 1
                    SetArrayValue2D(Geometry.UiDefaults.LinkSources, Gang, j, GetArrayValue2D(Geometry.UiDefaults.LinkTable, i, 1))
                End If
            Next i
        Next Gang

        ResetChartData()
        SetTextBoxText(GetNpBox(Me), FormatValue(_maxIndex, ""))

        ' With zero entries, grid setup and the caption change are skipped entirely.
        If _maxIndex > 0 Then
            SetGridRowCount(GetRows(GetInputGrid(Me)), 2)
            SetGridRowCount(GetRows(GetProtocolGrid(Me)), 1)
            SetGridRowCount(GetRows(GetOutputGrid(Me)), 1)
            ShowValues = -1

            BeginGridUpdate(GetGlobalSystemGrid(Me))
            ClearGridContents(GetGlobalSystemGrid(Me))
            SetGridCellValue(GetGlobalSystemGrid(Me), 0, 0, GetLookupItem(60944))
            SetGridCellValue(GetGlobalSystemGrid(Me), 0, 1, GetLookupItem(59644))
            SetGridCellValue(GetGlobalSystemGrid(Me), 0, 2, Localization.SharedState.ColumnCaption)
            ' The grid gets row 0 for headers plus one row per entry.
            SetGridRowCount(GetRows(GetGlobalSystemGrid(Me)), _maxIndex + 1)

            For Gang = 1 To _maxIndex
                SetGridRow(GetGlobalSystemGrid(Me), Gang)
                SetGridCellValue(GetGlobalSystemGrid(Me), Gang, 0, Geometry.UiDefaults.LabelTexts(Gang))
            Next Gang

            For Gang = 1 To _maxIndex
                SetGridCellValue(GetGlobalSystemGrid(Me), Gang, 1, FormatValue(Geometry.UiDefaults.Factors(Gang), GetLookupItem(60084)))
            Next Gang

            ' Only the factor column, rows 1 through _maxIndex, receives the info background.
            _highlightRange = GetGridCellRange(GetGlobalSystemGrid(Me), 1, 1, _maxIndex, 1)
            SetCellStyleBackColor(_highlightRange.StyleNew, InfoColor())

            For Gang = 1 To _maxIndex
                For i = 1 To Geometry.UiDefaults.Durations(Gang)
                    ' Predecessor labels fill columns 2 onward, so column i+1 holds the i-th
                    ' predecessor.
                    SetGridCellValue(GetGlobalSystemGrid(Me), Gang, i + 1, Geometry.UiDefaults.LabelTexts(GetArrayValue2D(Geometry.UiDefaults.LinkSources, Gang, i)))
                Next i
            Next Gang

            EndGridUpdate(GetGlobalSystemGrid(Me))
            SetButtonText(GetPrimaryButton(Me), ConcatStrings(GetLookupItem(5418), Localization.SharedState.FileTitle))
        End If

        For Gang = 1 To _maxIndex
            ' Each entry's priority starts as its predecessor count.
            Priorities(Gang) = Geometry.UiDefaults.Durations(Gang)
        Next Gang

        bild3()
        ConcatStrings(GetLookupItem(5418), Localization.SharedState.FileTitle)
        ' These boxes are enabled only when loading runs to the end; both early exits leave them
        ' as they were.
        SetControlEnabled(GetQuantityBox(Me), True)
        SetControlEnabled(GetCycleTimeBox(Me), True)
        SetControlEnabled(GetTimeBox(Me), True)
        SetControlEnabled(GetNpBox(Me), True)

    End Sub


End Class
End Namespace
