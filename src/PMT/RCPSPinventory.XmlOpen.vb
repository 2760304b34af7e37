' Loads a project XML file into the form's activity, resource and link arrays, then rebuilds the
' grids and the Gantt view from them. The name of the root's second child must be one of four
' resource strings, and that name picks which of three activity-row layouts is read. Link rows
' fill LinkTable, and from it both per-activity successor lists and predecessor lists are derived.
' InitializeArrays runs before any parsing, while the grid sizing, FillResourceGrid, ResetArrays
' and the Gantt refresh run only after every array is filled.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow
Imports Lassalle.PrnFlow

Imports System.Xml
Imports Geometry
Imports Localization

Namespace PMT
Partial Public Class RCPSPinventory
    Inherits System.Windows.Forms.Form
    Sub OpenXMLFile(ByVal Pfaddateiname As String)

        Dim doc As XmlDocument = Nothing
        Dim DocKn As XmlNode = Nothing

        Dim i As Integer
        Dim j As Integer
        Dim strWarengruppe As String
        Dim strGewerk As String
        Dim strFace As String

        Dim strName As String
        Dim strAttribut As String
        Dim intStelle As Integer
        Dim intLevel As Integer

        Dim XMLnf As XmlNode

        Dim cX As Single


        doc = New XmlDocument()
        DocKn = Nothing

        ' These four section names are the only accepted names for the root's second child, and
        ' later branches compare against them.
        strGewerk = GetResourceByIndex(53980)
        strWarengruppe = GetResourceByIndex(53992)
        strFace = GetResourceByIndex(53954)
        strAttribut = GetResourceByIndex(175918)

        InitializeArrays()

        ' XmlDocument.Load throws on a missing or malformed file, and nothing here catches it, so
        ' the exception reaches the caller.
        doc.Load(Pfaddateiname)

        ' Index 1 assumes a node, usually the XML declaration, comes before the root element. A
        ' file with only the root leaves index 1 empty, so the message is shown for it.
        If doc.ChildNodes.Item(1) Is Nothing OrElse doc.ChildNodes.Item(1).Name <> GetResourceByIndex(26306) Then
            MsgBox(GetResourceByIndex(26370), MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        ' Index 1 is the root's second child, so the section element must follow exactly one other
        ' node under the root.
        If Not (doc.ChildNodes.Item(1).ChildNodes.Item(1).Name = strWarengruppe Or doc.ChildNodes.Item(1).ChildNodes.Item(1).Name = strGewerk Or doc.ChildNodes.Item(1).ChildNodes.Item(1).Name = strFace Or doc.ChildNodes.Item(1).ChildNodes.Item(1).Name = strAttribut) Then
            MsgBox(GetResourceByIndex(26370), MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        strName = doc.ChildNodes.Item(1).ChildNodes.Item(1).Name

        DocKn = doc.DocumentElement.SelectSingleNode(GetResourceByIndex(176046) & strName & GetResourceByIndex(176114))

        ' A count above 30 is rejected before MaxIndex or _activityCount change: 30 loads, while
        ' 31 shows the message and exits.
        If CInt(DocKn.InnerText) > 30 Then
            MsgBox(GetResourceByIndex(176158), MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        ' MaxIndex and _activityCount hold the same count, and the loops below run from 1 to that
        ' value.
        UiDefaults.MaxIndex = CInt(DocKn.InnerText)
        _activityCount = UiDefaults.MaxIndex

        GetNpBox(Me).Text = Format(_activityCount, GetResourceByIndex(2254))

        ' The strGewerk section carries no resource data here, and its resource values are fixed
        ' further down instead.
        If strName <> strGewerk Then

            ' A failure anywhere in this block is swallowed and ends the start reading, while
            ' start rows read before the failure keep their values.
            Try

                DocKn = doc.DocumentElement.SelectSingleNode(GetResourceByIndex(176046) & strName & GetResourceByIndex(181318))
                _resourceCount = CInt(DocKn.InnerText)

                For Each DocKn In doc.DocumentElement.SelectSingleNode(GetResourceByIndex(176046) & strName & GetResourceByIndex(181356))
                    ' The array index comes from the file's first child, so rows may appear in any
                    ' order.
                    i = CInt(DocKn.ChildNodes.Item(0).InnerText)
                    ActivityStarts(i) = CInt(Trim(DocKn.ChildNodes.Item(1).InnerText))
                Next

            Catch ex As Exception

            End Try

            XMLnf = doc.DocumentElement.SelectSingleNode(GetResourceByIndex(176046) & strName & GetResourceByIndex(263198))

            ' The horizon is optional, and a missing node or unparsable text leaves
            ' ScheduleHorizon unchanged.
            If Not XMLnf Is Nothing Then

                Try

                    ScheduleHorizon = CInt(XMLnf.InnerText)

                Catch ex As Exception

                End Try

            End If

        End If

        ' These arrays are cleared so that activities without entries in this file read as zero
        ' rather than keeping earlier values.
        Array.Clear(_precedenceMatrix, 0, _precedenceMatrix.Length)
        Array.Clear(ActivityDurations, 0, ActivityDurations.Length)
        Array.Clear(ActivityTargets, 0, ActivityTargets.Length)

        For Each DocKn In doc.DocumentElement.SelectSingleNode(GetResourceByIndex(176046) & strName & GetResourceByIndex(176432))

            ' Each row has its own Try, so a bad field skips only the rest of that row, and fields
            ' assigned before it stay set.
            Try

                If strName = GetResourceByIndex(53992) Then

                    i = CInt(DocKn.ChildNodes.Item(0).InnerText)
                    UiDefaults.LabelTexts(i) = Trim(DocKn.ChildNodes.Item(1).InnerText)
                    UiDefaults.Factors(i) = CSng(DocKn.ChildNodes.Item(2).InnerText)
                    ColorIndexes(i) = CInt(CSng(DocKn.ChildNodes.Item(3).InnerText))
                    SecondaryLabels(i) = CInt(CSng(DocKn.ChildNodes.Item(4).InnerText))
                    ' The row sets one cell: fields 3 and 4 of "2" and "5" give
                    ' _precedenceMatrix(i, 2) = 5, and CInt(CSng) accepts decimal text, rounding
                    ' "2.5" to 2.
                    _precedenceMatrix(i, ColorIndexes(i)) = SecondaryLabels(i)
                    UiDefaults.Sizes(i, 1) = CInt(DocKn.ChildNodes.Item(5).InnerText)
                    UiDefaults.Sizes(i, 2) = CInt(DocKn.ChildNodes.Item(6).InnerText)

                ElseIf strName = GetResourceByIndex(53980) Then

                    i = CInt(DocKn.ChildNodes.Item(0).InnerText)
                    UiDefaults.LabelTexts(i) = Trim(DocKn.ChildNodes.Item(1).InnerText)
                    UiDefaults.Factors(i) = CSng(DocKn.ChildNodes.Item(2).InnerText)
                    UiDefaults.Sizes(i, 1) = CInt(DocKn.ChildNodes.Item(3).InnerText)
                    UiDefaults.Sizes(i, 2) = CInt(DocKn.ChildNodes.Item(4).InnerText)

                Else

                    i = CInt(DocKn.ChildNodes.Item(0).InnerText)
                    UiDefaults.LabelTexts(i) = Trim(DocKn.ChildNodes.Item(1).InnerText)
                    UiDefaults.Factors(i) = CSng(DocKn.ChildNodes.Item(2).InnerText)

                    ' Each nested item supplies a column and a value, and the value passes through
                    ' ConvertWithConverter and then CInt rounding.
                    For Each FlächenObjekt As XmlNode In DocKn.SelectSingleNode(GetResourceByIndex(181382))

                        intLevel = CInt(FlächenObjekt.ChildNodes.Item(0).InnerText)
                        cX = CSng(ConvertWithConverter(FlächenObjekt.ChildNodes.Item(1).InnerText))
                        _precedenceMatrix(i, intLevel) = CInt(cX)

                    Next

                    Dim EinbauNode As XmlNode = DocKn.SelectSingleNode(GetResourceByIndex(181406))
                    Dim AusbauNode As XmlNode = DocKn.SelectSingleNode(GetResourceByIndex(181428))

                    ' If either named node is missing, the exception is caught by the row's Try,
                    ' and the optional durations and targets of that row are then not read.
                    UiDefaults.Sizes(i, 1) = CInt(EinbauNode.InnerText)
                    UiDefaults.Sizes(i, 2) = CInt(AusbauNode.InnerText)

                    Dim nodePlanAus As XmlNode
                    nodePlanAus = DocKn.SelectSingleNode(GetResourceByIndex(263248))

                    Dim nodePlanEinbau As XmlNode

                    If Not nodePlanAus Is Nothing Then

                        Try

                            ActivityDurations(i) = CInt(ParseNumber(nodePlanAus.InnerText))

                        Catch ex As Exception
                            ' Unparsable text stores 0, while a missing node keeps the cleared 0.
                            ActivityDurations(i) = 0
                        End Try

                    End If

                    nodePlanEinbau = DocKn.SelectSingleNode(GetResourceByIndex(263280))

                    If Not nodePlanEinbau Is Nothing Then

                        Try

                            ActivityTargets(i) = CInt(ParseNumber(nodePlanEinbau.InnerText))

                        Catch ex As Exception
                            ActivityTargets(i) = 0
                        End Try

                    End If

                End If

            Catch ex As Exception

            End Try

        Next

        ' The link counter restarts so that link rows are numbered from 1.
        UiDefaults.LinkCount = 0

        For Each DocKn In doc.DocumentElement.SelectSingleNode(GetResourceByIndex(176046) & strName & GetResourceByIndex(176464))

            UiDefaults.LinkCount = UiDefaults.LinkCount + 1

            ' Child 0 of a link row is not read, and these conversions sit outside any Try, so
            ' unparsable text propagates out of OpenXMLFile.
            UiDefaults.LinkTable(UiDefaults.LinkCount, 1) = CInt(DocKn.ChildNodes.Item(1).InnerText)
            UiDefaults.LinkTable(UiDefaults.LinkCount, 2) = CInt(DocKn.ChildNodes.Item(2).InnerText)

            ' An optional fourth child stores a value in Slots, keyed by the link's from/to pair.
            If Not DocKn.ChildNodes.Item(3) Is Nothing Then

                Try

                    UiDefaults.Slots(UiDefaults.LinkTable(UiDefaults.LinkCount, 1), UiDefaults.LinkTable(UiDefaults.LinkCount, 2)) = CSng(DocKn.ChildNodes.Item(3).InnerText)

                Catch ex As Exception

                End Try

            End If

        Next

        ' For strGewerk, there is one resource with start 10, and every activity gets column 1
        ' with value 1.
        If strName = GetResourceByIndex(53980) Then

            _resourceCount = 1
            ActivityStarts(1) = 10

            For i = 1 To _activityCount
                ColorIndexes(i) = 1
                SecondaryLabels(i) = 1
                _precedenceMatrix(i, 1) = 1
            Next

        End If

        ' Successor lists are built in file order: links (1,2), (1,3) and (2,3) give
        ' ChildCounts(1) = 2, Ranks(1,1) = 2 and Ranks(1,2) = 3.
        For i = 1 To UiDefaults.MaxIndex

            UiDefaults.ChildCounts(i) = 0
            intStelle = 0

            For j = 1 To UiDefaults.LinkCount

                If UiDefaults.LinkTable(j, 1) = i Then
                    UiDefaults.ChildCounts(i) = UiDefaults.ChildCounts(i) + 1
                    intStelle = intStelle + 1
                    UiDefaults.Ranks(i, intStelle) = UiDefaults.LinkTable(j, 2)
                End If

            Next

        Next

        ' This mirrors the loop above for incoming links, so the same links give Durations(3) = 2,
        ' PredecessorTable(3,1) = 1 and PredecessorTable(3,2) = 2.
        For i = 1 To UiDefaults.MaxIndex

            UiDefaults.Durations(i) = 0
            intStelle = 0

            For j = 1 To UiDefaults.LinkCount

                If UiDefaults.LinkTable(j, 2) = i Then
                    UiDefaults.Durations(i) = UiDefaults.Durations(i) + 1
                    intStelle = intStelle + 1
                    UiDefaults.PredecessorTable(i, intStelle) = UiDefaults.LinkTable(j, 1)
                End If

            Next

        Next

        GetSystemGrid(Me).Clear(ClearFlags.Content)
        GetResultGrid(Me).Clear(ClearFlags.Content)

        GetList2Grid(Me).Rows.Count = 1

        ' This replaces the text set earlier, this time with an empty format string.
        GetNpBox(Me).Text = Format(_activityCount, "")

        ' Each grid gets one row per activity plus row 0.
        GetSystemGrid(Me).Rows.Count = _activityCount + 1
        GetResultGrid(Me).Rows.Count = _activityCount + 1

        FillResourceGrid()

        GetFirstButton(Me).Text = GetResourceByIndex(5418) & SharedState.ProjectTitle
        GetFirstButton(Me).Enabled = True

        ' Timestamps and the ResetArrays state are cleared after parsing so that bild3 and the
        ' Gantt redraw start from the new data.
        Array.Clear(_timestamps, 0, _timestamps.Length)

        ResetArrays()
        bild3(0)

        ResetGantt(GetFirstGantt(Me))
        RefreshGantt(GetFirstGantt(Me))

        ' In step mode, the next button is shown but stays disabled.
        If GetSchrittweiseToolStripMenuItem(Me).Checked Then
            GetNextLabel(Me).Text = SharedState.ProjectTitle
            GetNextButton(Me).Visible = True
            GetNextButton(Me).Enabled = False
        End If

        ' For strGewerk, this shows the fixed count of 1.
        GetNrBox(Me).Text = _resourceCount.ToString()

    End Sub



End Class
End Namespace
