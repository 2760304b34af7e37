' Loads a network description from an XML file into the shared Geometry.UiDefaults tables and the
' form's grids. OpenXMLFile first zeroes column 1 of InverseMatrix and the 30x30 Slots table and
' clears both grids. It then checks the root element's name and its second child's name, and reads
' a node count, per-node records and link records. From the link table it builds successor and
' predecessor lists for each node, then fills and focuses the system grid. A load or validation
' failure shows a message box and returns, leaving the cleared state behind.
Option Strict Off
Option Explicit On

Namespace PMT
Partial Public Class Talteno
	Inherits System.Windows.Forms.Form
    Public Sub OpenXMLFile(ByVal Pfaddateiname As String)
        Dim xDocument As System.Xml.XmlDocument
        Dim xNodes As System.Xml.XmlNode
        Dim AktZeile, AktSpalte, Anzahl As Integer
        Dim buff As String

        xDocument = New System.Xml.XmlDocument
        xNodes = Nothing

        ' Only column 1 of InverseMatrix is reset, for rows 1 to 30; indices are 1-based
        ' throughout.
        For AktZeile = 1 To 30
            InverseMatrix(AktZeile, 1) = 0
        Next

        For AktZeile = 1 To 30
            For AktSpalte = 1 To 30
                Geometry.UiDefaults.Slots(AktZeile, AktSpalte) = 0
            Next
        Next

        ' At beginning, clear grids
        GetResultGrid(Me).Clear(C1.Win.C1FlexGrid.ClearFlags.All)
        GetSystemGrid(Me).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)

        ' Load XML document into DOM
        Try
            xDocument.Load(Pfaddateiname)
        Catch ex As Exception
            MsgBox(CreateItemByIndex(33198), MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try

        ' The root element is checked whether or not a declaration comes before it.
        If xDocument.DocumentElement.Name <> CreateItemByIndex(26306) Then
            MsgBox(Localization.SharedState.MessagePrefix & CreateItemByIndex(2248), MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        ' OrElse short-circuits, so a root with zero or one children is rejected before
        ' ChildNodes(1) is indexed.
        If xDocument.DocumentElement.ChildNodes.Count <= 1 OrElse xDocument.DocumentElement.ChildNodes(1).Name <> CreateItemByIndex(45090) Then
            MsgBox(Localization.SharedState.MessagePrefix & CreateItemByIndex(2248), MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        xNodes = xDocument.DocumentElement.SelectSingleNode(CreateItemByIndex(45316))
        ' MaxIndex bounds the successor and predecessor passes below.
        Geometry.UiDefaults.MaxIndex = CInt(xNodes.InnerText)
        NodeCount = Geometry.UiDefaults.MaxIndex
        GetNpBox(Me).Text = Format(NodeCount, CreateItemByIndex(2254))
        buff = ""

        ' Nodes
        For Each xNodes In xDocument.DocumentElement.SelectSingleNode(CreateItemByIndex(45516))
            ' Node records are read by position: child 0 is the node number used as the array
            ' index, 1 the label, 2 a factor, and 3 and 4 the two size values. The factor passes
            ' through ResolveWithHelper before CSng and is copied into InverseMatrix column 1.
            AktZeile = CInt(xNodes.ChildNodes(0).InnerText)
            Geometry.UiDefaults.LabelTexts(AktZeile) = Trim(xNodes.ChildNodes(1).InnerText)
            buff = xNodes.ChildNodes(2).InnerText
            buff = ResolveWithHelper(buff)
            Geometry.UiDefaults.Factors(AktZeile) = CSng(buff)
            InverseMatrix(AktZeile, 1) = Geometry.UiDefaults.Factors(AktZeile)
            Geometry.UiDefaults.Sizes(AktZeile, 1) = CInt(xNodes.ChildNodes(3).InnerText)
            Geometry.UiDefaults.Sizes(AktZeile, 2) = CInt(xNodes.ChildNodes(4).InnerText)
        Next xNodes

        ' Links
        Geometry.UiDefaults.LinkCount = 0
        ' Child 0 of each link is not read; children 1 and 2 are the source and target node
        ' numbers, and child 3 is stored in Slots at (source, target). A repeated pair overwrites
        ' that Slots cell but still adds a LinkTable row.
        For Each xNodes In xDocument.DocumentElement.SelectSingleNode(CreateItemByIndex(45700))
            Geometry.UiDefaults.LinkCount = Geometry.UiDefaults.LinkCount + 1
            Geometry.UiDefaults.LinkTable(Geometry.UiDefaults.LinkCount, 1) = CInt(xNodes.ChildNodes(1).InnerText)
            Geometry.UiDefaults.LinkTable(Geometry.UiDefaults.LinkCount, 2) = CInt(xNodes.ChildNodes(2).InnerText)
            buff = xNodes.ChildNodes(3).InnerText
            buff = ResolveWithHelper(buff)
            Geometry.UiDefaults.Slots(Geometry.UiDefaults.LinkTable(Geometry.UiDefaults.LinkCount, 1), Geometry.UiDefaults.LinkTable(Geometry.UiDefaults.LinkCount, 2)) = CSng(buff)
        Next xNodes

        ' Successors of each node
        For AktZeile = 1 To Geometry.UiDefaults.MaxIndex
            ' Scans every link for this node as source. Links 1→2 and 1→3 give ChildCounts(1)=2,
            ' Ranks(1,1)=2 and Ranks(1,2)=3.
            Geometry.UiDefaults.ChildCounts(AktZeile) = 0
            Anzahl = 0
            For AktSpalte = 1 To Geometry.UiDefaults.LinkCount
                If Geometry.UiDefaults.LinkTable(AktSpalte, 1) = AktZeile Then
                    Geometry.UiDefaults.ChildCounts(AktZeile) = Geometry.UiDefaults.ChildCounts(AktZeile) + 1
                    Anzahl = Anzahl + 1
                    Geometry.UiDefaults.Ranks(AktZeile, Anzahl) = Geometry.UiDefaults.LinkTable(AktSpalte, 2)
                End If
            Next
        Next

        ' Predecessors of each node
        For AktZeile = 1 To Geometry.UiDefaults.MaxIndex
            ' Mirror pass over link targets: links 1→3 and 2→3 give Durations(3)=2,
            ' LinkSources(3,1)=1 and LinkSources(3,2)=2.
            Geometry.UiDefaults.Durations(AktZeile) = 0
            Anzahl = 0
            For AktSpalte = 1 To Geometry.UiDefaults.LinkCount
                If Geometry.UiDefaults.LinkTable(AktSpalte, 2) = AktZeile Then
                    Geometry.UiDefaults.Durations(AktZeile) = Geometry.UiDefaults.Durations(AktZeile) + 1
                    Anzahl = Anzahl + 1
                    Geometry.UiDefaults.LinkSources(AktZeile, Anzahl) = Geometry.UiDefaults.LinkTable(AktSpalte, 1)
                End If
            Next
        Next

        GetNpBox(Me).Text = Format(NodeCount, "")
        PopulateGrid(NodeCount)
        With GetSystemGrid(Me)
            .Focus()
            ' Places the selection on row 1, column NodeCount + 1.
            .Select(1, NodeCount + 1)
        End With
        GetSystemGrid(Me).EndUpdate()
        ResizeGridColumns(Nothing, Nothing)
    End Sub

End Class
End Namespace
