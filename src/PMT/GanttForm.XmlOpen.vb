' Loads a project network from an XML file into the form's planning arrays, then resets the grids
' and Gantt chart to match it. OpenXMLFile checks the root and plan-type element names against
' localized resource strings. It then reads the node count, per-activity data and links through
' XPath paths that are built from resource fragments around the plan-type name. One of three
' branches handles the layout of each plan type. Shared code afterwards turns LinkTable into
' successor and predecessor lists, so MaxIndex and LinkCount must already be set when it runs.
Imports System.Xml
Imports System.Management
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Localization

Namespace PMT
Partial Public Class GanttForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns early with a critical message box if the structure is wrong or the node count is
    ''' above 30. Exceptions from doc.Load, and from unguarded conversions of the count or link
    ''' endpoints, are not caught here and reach the caller.
    ''' </summary>
    Public Sub OpenXMLFile(Pfaddateiname As String)
        Dim doc As System.Xml.XmlDocument
        Dim knoten As XmlNode
        Dim stet As Integer
        Dim planTyp2 As String
        Dim planTyp1 As String
        Dim planTyp3 As String
        Dim planTyp4 As String
        Dim netzTyp As String
        Dim zeile As Integer
        Dim rang As Integer
        Dim nachfolger As Integer
        Dim wert As Single

        doc = New System.Xml.XmlDocument()
        ' With no resolver, external DTDs and entities are not fetched while the file loads.
        doc.XmlResolver = Nothing
        knoten = Nothing
        ' Results are cleared before loading, so a rejected file still leaves them empty.
        ClearResultArrays()
        doc.Load(Pfaddateiname)

        ' The root is expected at child index 1, with index 0 taken by a prolog node such as the
        ' XML declaration. A file whose root is the first child fails this check.
        If doc.ChildNodes.Count <= 1 OrElse doc.ChildNodes.Item(1).Name <> CStr(GetResourceObject(26306)) Then
            MsgBox(GetResourceObject(26370), MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        planTyp1 = CStr(GetResourceObject(53980))
        planTyp2 = CStr(GetResourceObject(53992))
        planTyp3 = CStr(GetResourceObject(53954))
        planTyp4 = CStr(GetResourceObject(175918))

        ' The root's second child (index 1) names the plan type, and it must match one of the four
        ' resource names.
        If doc.ChildNodes.Item(1).ChildNodes.Count <= 1 OrElse Not ((doc.ChildNodes.Item(1).ChildNodes.Item(1).Name = planTyp2) Or (doc.ChildNodes.Item(1).ChildNodes.Item(1).Name = planTyp1) Or (doc.ChildNodes.Item(1).ChildNodes.Item(1).Name = planTyp3) Or (doc.ChildNodes.Item(1).ChildNodes.Item(1).Name = planTyp4)) Then
            MsgBox(GetResourceObject(26370), MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        netzTyp = doc.ChildNodes.Item(1).ChildNodes.Item(1).Name

        Select Case netzTyp
            Case planTyp1
                ' The path is prefix, plan-type name, then suffix, so every type keeps its
                ' sections under its own element. Non-numeric count text makes CInt throw out of
                ' the method.
                knoten = doc.DocumentElement.SelectSingleNode(CStr(GetResourceObject(176046)) & netzTyp & CStr(GetResourceObject(176114)))
                If CInt(knoten.InnerText) > 30 Then
                    MsgBox(GetResourceObject(176158), MsgBoxStyle.Critical, Me.Text)
                    Exit Sub
                End If
                ' MaxIndex bounds the link-derivation loops below, and RowCount sets the grid
                ' sizes.
                UiDefaults.MaxIndex = CInt(knoten.InnerText)
                RowCount = UiDefaults.MaxIndex
                SetTextBoxText(GetNpBox(Me), Format(RowCount, CStr(GetResourceObject(2254))))

                ' For Each over the selected node walks its child elements. Each entry holds
                ' index, label, factor, width and height by position. Fields set before a parse
                ' failure stay set; only the rest of that entry is skipped.
                For Each knoten In doc.DocumentElement.SelectSingleNode(CStr(GetResourceObject(176046)) & netzTyp & CStr(GetResourceObject(176432)))
                    Try
                        stet = CInt(knoten.ChildNodes.Item(0).InnerText)
                        UiDefaults.LabelTexts(stet) = Trim(knoten.ChildNodes.Item(1).InnerText)
                        UiDefaults.Factors(stet) = CSng(knoten.ChildNodes.Item(2).InnerText)
                        UiDefaults.Sizes(stet, 1) = CInt(knoten.ChildNodes.Item(3).InnerText)
                        UiDefaults.Sizes(stet, 2) = CInt(knoten.ChildNodes.Item(4).InnerText)
                    Catch
                    End Try
                Next

                ' LinkCount is incremented before use, so LinkTable rows start at 1. Child 0 of a
                ' link is not read. Children 1 and 2 are source and target, and an optional child
                ' 3 is a value stored in _gridValues(source, target), with parse failures ignored.
                UiDefaults.LinkCount = 0
                For Each knoten In doc.DocumentElement.SelectSingleNode(CStr(GetResourceObject(176046)) & netzTyp & CStr(GetResourceObject(176464)))
                    UiDefaults.LinkCount = UiDefaults.LinkCount + 1
                    UiDefaults.LinkTable(UiDefaults.LinkCount, 1) = CInt(knoten.ChildNodes.Item(1).InnerText)
                    UiDefaults.LinkTable(UiDefaults.LinkCount, 2) = CInt(knoten.ChildNodes.Item(2).InnerText)
                    If knoten.ChildNodes.Item(3) IsNot Nothing Then
                        Try
                            _gridValues(UiDefaults.LinkTable(UiDefaults.LinkCount, 1), UiDefaults.LinkTable(UiDefaults.LinkCount, 2)) = CSng(knoten.ChildNodes.Item(3).InnerText)
                        Catch
                        End Try
                    End If
                Next

            ' This layout adds an optional activity-count and ratio section, and its activity
            ' entries carry level and raw value at positions 3 and 4 ahead of the sizes.
            Case planTyp2
                knoten = doc.DocumentElement.SelectSingleNode(CStr(GetResourceObject(176046)) & netzTyp & CStr(GetResourceObject(176114)))
                If CInt(knoten.InnerText) > 30 Then
                    MsgBox(GetResourceObject(176158), MsgBoxStyle.Critical, Me.Text)
                    Exit Sub
                End If
                UiDefaults.MaxIndex = CInt(knoten.InnerText)
                RowCount = UiDefaults.MaxIndex
                SetTextBoxText(GetNpBox(Me), Format(RowCount, CStr(GetResourceObject(2254))))

                ' One Try covers the whole ratio section, so a bad entry stops the remaining
                ' ratios but keeps those already read.
                Try
                    knoten = doc.DocumentElement.SelectSingleNode(CStr(GetResourceObject(176046)) & netzTyp & CStr(GetResourceObject(181318)))
                    If knoten IsNot Nothing Then
                        _activityCount = CInt(knoten.InnerText)
                        For Each knoten In doc.DocumentElement.SelectSingleNode(CStr(GetResourceObject(176046)) & netzTyp & CStr(GetResourceObject(181356)))
                            stet = CInt(knoten.ChildNodes.Item(0).InnerText)
                            FillRatios(stet) = CSng(Trim(knoten.ChildNodes.Item(1).InnerText))
                        Next
                    End If
                Catch
                End Try

                For Each knoten In doc.DocumentElement.SelectSingleNode(CStr(GetResourceObject(176046)) & netzTyp & CStr(GetResourceObject(176432)))
                    Try
                        stet = CInt(knoten.ChildNodes.Item(0).InnerText)
                        UiDefaults.LabelTexts(stet) = Trim(knoten.ChildNodes.Item(1).InnerText)
                        UiDefaults.Factors(stet) = CSng(knoten.ChildNodes.Item(2).InnerText)
                        ' Parsing through CSng accepts decimal text, and CInt then rounds half to
                        ' even: "2.6" gives 3, "2.5" gives 2.
                        Levels(stet) = CInt(CSng(knoten.ChildNodes.Item(3).InnerText))
                        RawValues(stet) = CSng(knoten.ChildNodes.Item(4).InnerText)
                        UiDefaults.Sizes(stet, 1) = CInt(knoten.ChildNodes.Item(5).InnerText)
                        UiDefaults.Sizes(stet, 2) = CInt(knoten.ChildNodes.Item(6).InnerText)
                    Catch
                    End Try
                Next

                UiDefaults.LinkCount = 0
                For Each knoten In doc.DocumentElement.SelectSingleNode(CStr(GetResourceObject(176046)) & netzTyp & CStr(GetResourceObject(176464)))
                    UiDefaults.LinkCount = UiDefaults.LinkCount + 1
                    UiDefaults.LinkTable(UiDefaults.LinkCount, 1) = CInt(knoten.ChildNodes.Item(1).InnerText)
                    UiDefaults.LinkTable(UiDefaults.LinkCount, 2) = CInt(knoten.ChildNodes.Item(2).InnerText)
                    If knoten.ChildNodes.Item(3) IsNot Nothing Then
                        Try
                            _gridValues(UiDefaults.LinkTable(UiDefaults.LinkCount, 1), UiDefaults.LinkTable(UiDefaults.LinkCount, 2)) = CSng(knoten.ChildNodes.Item(3).InnerText)
                        Catch
                        End Try
                    End If
                Next

            ' Here each activity lists successors with values, and width and height are found by
            ' element name rather than by position.
            Case planTyp3, planTyp4
                knoten = doc.DocumentElement.SelectSingleNode(CStr(GetResourceObject(176046)) & netzTyp & CStr(GetResourceObject(176114)))
                If CInt(knoten.InnerText) > 30 Then
                    MsgBox(GetResourceObject(176158), MsgBoxStyle.Critical, Me.Text)
                    Exit Sub
                End If
                UiDefaults.MaxIndex = CInt(knoten.InnerText)
                RowCount = UiDefaults.MaxIndex
                SetTextBoxText(GetNpBox(Me), Format(RowCount, CStr(GetResourceObject(2254))))

                For Each knoten In doc.DocumentElement.SelectSingleNode(CStr(GetResourceObject(176046)) & netzTyp & CStr(GetResourceObject(176432)))
                    ' Each activity gets a fresh 0..30 table. A successor index above 30 throws,
                    ' and the throw skips this activity's level, raw value and sizes.
                    Dim tab(30, 30) As Integer
                    Try
                        stet = CInt(knoten.ChildNodes.Item(0).InnerText)
                        UiDefaults.LabelTexts(stet) = Trim(knoten.ChildNodes.Item(1).InnerText)
                        UiDefaults.Factors(stet) = CSng(knoten.ChildNodes.Item(2).InnerText)

                        ' Each successor value is truncated to Integer by CInt before it is stored
                        ' at tab(activity, successor).
                        For Each nk As XmlNode In knoten.SelectSingleNode(CStr(GetResourceObject(181382)))
                            nachfolger = CInt(nk.ChildNodes.Item(0).InnerText)
                            wert = CSng(nk.ChildNodes.Item(1).InnerText)
                            tab(stet, nachfolger) = CInt(wert)
                        Next

                        Levels(stet) = 1
                        ' Only the value for successor 1 is kept. Successors (1, 4.0) and (3, 2.0)
                        ' give RawValues = 4, and with no successor 1 it is 0.
                        RawValues(stet) = tab(stet, 1)
                        ' A missing width or height element makes InnerText throw, and the catch
                        ' leaves that activity's sizes unchanged.
                        Dim breiteKnoten As XmlNode = knoten.SelectSingleNode(CStr(GetResourceObject(181406)))
                        Dim hoeheKnoten As XmlNode = knoten.SelectSingleNode(CStr(GetResourceObject(181428)))
                        UiDefaults.Sizes(stet, 1) = CInt(breiteKnoten.InnerText)
                        UiDefaults.Sizes(stet, 2) = CInt(hoeheKnoten.InnerText)
                    Catch ex As Exception
                    End Try
                Next

                UiDefaults.LinkCount = 0
                For Each knoten In doc.DocumentElement.SelectSingleNode(CStr(GetResourceObject(176046)) & netzTyp & CStr(GetResourceObject(176464)))
                    UiDefaults.LinkCount = UiDefaults.LinkCount + 1
                    UiDefaults.LinkTable(UiDefaults.LinkCount, 1) = CInt(knoten.ChildNodes.Item(1).InnerText)
                    UiDefaults.LinkTable(UiDefaults.LinkCount, 2) = CInt(knoten.ChildNodes.Item(2).InnerText)
                    If knoten.ChildNodes.Item(3) IsNot Nothing Then
                        Try
                            _gridValues(UiDefaults.LinkTable(UiDefaults.LinkCount, 1), UiDefaults.LinkTable(UiDefaults.LinkCount, 2)) = CSng(knoten.ChildNodes.Item(3).InnerText)
                        Catch
                        End Try
                    End If
                Next
        End Select

        ' This plan type carries no level or ratio data, so one activity with ratio 1 is assumed,
        ' and every row gets level 1 and raw value 1.
        If netzTyp = CStr(GetResourceObject(53980)) Then
            _activityCount = 1
            FillRatios(1) = 1
            For stet = 1 To RowCount
                Levels(stet) = 1
                RawValues(stet) = 1
            Next
        End If

        ' Builds successor lists in link order. For links (1,2), (1,3), (2,3): ChildCounts(1)=2,
        ' Ranks(1,1)=2, Ranks(1,2)=3. Ranks slots past the count are not cleared, so readers must
        ' stop at ChildCounts.
        For stet = 1 To UiDefaults.MaxIndex
            UiDefaults.ChildCounts(stet) = 0
            rang = 0
            For zeile = 1 To UiDefaults.LinkCount
                If UiDefaults.LinkTable(zeile, 1) = stet Then
                    UiDefaults.ChildCounts(stet) = UiDefaults.ChildCounts(stet) + 1
                    rang = rang + 1
                    UiDefaults.Ranks(stet, rang) = UiDefaults.LinkTable(zeile, 2)
                End If
            Next
        Next

        ' The mirror pass counts incoming links in Durations and lists their sources in
        ' PredecessorTable. With the same links, Durations(3)=2, PredecessorTable(3,1)=1 and
        ' PredecessorTable(3,2)=2.
        For stet = 1 To UiDefaults.MaxIndex
            UiDefaults.Durations(stet) = 0
            rang = 0
            For zeile = 1 To UiDefaults.LinkCount
                If UiDefaults.LinkTable(zeile, 2) = stet Then
                    UiDefaults.Durations(stet) = UiDefaults.Durations(stet) + 1
                    rang = rang + 1
                    UiDefaults.PredecessorTable(stet, rang) = UiDefaults.LinkTable(zeile, 1)
                End If
            Next
        Next

        ' The grids are cleared and resized to RowCount + 1 rows before InitializeGridContent runs
        ' against the newly loaded arrays.
        ClearGrid(GetGlsys(Me), ClearFlags.Content)
        ClearGrid(GetErgeb(Me), ClearFlags.Content)
        SetRowCount(GetRows(GetList2(Me)), 1)
        ' The box set during parsing is written again, now with an empty format string.
        SetTextBoxText(GetNpBox(Me), Format(RowCount, ""))
        SetRowCount(GetRows(GetGlsys(Me)), RowCount + 1)
        SetRowCount(GetRows(GetErgeb(Me)), RowCount + 1)
        InitializeGridContent()
        SetButtonBaseText(GetButton1(Me), CStr(GetResourceObject(5418)) & SharedState.StatusText)
        SetControlEnabled(GetButton1(Me), True)
        ' Duration ticks and result values are zeroed so that nothing computed from the previous
        ' network is still shown.
        Array.Clear(_durationTicks, 0, _durationTicks.Length)
        ResetResultValues()
        bild3(0)
        ' The Gantt chart is reset before it is redrawn.
        ResetGantt(GetPomGanttChart(Me))
        RefreshGantt(GetPomGanttChart(Me))

        ' In step-by-step mode the next button is shown but stays disabled.
        If IsMenuItemChecked(GetSchrittweiseMenuItem(Me)) Then
            SetLabelText(GetNextLabel(Me), SharedState.StatusText)
            SetControlVisible(GetNextButton(Me), True)
            SetControlEnabled(GetNextButton(Me), False)
        End If
    End Sub
End Class
End Namespace
