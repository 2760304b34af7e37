' Runs a shortest-path search over nodes 1 to PeriodCount+1 that picks the periods where the
' running sum of BaseValues restarts, and handles optimizing, saving and opening the form's
' planning data. For each candidate edge, Dijkstra rebuilds the chosen periods from the Indices
' chain, prepares Allocations, Offsets and LastPeriod, calls FindeProduktionsPlan and then prices
' the result. The save and open handlers share _lastFilePath, so each dialog starts at the last
' file used, and both update the shared current path and the window title.
Namespace PMT
Partial Public Class StaticUncertainty
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Written to the saved file next to _runningTotal; nothing shown here assigns it.
    ''' </summary>
    Private _secondaryTotal As Double
    ''' <summary>
    ''' Shared by the save and open dialogs; empty means no file has been chosen yet, so save starts
    ''' blank and open starts at a resource default name.
    ''' </summary>
    Private _lastFilePath As String

    ''' <summary>
    ''' Labels hold the best total cost found from start and Indices the predecessor on that path,
    ''' with 0 ending the chain. A predecessor's label is not added to the edge cost, because each
    ''' edge is priced over the whole path through current and already includes the earlier periods.
    ''' </summary>
    Public Sub Dijkstra(ByVal start As Integer)
        ' Indexed 0 to 51, so PeriodCount+1 must not exceed 51; a node is open when its entry
        ' holds its own number.
        Dim openNodes(51) As Integer
        Dim idx As Integer
        Dim node As Integer
        Dim target As Integer
        Dim current As Integer
        Dim nodeCount As Integer
        Dim found As Integer
        Dim minLabel As Double
        Dim cost As Double

        'Initialisierung
        nodeCount = PeriodCount + 1
        For idx = 1 To nodeCount
            openNodes(idx) = 0
            ' 99999999 serves as infinity, so a node still at this label was never reached.
            Labels(idx) = 99999999
            Indices(idx) = 0
        Next

        'Setzen der Hilfsmarkierung des Anfangsknotens auf 0
        openNodes(start) = start
        Labels(start) = 0
        Array.Clear(Visited, 0, Visited.Length)

        ' Each pass settles one open node, and the loop ends once no node is open.
        Do
            For idx = 1 To nodeCount
                If openNodes(idx) > 0 Then
                    found = 1
                    Exit For
                Else
                    found = 0
                End If
            Next
            If found = 0 Then Exit Do

            'Knoten mit kleinster Hilfsmarkierung bestimmen
            minLabel = 99999999
            ' The strict comparison keeps the lowest-numbered node when labels tie.
            For idx = 1 To nodeCount
                If openNodes(idx) > 0 Then
                    If Labels(idx) < minLabel Then
                        minLabel = Labels(idx)
                        current = idx
                    End If
                End If
            Next

            ' Edges only go forward, so each later target is priced as the next restart after
            ' current.
            For target = current + 1 To nodeCount
                Array.Clear(Visited, 0, Visited.Length)
                ' Marks every node on current's predecessor chain, then current itself, as the
                ' periods chosen so far; start has Indices 0, so its chain is empty.
                node = Indices(current)
                Do While node <> 0
                    Visited(node) = 1
                    node = Indices(node)
                Loop
                Visited(current) = 1

                ' Allocations(0) stays 0 after clearing, so period 1 has a zero predecessor.
                ' Example: BaseValues 5, 3, 4, with only period 1 visited and target 4, give
                ' Allocations 5, 8, 12, because unvisited periods add to the previous total and
                ' visited ones restart it.
                Array.Clear(Allocations, 0, Allocations.Length)
                For idx = 1 To target - 1
                    If Visited(idx) = 0 Then
                        Allocations(idx) = Allocations(idx - 1) + BaseValues(idx)
                    Else
                        Allocations(idx) = BaseValues(idx)
                    End If
                Next

                ' Offsets lists the visited periods up to current in ascending order, followed by
                ' target, and LastPeriod counts the visited ones; visited 1 and 3 with target 5
                ' gives Offsets 1, 3, 5 and LastPeriod 2.
                idx = 0
                LastPeriod = 0
                For node = 1 To current
                    If Visited(node) = 1 Then
                        idx = idx + 1
                        Offsets(idx) = node
                        LastPeriod = LastPeriod + 1
                    End If
                Next
                idx = idx + 1
                Offsets(idx) = target

                ' Runs with this candidate's Allocations, Offsets and LastPeriod already in place;
                ' the cost loop below then reads Adjustments.
                FindeProduktionsPlan()

                ' Charges ExpectedValue once for each visited period before target, plus Factor
                ' times Adjustments for every period before target.
                cost = 0
                For node = 1 To target - 1
                    If Visited(node) = 1 Then
                        cost += ExpectedValue
                    End If
                    cost += Factor * Adjustments(node)
                Next
                CostMatrix(current, target) = cost

                ' A zero or negative cost never relaxes the target, so such an edge is ignored.
                If CostMatrix(current, target) > 0 Then
                    If Labels(target) > CostMatrix(current, target) Then
                        Labels(target) = CostMatrix(current, target)
                        Indices(target) = current
                        ' An improved target is reopened so that it gets settled later.
                        openNodes(target) = target
                    End If
                End If
            Next

            ' Closing current after its edges are priced keeps it from being selected again.
            openNodes(current) = 0
        Loop

    End Sub

    Private Sub OnOptimizeClick(ByVal sender As Object, ByVal e As EventArgs) Handles OptimierenToolStripMenuItem.Click
        Optimieren()
        ' Copies entries 0 to 50 after optimizing, so AmountsSnapshot holds the optimized amounts.
        For i As Integer = 0 To 50
            AmountsSnapshot(i) = Amounts(i)
        Next
    End Sub

