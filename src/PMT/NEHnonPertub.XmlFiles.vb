' Writes a two-dimensional grid of single values and a one-dimensional row of values to a file as
' markup text, and reads such a file back with an XmlDocument. The save path writes a header with
' the two counts, then one block per grid cell, then one block per row entry, building each line
' from looked-up fragments. The open path asks for a file, remembers its path in the form title
' and shared defaults, then loads it. Loading fills _cellValues, RowValues and the two counts, and
' sets _loadFailed so that OnOpenClick can decide whether to call mataufbau afterwards.
Option Explicit On
Imports System.Xml

Namespace PMT
Partial Public Class NEHnonPertub
    Inherits System.Windows.Forms.Form

    Public Sub SaveXMLFile(ByVal PfadDateiName As String)
        Dim i As Integer, u As Integer
        Dim line As String
        Dim fnr As Integer

        fnr = FreeFile()
        ' Output mode creates or truncates the file; the Finally block closes the handle even if a
        ' write throws.
        FileOpen(fnr, PfadDateiName, OpenMode.Output)
        Try
        ClearGrid(GetList1(Me))
        ConfigureGrid()

        line = LTrim(LookupByIndex(25404))
        PrintLine(fnr, line)
        PrintLine(fnr, LookupByIndex(25450))
        PrintLine(fnr, LookupByIndex(25518))
        PrintLine(fnr, LookupByIndex(203122))
        line = LTrim(LookupByIndex(46038) & Format(_columnCount, LookupByIndex(2254)) & LookupByIndex(46086))
        PrintLine(fnr, line)
        line = LTrim(LookupByIndex(203142) & Format(ColumnCount, LookupByIndex(2254)) & LookupByIndex(203192))
        PrintLine(fnr, line)
        PrintLine(fnr, LookupByIndex(25696))

        ' The outer loop runs over ColumnCount and the inner loop over _columnCount, both from 1,
        ' writing five lines per cell; with ColumnCount=2 and _columnCount=3 that gives 6 blocks
        ' and 30 lines. _cellValues must cover both ranges.
        For i = 1 To ColumnCount
            For u = 1 To _columnCount
                PrintLine(fnr, LookupByIndex(25742))
                PrintLine(fnr, LookupByIndex(203232) & Format(i, LookupByIndex(2254)) & LookupByIndex(203278))
                PrintLine(fnr, LookupByIndex(100576) & Format(u, LookupByIndex(2254)) & LookupByIndex(47470))
                PrintLine(fnr, LookupByIndex(25838) & Format(_cellValues(i, u), LookupByIndex(2440)) & LookupByIndex(25898))
                PrintLine(fnr, LookupByIndex(26110))
            Next
        Next
        PrintLine(fnr, LookupByIndex(26136))
        PrintLine(fnr, LookupByIndex(203316))

        ' Each RowValues entry gets a four-line block keyed by its index u, using the same index
        ' and value fragments as the grid blocks.
        For u = 1 To _columnCount
            PrintLine(fnr, LookupByIndex(203354))
            PrintLine(fnr, LookupByIndex(100576) & Format(u, LookupByIndex(2254)) & LookupByIndex(47470))
            PrintLine(fnr, LookupByIndex(203388) & Format(RowValues(u), LookupByIndex(2440)) & LookupByIndex(203432))
            PrintLine(fnr, LookupByIndex(26074))
        Next
        PrintLine(fnr, LookupByIndex(203468))
        PrintLine(fnr, LookupByIndex(203508))
        line = LTrim(LookupByIndex(26210))
        PrintLine(fnr, line)
        Finally
        FileClose(fnr)
        End Try
        ' This line is reached only when no exception escaped the Try, since the Finally block
        ' does not stop the exception from propagating.
        Geometry.UiDefaults.ShowWarnings2 = False
    End Sub

    Private Sub OnOpenClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles OeffnenToolStripMenuItem.Click
        Dim Datafile As String, FileDialog As OpenFileDialog

        FileDialog = GetOpenFileDialog(Me)
        FileDialog.DefaultExt = LookupByIndex(25320)
        FileDialog.Filter = LookupByIndex(203056)
        FileDialog.Title = Localization.SharedState.FileFilter
        ' When no file has been opened in this form yet, the dialog gets a default name instead of
        ' an empty one.
        If _lastFilePath = "" Then
            FileDialog.FileName = LookupByIndex(203530)
        Else
            FileDialog.FileName = _lastFilePath
        End If
        If FileDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Datafile = FileDialog.FileName
            _lastFilePath = Datafile
            Geometry.UiDefaults.CurrentFilePath = _lastFilePath
            Me.Text = Geometry.UiDefaults.TitleText & LookupByIndex(2414) & Geometry.UiDefaults.CurrentFilePath
            Call OpenXMLFile(Datafile)
        End If
        ' This check also runs after a cancelled dialog, so it reads whatever _loadFailed the
        ' previous load left.
        If Not _loadFailed Then
            Call mataufbau()
        End If
    End Sub

    Public Sub OpenXMLFile(ByVal Pfaddateiname As String)
        Dim XmlDom As System.Xml.XmlDocument
        Dim KopfNode As XmlNode
        Dim ChildNode As XmlNode
        Dim ChildNode2 As XmlNode
        Dim s As String, p As String
        Dim feldnr As Integer, Krit As Integer
        Dim pflicht As Boolean

        XmlDom = New Xml.XmlDocument
        KopfNode = Nothing
        ChildNode = Nothing
        ChildNode2 = Nothing
        ' Only a failed load below can set this back to True. A rejected structure
        ' only shows a message and leaves it False.
        _loadFailed = False
        pflicht = False

        Try
        XmlDom.Load(Pfaddateiname)
        ' ChildNodes.Item(1) is the second top-level node, so the file must have one node before
        ' the expected root element, and that root must have at least two children.
        If XmlDom.ChildNodes.Count > 1 AndAlso XmlDom.ChildNodes.Item(1).Name = LookupByIndex(26306) Then
            If XmlDom.ChildNodes.Item(1).ChildNodes.Count > 1 AndAlso XmlDom.ChildNodes.Item(1).ChildNodes.Item(1).Name = LookupByIndex(202834) Then

                KopfNode = XmlDom.DocumentElement.SelectSingleNode(LookupByIndex(203552))
                ' The two counts are read outside the inner Try, so a missing node or non-numeric text
                ' is handled by the outer Catch.
                _columnCount = CInt(KopfNode.InnerText)
                SetTextBoxText(GetNaufControl(Me), CStr(_columnCount))

                KopfNode = XmlDom.DocumentElement.SelectSingleNode(LookupByIndex(203656))
                ColumnCount = CInt(KopfNode.InnerText)
                SetTextBoxText(GetNmaschControl(Me), CStr(ColumnCount))

                Try
                    ' Enumerating the returned XmlNode walks its children. If the node is missing,
                    ' the Nothing result throws, and the inner Catch handles it without a message.
                    For Each KopfNode In XmlDom.DocumentElement.SelectSingleNode(LookupByIndex(203762))

                        ' Krit and feldnr keep their last-seen values, so a value element must
                        ' come after its two index elements. An earlier value element falls back
                        ' to the previous block's indices, or to 0 in the first block. An index
                        ' outside the array throws into the inner Catch.
                        For Each ChildNode In KopfNode.ChildNodes
                            p = ChildNode.Name
                            If p = LookupByIndex(120838) Then
                                Krit = CInt(ChildNode.InnerText)
                            ElseIf p = LookupByIndex(101486) Then
                                feldnr = CInt(ChildNode.InnerText)
                            ElseIf p = LookupByIndex(26668) Then
                                _cellValues(Krit, feldnr) = CSng(ReadGridCellValue(ChildNode.InnerText))
                            End If
                        Next

                    Next

                    For Each KopfNode In XmlDom.DocumentElement.SelectSingleNode(LookupByIndex(203864))

                        For Each ChildNode2 In KopfNode.ChildNodes
                            s = ChildNode2.Name
                            If s = LookupByIndex(101486) Then
                                feldnr = CInt(ChildNode2.InnerText)
                            ElseIf s = LookupByIndex(111604) Then
                                ' Any positive row value sets pflicht, for example 0, 0, 0.5.
                                ' IsExportEnabled is only ever set to True here, so an earlier
                                ' True stays even when every value is 0.
                                RowValues(feldnr) = CSng(ReadGridCellValue(ChildNode2.InnerText))
                                If RowValues(feldnr) > 0 Then
                                    pflicht = True
                                End If
                            End If
                        Next

                    Next

                    If pflicht Then
                        IsExportEnabled = True
                    End If
                Catch ex As Exception
                    ' This Catch only marks the load as failed. Values already stored before the
                    ' error stay in the arrays.
                    _loadFailed = True
                End Try
            Else
                MsgBox(LookupByIndex(26370), MsgBoxStyle.Critical, Me.Text)
            End If
        Else
            MsgBox(LookupByIndex(26370), MsgBoxStyle.Critical, Me.Text)
        End If
        Catch ex As Exception
            _loadFailed = True
            MsgBox(LookupByIndex(26370), MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

End Class
End Namespace
