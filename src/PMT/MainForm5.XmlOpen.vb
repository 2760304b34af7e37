' Reads a graph definition from an XML file into the shared UiDefaults tables and the form's
' fields, then refreshes the grids and the AddFlow diagram. Earlier tables and route state are
' cleared before the file is read, so a failed open still leaves them empty. After the root and
' second child are checked, scalar settings are read first, then node records, then link records.
' Successor and predecessor lists are built from the link table. Node coordinates are then shifted
' so the smallest x and y become zero, and the view is redrawn.
Imports System.Xml
Imports Lassalle.Flow
Imports Geometry

Namespace PMT
    Partial Public Class MainForm5
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Route flags indexed 1 to 30, zeroed on every open.
        ''' </summary>
        Dim _routeFlags() As Integer
        ''' <summary>
        ''' Set to False once a file has loaded, so the freshly opened data starts unchanged.
        ''' </summary>
        Dim _hasChanges As Boolean

        Public Sub OpenXMLFile(ByVal Pfaddateiname As String)
            Dim xmlDokument As XmlDocument
            xmlDokument = New XmlDocument()
            Dim param As XmlNode

            Dim Knoten As Integer
            Dim Verbindung As Integer
            Dim Zähler As Integer
            Dim MinX As Integer
            Dim MinY As Integer

            param = Nothing

            ' Index 0 of each table is left untouched; only entries 1 to 30 are reset.
            For Knoten = 1 To 30
                UiDefaults.ChildCounts(Knoten) = 0
                For Verbindung = 1 To 30
                    UiDefaults.Slots(Knoten, Verbindung) = 0
                    UiDefaults.Ranks(Knoten, Verbindung) = 0
                Next
            Next

            Array.Clear(_bufferSecondary, 0, _bufferSecondary.Length)
            Array.Clear(_currentRoute, 0, _currentRoute.Length)
            Array.Clear(UiDefaults.LabelTexts, 0, UiDefaults.LabelTexts.Length)
            SetRowCount2(GetRows(GetSystemGrid(Me)), 0)
            _fleetSize = -1

            ' Any exception from Load, such as a missing file or malformed XML, shows a message
            ' and ends the open with the tables already cleared.
            Try
                xmlDokument.Load(Pfaddateiname)
            Catch
                MsgBox(ConvertIndexToValue(33198), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
                Exit Sub
            End Try

            ' The document's root element must carry the expected root name.
            If xmlDokument.DocumentElement.Name <> CStr(ConvertIndexToValue(26306)) Then
                MsgBox(ConvertIndexToValue(26370), MsgBoxStyle.Critical, Me.Text)
                Exit Sub
            End If
            ' OrElse stops ChildNodes(1) from being read when the root has fewer than two
            ' children.
            If xmlDokument.DocumentElement.ChildNodes.Count <= 1 OrElse xmlDokument.DocumentElement.ChildNodes(1).Name <> CStr(ConvertIndexToValue(33028)) Then
                MsgBox(ConvertIndexToValue(26370), MsgBoxStyle.Critical, Me.Text)
                Exit Sub
            End If

            ' MaxIndex is the node count and the upper bound of every per-node loop below.
            param = xmlDokument.DocumentElement.SelectSingleNode(CStr(ConvertIndexToValue(33226)))
            UiDefaults.MaxIndex = CInt(param.InnerText)
            _rowCount = UiDefaults.MaxIndex
            SetTextBoxText(GetNpTextBox(Me), _rowCount.ToString())

            param = xmlDokument.DocumentElement.SelectSingleNode(CStr(ConvertIndexToValue(33322)))
            ' The text goes through CDbl first, so decimal values are accepted; CInt then rounds
            ' half to even, giving 12 for "12.5" and 14 for "13.5".
            _exportLevel = CInt(CDbl(param.InnerText))
            SetTextBoxText(GetKapaTextBox(Me), _exportLevel.ToString(CStr(ConvertIndexToValue(6572))))

            ' If this element is absent or not a number, the read throws and the depot count falls
            ' back to 1.
            Try
                param = xmlDokument.DocumentElement.SelectSingleNode(CStr(ConvertIndexToValue(33418)))
                _customerCount = CInt(param.InnerText)
                SetTextBoxText(GetDepotTextBox(Me), _customerCount.ToString(CStr(ConvertIndexToValue(2254))))
            Catch ex As Exception
                _customerCount = 1
                SetTextBoxText(GetDepotTextBox(Me), _customerCount.ToString(CStr(ConvertIndexToValue(2254))))
            End Try

            ' Child 0 is the node number used as the array index, children 2 and 3 are its x and
            ' y. A missing fifth child keeps the previous cost, and an unparsable one sets it to
            ' 1.
            For Each param In xmlDokument.DocumentElement.SelectSingleNode(CStr(ConvertIndexToValue(33504)))
                Knoten = CInt(param.ChildNodes(0).InnerText)
                UiDefaults.LabelTexts(Knoten) = Trim(param.ChildNodes(1).InnerText)
                UiDefaults.Sizes(Knoten, 1) = CInt(param.ChildNodes(2).InnerText)
                UiDefaults.Sizes(Knoten, 2) = CInt(param.ChildNodes(3).InnerText)
                Try
                    If param.ChildNodes(4) IsNot Nothing Then
                        _costs(Knoten) = CDbl(param.ChildNodes(4).InnerText)
                    End If
                Catch ex As Exception
                    _costs(Knoten) = 1
                End Try
            Next

            UiDefaults.LinkCount = 0
            ' Link rows are numbered from 1 in file order and child 0 is not read. A repeated
            ' from/to pair adds a second row but overwrites the same Slots entry.
            For Each param In xmlDokument.DocumentElement.SelectSingleNode(CStr(ConvertIndexToValue(33588)))
                UiDefaults.LinkCount = UiDefaults.LinkCount + 1
                UiDefaults.LinkTable(UiDefaults.LinkCount, 1) = CInt(param.ChildNodes(1).InnerText)
                UiDefaults.LinkTable(UiDefaults.LinkCount, 2) = CInt(param.ChildNodes(2).InnerText)
                UiDefaults.Slots(UiDefaults.LinkTable(UiDefaults.LinkCount, 1), UiDefaults.LinkTable(UiDefaults.LinkCount, 2)) = CSng(CDbl(ResolveViewValue(param.ChildNodes(3).InnerText)))
            Next

            ' Nachfolger je Knoten
            For Knoten = 1 To UiDefaults.MaxIndex
                UiDefaults.ChildCounts(Knoten) = 0
                Zähler = 0
                For Verbindung = 1 To UiDefaults.LinkCount
                    If UiDefaults.LinkTable(Verbindung, 1) <> UiDefaults.LinkTable(Verbindung, 2) AndAlso UiDefaults.LinkTable(Verbindung, 1) = Knoten Then
                        UiDefaults.ChildCounts(Knoten) = UiDefaults.ChildCounts(Knoten) + 1
                        Zähler = Zähler + 1
                        UiDefaults.Ranks(Knoten, Zähler) = UiDefaults.LinkTable(Verbindung, 2)
                    End If
                Next
            Next

            ' Vorgänger je Knoten
            For Knoten = 1 To UiDefaults.MaxIndex
                UiDefaults.Durations(Knoten) = 0
                Zähler = 0
                For Verbindung = 1 To UiDefaults.LinkCount
                    If UiDefaults.LinkTable(Verbindung, 2) = Knoten Then
                        UiDefaults.Durations(Knoten) = UiDefaults.Durations(Knoten) + 1
                        Zähler = Zähler + 1
                        UiDefaults.LinkTargets(Knoten, Zähler) = UiDefaults.LinkTable(Verbindung, 1)
                    End If
                Next
            Next

            SetTextBoxText(GetNpTextBox(Me), Format(_rowCount, ""))
            ' The grid is filled only after the node and link tables are complete.
            Gridauf(_rowCount)
            FocusControl(GetSystemGrid(Me))
            SetButtonText(GetButton1(Me), ConvertIndexToValue(32438))
            ClearItemList(CType(GetAddFlow(Me), Lassalle.Flow.AddFlow).Items)

            ' Route state is reset so that no route from the previous file survives.
            For Knoten = 1 To 30
                _routeFlags(Knoten) = 0
                _currentRoute(Knoten) = 0
            Next
            _currentNode = 0
            Array.Clear(_bufferSecondary, 0, _bufferSecondary.Length)
            Array.Clear(_bufferPrimary, 0, _bufferSecondary.Length)
            Array.Clear(_routeFlags, 0, _routeFlags.Length)
            Array.Clear(_currentRoute, 0, _currentRoute.Length)
            SetRowCount2(GetRows(GetGrid1(Me)), 0)
            SetRowCount2(GetRows(GetGrid2(Me)), 0)
            _hasChanges = False

            ' Positionen auf den Ursprung verschieben
            MinX = 999999
            MinY = 999999
            For Knoten = 1 To UiDefaults.MaxIndex
                If UiDefaults.Sizes(Knoten, 1) < MinX Then
                    MinX = UiDefaults.Sizes(Knoten, 1)
                End If
                If UiDefaults.Sizes(Knoten, 2) < MinY Then
                    MinY = UiDefaults.Sizes(Knoten, 2)
                End If
            Next
            For Knoten = 1 To UiDefaults.MaxIndex
                UiDefaults.Sizes(Knoten, 1) = UiDefaults.Sizes(Knoten, 1) - MinX
                UiDefaults.Sizes(Knoten, 2) = UiDefaults.Sizes(Knoten, 2) - MinY
            Next

            ' Called only after the shift, so it sees the shifted coordinates.
            bild3()
            SizeGridColumns(Nothing, Nothing)
        End Sub

    End Class
End Namespace