#Region "Save/Load StaticUncertainty"
    ''' <summary>
    ''' Prefills the dialog with the last used path; on confirmation it saves, remembers the path,
    ''' publishes it as the current file and shows it in the title.
    ''' </summary>
    Private Sub OnSaveClick(ByVal sender As Object, ByVal e As EventArgs) Handles SpeichernToolStripMenuItem.Click
        Dim Path As SaveFileDialog = SaveFileDialog1
        Dim Filename As String
        With Path
            .DefaultExt = GetResource(25320)
            .Filter = GetResource(289250)
            .Title = Localization.SharedState.XmlFilter
            If _lastFilePath = "" Then
                .FileName = ""
            Else
                .FileName = _lastFilePath
            End If

            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Filename = .FileName
                SaveXMLFile(Filename)
                _lastFilePath = Filename
                Geometry.UiDefaults.CurrentFilePath = _lastFilePath
                Me.Text = Geometry.UiDefaults.TitleText & GetResource(2414) & Geometry.UiDefaults.CurrentFilePath
            End If
        End With
    End Sub

    Public Sub SaveXMLFile(ByVal PfadDateiName As String)
        Dim buffer As String = Space(1024)
        Dim fileNumber As Integer
        Dim line As String
        Dim period As Integer

        fileNumber = FreeFile()
        ' This is read from the result grid before the file is opened, so a failed conversion
        ' stops the save before any file is created or overwritten.
        _runningTotal = CDbl(CStr(GetGridCellValue(GetResultGrid(Me), 1, 7)))
        FileOpen(fileNumber, PfadDateiName, OpenMode.Output)
        ' Finally closes the file even if a write fails.
        Try

        line = LTrim(GetResource(25404))
        PrintLine(fileNumber, line)
        PrintLine(fileNumber, GetResource(25450))
        PrintLine(fileNumber, GetResource(25518))
        PrintLine(fileNumber, GetResource(289336))
        line = LTrim(GetResource(46124) & Format(PeriodCount, GetResource(2254)) & GetResource(46172))
        PrintLine(fileNumber, line)
        line = LTrim(GetResource(289366) & Format(ExpectedValue, GetResource(5492)) & GetResource(289408))
        PrintLine(fileNumber, line)
        line = LTrim(GetResource(282278) & Format(Factor, GetResource(291484)) & GetResource(282320))
        PrintLine(fileNumber, line)
        line = LTrim(GetResource(289440) & Format(_secondaryTotal, GetResource(6982)) & GetResource(289482))
        PrintLine(fileNumber, line)
        line = LTrim(GetResource(291508) & Format(_runningTotal, GetResource(6982)) & GetResource(291556))
        PrintLine(fileNumber, line)
        line = LTrim(GetResource(291594) & PreviousScale.ToString(CStr(GetResource(291484))) & GetResource(291642))
        PrintLine(fileNumber, line)
        PrintLine(fileNumber, GetResource(289514))

        ' Each period from 1 to PeriodCount gets its own block holding its index, base value,
        ' capacity, visited flag and amount.
        For period = 1 To PeriodCount
            PrintLine(fileNumber, GetResource(25742))
            PrintLine(fileNumber, GetResource(25766) & Format(period, GetResource(2254)) & GetResource(25806))
            PrintLine(fileNumber, GetResource(289544) & Format(BaseValues(period), GetResource(2440)) & GetResource(289584))
            PrintLine(fileNumber, GetResource(289616) & Format(Capacities(period), GetResource(2440)) & GetResource(289658))
            PrintLine(fileNumber, GetResource(289692) & Format(Visited(period), GetResource(2440)) & GetResource(289742))
            PrintLine(fileNumber, GetResource(47378) & Format(Amounts(period), GetResource(60084)) & GetResource(47428))
            PrintLine(fileNumber, GetResource(26110))
        Next

        PrintLine(fileNumber, GetResource(289784))
        PrintLine(fileNumber, GetResource(289816))
        line = LTrim(GetResource(26210))
        PrintLine(fileNumber, line)
        Finally
        FileClose(fileNumber)
        End Try

        ' Reached only when every write succeeded, since an exception propagates after Finally.
        Geometry.UiDefaults.ShowWarnings2 = False
    End Sub

    Private Sub OnOpenClick(ByVal sender As Object, ByVal e As EventArgs) Handles ÖffnenToolStripMenuItem.Click
        Dim Path As OpenFileDialog = OpenFileDialog1
        Dim Filename As String
        With Path
            .DefaultExt = GetResource(25320)
            .Filter = GetResource(289250)
            .Title = Localization.SharedState.FileFilter
            If _lastFilePath = "" Then
                .FileName = GetResource(289848)
            Else
                .FileName = _lastFilePath
            End If

            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Filename = .FileName
                ' The path is stored before opening, so the next dialog starts at it even if
                ' OpenXMLFile fails; the title names it only after a successful load.
                _lastFilePath = Filename
                OpenXMLFile(Filename)
                ' The title is updated only when the load left no unsaved changes.
                If Not HasUnsavedChanges Then
                    Geometry.UiDefaults.CurrentFilePath = _lastFilePath
                    Me.Text = Geometry.UiDefaults.TitleText & GetResource(2414) & Geometry.UiDefaults.CurrentFilePath
                End If
            End If
        End With

        ' This runs whether or not a file was chosen, so cancelling the dialog also resets when
        ' there are no unsaved changes.
        If Not HasUnsavedChanges Then
            Reset()
        End If
    End Sub
#End Region

End Class
End Namespace
