Imports System.Xml

Namespace PMT
Partial Public Class NIPPA
    Inherits Form


    ''' <summary>
    ''' The chosen path becomes the current path and window title whether or not OpenXMLFile accepts
    ''' the file, since that method returns no status.
    ''' </summary>
    Private Sub OnOpenFileClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ÖffnenToolStripMenuItem.Click
        Dim sDateiname As String
        With ofdImportDialog
            .DefaultExt = GetResourceByIndex(25320)
            .Filter = GetResourceByIndex(206664)
            .Title = Localization.SharedState.FileFilter
            ' The dialog opens on the last used path, or with a blank name when none is set yet.
            If _currentFilePath = "" Then
                .FileName = ""
            Else
                .FileName = _currentFilePath
            End If
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                sDateiname = .FileName
                _currentFilePath = sDateiname
                Call OpenXMLFile(sDateiname)
                Geometry.UiDefaults.CurrentFilePath = _currentFilePath
                Me.Text = Geometry.UiDefaults.TitleText & GetResourceByIndex(2414) & Geometry.UiDefaults.CurrentFilePath
            End If
        End With
        ' These steps also run when the dialog is cancelled, so data preparation and column sizing
        ' repeat on the tables as they already stand.
        _fileLoaded = False
        Call DatenVorbereiten()
        Call AutoSizeColumns(Nothing, Nothing)
    End Sub

    Public Sub OpenXMLFile(ByVal Pfaddateiname As String)
        Dim xDok As XmlDocument
        Dim xnInhalt As XmlNode
        Dim iZeile As Integer, iSpalte As Integer
        Dim iZaehler As Integer
        xDok = New XmlDocument
        xnInhalt = Nothing

        ' Clearing first keeps entries that the new file omits from holding values of the
        ' previously loaded file; the loops assume indices 1 to 30.
        For iZeile = 1 To 30
            _columnScores(iZeile, 1) = 0
        Next
        For iZeile = 1 To 30
            For iSpalte = 1 To 30
                Geometry.UiDefaults.Slots(iZeile, iSpalte) = 0
                _valueMatrix(iZeile, iSpalte) = 0
            Next
        Next
        For iZeile = 1 To 30
            For iSpalte = 1 To 20
                _cellValues(iZeile, iSpalte) = 0
            Next
        Next

        ' Only loading, the structure checks and the two header values are inside the Try; a
        ' malformed entry further down raises to the caller.
        Try
        xDok.Load(Pfaddateiname)

        ' The root element is checked whether or not a declaration comes before it. The next
        ' check expects the second child of that root to have the expected name.
        If xDok.DocumentElement.Name <> GetResourceByIndex(26306) Then
            MsgBox(GetResourceByIndex(26370), MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If
        ' ChildNodes is zero-based, so index 1 is the second child; the Count test keeps that
        ' index in range.
        If xDok.DocumentElement.ChildNodes.Count <= 1 OrElse xDok.DocumentElement.ChildNodes(1).Name <> GetResourceByIndex(44668) Then
            MsgBox(GetResourceByIndex(26370), MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        'Kopfdaten
        xnInhalt = xDok.DocumentElement.SelectSingleNode(GetResourceByIndex(206742))
        ' MaxIndex later bounds the neighbour-list loops.
        Geometry.UiDefaults.MaxIndex = CInt(xnInhalt.InnerText)
        _currentValue = Geometry.UiDefaults.MaxIndex
        xnInhalt = xDok.DocumentElement.SelectSingleNode(GetResourceByIndex(206852))
        _columnLimit = CInt(xnInhalt.InnerText)
        Geometry.UiDefaults.ColumnLimit = _columnLimit
        Catch ex As Exception When TypeOf ex Is XmlException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
            MsgBox(GetResourceByIndex(26370), MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try

        ' Each entry holds positional subelements: 0 the index, 1 the label, 2 and 3 values
        ' resolved by ResolveLookupValue then ResolveSingleValue, and 4 and 5 integer sizes. The
        ' slot comes from element 0, so file order does not matter and a repeated index
        ' overwrites.
        For Each xnInhalt In xDok.DocumentElement.SelectSingleNode(GetResourceByIndex(206962)).ChildNodes
            iZeile = CInt(xnInhalt.ChildNodes(0).InnerText)
            Geometry.UiDefaults.LabelTexts(iZeile) = xnInhalt.ChildNodes(1).InnerText
            Geometry.UiDefaults.LabelTexts(iZeile) = Trim(Geometry.UiDefaults.LabelTexts(iZeile))
            _labelXValues(iZeile) = ResolveSingleValue(ResolveLookupValue(xnInhalt.ChildNodes(2).InnerText))
            _columnOffsets(iZeile) = ResolveSingleValue(ResolveLookupValue(xnInhalt.ChildNodes(3).InnerText))
            Geometry.UiDefaults.Sizes(iZeile, 1) = CInt(xnInhalt.ChildNodes(4).InnerText)
            Geometry.UiDefaults.Sizes(iZeile, 2) = CInt(xnInhalt.ChildNodes(5).InnerText)
        Next

        Geometry.UiDefaults.LinkCount = 0
        ' Links are numbered from 1 in file order; element 1 is the source, 2 the target, and 3
        ' the value written into both Slots and _valueMatrix at that pair.
        For Each xnInhalt In xDok.DocumentElement.SelectSingleNode(GetResourceByIndex(207060)).ChildNodes
            Geometry.UiDefaults.LinkCount = Geometry.UiDefaults.LinkCount + 1
            Geometry.UiDefaults.LinkTable(Geometry.UiDefaults.LinkCount, 1) = CInt(xnInhalt.ChildNodes(1).InnerText)
            Geometry.UiDefaults.LinkTable(Geometry.UiDefaults.LinkCount, 2) = CInt(xnInhalt.ChildNodes(2).InnerText)
            Geometry.UiDefaults.Slots(Geometry.UiDefaults.LinkTable(Geometry.UiDefaults.LinkCount, 1), Geometry.UiDefaults.LinkTable(Geometry.UiDefaults.LinkCount, 2)) = ParseSingle(ResolveLookupValue(xnInhalt.ChildNodes(3).InnerText))
            _valueMatrix(Geometry.UiDefaults.LinkTable(Geometry.UiDefaults.LinkCount, 1), Geometry.UiDefaults.LinkTable(Geometry.UiDefaults.LinkCount, 2)) = Geometry.UiDefaults.Slots(Geometry.UiDefaults.LinkTable(Geometry.UiDefaults.LinkCount, 1), Geometry.UiDefaults.LinkTable(Geometry.UiDefaults.LinkCount, 2))
        Next

        iZaehler = 0
        ' Cells are addressed by row and column from elements 0 and 1; unlisted cells stay zero.
        For Each xnInhalt In xDok.DocumentElement.SelectSingleNode(GetResourceByIndex(207154)).ChildNodes
            iZaehler = iZaehler + 1
            iZeile = CInt(xnInhalt.ChildNodes(0).InnerText)
            iSpalte = CInt(xnInhalt.ChildNodes(1).InnerText)
            _cellValues(iZeile, iSpalte) = ResolveSingleValue(ResolveLookupValue(xnInhalt.ChildNodes(2).InnerText))
        Next

        ' Links (1,2), (1,3) and (2,3) give ChildCounts(1)=2 with Ranks(1,1)=2 and Ranks(1,2)=3,
        ' in link order.
        For iZeile = 1 To Geometry.UiDefaults.MaxIndex
            Geometry.UiDefaults.ChildCounts(iZeile) = 0
            iZaehler = 0
            For iSpalte = 1 To Geometry.UiDefaults.LinkCount
                If Geometry.UiDefaults.LinkTable(iSpalte, 1) = iZeile Then
                    Geometry.UiDefaults.ChildCounts(iZeile) = Geometry.UiDefaults.ChildCounts(iZeile) + 1
                    iZaehler = iZaehler + 1
                    Geometry.UiDefaults.Ranks(iZeile, iZaehler) = Geometry.UiDefaults.LinkTable(iSpalte, 2)
                End If
            Next
        Next

        ' Mirrors the previous loop by target: with the same links, Durations(3)=2,
        ' IncomingLinkTable(3,1)=1 and IncomingLinkTable(3,2)=2.
        For iZeile = 1 To Geometry.UiDefaults.MaxIndex
            Geometry.UiDefaults.Durations(iZeile) = 0
            iZaehler = 0
            For iSpalte = 1 To Geometry.UiDefaults.LinkCount
                If Geometry.UiDefaults.LinkTable(iSpalte, 2) = iZeile Then
                    Geometry.UiDefaults.Durations(iZeile) = Geometry.UiDefaults.Durations(iZeile) + 1
                    iZaehler = iZaehler + 1
                    Geometry.UiDefaults.IncomingLinkTable(iZeile, iZaehler) = Geometry.UiDefaults.LinkTable(iSpalte, 1)
                End If
            Next
        Next

        ' An empty format string yields the number's default text; bild3 then draws from the
        ' freshly filled tables.
        Me.tbNipAnzeigeTeile.Text = Format(_columnLimit, "")
        Call bild3()
    End Sub
End Class
End Namespace
