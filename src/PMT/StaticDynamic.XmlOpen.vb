' Lets the user pick an XML file, reads its period count, three scalar settings and per-period
' values into form fields, and then rebuilds the result grids from them. OnOpenClick runs the file
' dialog and hands the chosen path to OpenXMLFile. After that returns, it lays out ProtocolGrid,
' Grid3 and Grid1, sized by _periodCount. The two methods share _periodCount, _baseValues,
' _scaledValues, _rowCounts and _hasLoadError, so the grids show whatever the last load left in
' them.
Imports System.Drawing
Imports System.Xml
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class StaticDynamic
    Inherits Form


    Private Sub OnOpenClick(sender As Object, e As EventArgs) Handles ÖffnenToolStripMenuItem.Click

        Dim systemuebergabe As String
        Dim dialog As OpenFileDialog = Me.OpenFileDialog1
        Dim i As Integer
        Dim cellRange As CellRange

        ApplyDialogSetting(dialog, LookupResource(25320))
        dialog.Filter = LookupResource(289250)
        dialog.Title = Localization.SharedState.FileFilter
        ' An empty remembered name falls back to a resource default; otherwise the dialog reopens
        ' on the file loaded last.
        If _defaultFileName = "" Then
            dialog.FileName = LookupResource(289848)
        Else
            dialog.FileName = _defaultFileName
        End If

        ' On cancel nothing is loaded, and _hasLoadError keeps the value from the previous load.
        If dialog.ShowDialog(Me) = DialogResult.OK Then
            systemuebergabe = dialog.FileName
            _defaultFileName = systemuebergabe
            OpenXMLFile(systemuebergabe)
            Geometry.UiDefaults.NullValue = _defaultFileName
            Me.Text = Geometry.UiDefaults.EmptyValue & LookupResource(2414) & Geometry.UiDefaults.NullValue
        End If

        ' _hasLoadError is set by a failed file load or the per-period Try block, so a failure
        ' there stops here and the grids keep their previous contents.
        If _hasLoadError Then Return

        ProtocolGrid.Clear()
        ' Keeps at least six columns: for example, 3 periods give 6 columns and 10*3+10=40 rows,
        ' while 8 periods give 9 columns and 90 rows.
        ProtocolGrid.Cols.Count = Math.Max(_periodCount + 1, 6)
        ProtocolGrid.Rows.Count = 10 * _periodCount + 10
        Grid3.Clear()
        Grid3.Cols.Count = 11
        ' Row 0 holds the headers and rows 1 to _periodCount hold one period each, matching the
        ' indices used when the values were read.
        Grid3.Rows.Count = _periodCount + 1
        Grid1.Clear()
        Grid1.Cols.Count = 7
        Grid1.Rows.Count = _periodCount + 10
        ToolStripStatusLabel1.Text = Nothing
        DistributeColumnWidths(Nothing, Nothing)

        Grid3(0, 0) = LookupResource(7742)
        Grid3(0, 1) = LookupResource(41188)
        Grid3(0, 2) = Localization.SharedState.ErrorText & LookupResource(289880)
        Grid3(0, 3) = LookupResource(289890)
        Grid3(0, 4) = LookupResource(288784)
        Grid3(0, 5) = Localization.SharedState.ErrorText & LookupResource(288802)
        Grid3(0, 6) = LookupResource(288818)
        Grid3(0, 7) = LookupResource(289914)
        Grid3(0, 8) = LookupResource(289220)
        Grid3(0, 9) = LookupResource(288868)
        Grid3(0, 10) = Localization.SharedState.Caption2

        ' Only columns 0 to 3 get per-period values here; the other header columns stay empty
        ' below row 0.
        For i = 1 To _periodCount
            Grid3(i, 0) = Format(i, LookupResource(2254))
            Grid3(i, 1) = Format(_baseValues(i), LookupResource(2254))
            Grid3(i, 2) = Format(_scaledValues(i), LookupResource(5492))
            Grid3(i, 3) = Format(_rowCounts(i), LookupResource(2254))
        Next

        With Grid3
            ' Spans the whole header row, columns 0 to 10, so every header gets the accent
            ' background and blue text.
            cellRange = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            cellRange.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            cellRange.StyleNew.ForeColor = Color.Blue
        End With
        EndGridUpdate(Grid3)

    End Sub

    Public Sub OpenXMLFile(Pfaddateiname As String)

        'Erstellung der benötigten Variablen
        Dim doc As New XmlDocument
        Dim objNode As XmlNode = Nothing
        Dim objNodeTmp As XmlNode = Nothing
        Dim index As Integer
        Dim nodeName As String
        Dim fieldName As String

        ' Reset at the start so that a successful load clears a failure left by an earlier one.
        _hasLoadError = False
        Try
            doc.Load(Pfaddateiname)
        Catch ex As Exception
            _hasLoadError = True
            MsgBox("Fehler beim Durchsuchen der XML-Datei.", MsgBoxStyle.Critical, Me.Text)
            Return
        End Try

        ' The document element is the root, whether or not an XML declaration comes before it.
        If Not doc.DocumentElement.Name = LookupResource(26306) Then
            MsgBox("Fehler beim Durchsuchen der XML-Datei.", MsgBoxStyle.Critical, Me.Text)
            Return
        End If

        ' Checks the second child by position, so the root needs at least two children and the
        ' named element must be exactly the second of them.
        If doc.DocumentElement.ChildNodes.Count <= 1 OrElse Not doc.DocumentElement.ChildNodes(1).Name = LookupResource(289928) Then
            MsgBox("Fehler beim Durchsuchen der XML-Datei.", MsgBoxStyle.Critical, Me.Text)
            Return
        End If

        ' Clearing keeps the array lengths but zeroes the contents, so a period missing from the
        ' file shows 0 rather than a value from the previous file.
        Array.Clear(_baseValues, 0, _baseValues.Length)
        Array.Clear(_scaledValues, 0, _scaledValues.Length)
        Array.Clear(_rowCounts, 0, _rowCounts.Length)

        objNode = doc.DocumentElement.SelectSingleNode(LookupResource(289948))
        _periodCount = CInt(objNode.InnerText)
        NPBox.Text = CStr(_periodCount)

        objNode = doc.DocumentElement.SelectSingleNode(LookupResource(290062))
        ' Val reads the leading number of the text and yields 0 for text that does not start with
        ' one, so these scalars do not throw on bad text.
        _maximumStock = CSng(Val(ReadHelperValue(objNode.InnerText)))
        SBox.Text = CStr(_maximumStock)

        objNode = doc.DocumentElement.SelectSingleNode(LookupResource(290170))
        _averageValue = CSng(Val(ReadHelperValue(objNode.InnerText)))
        HBox.Text = CStr(_averageValue)

        objNode = doc.DocumentElement.SelectSingleNode(LookupResource(290278))
        _firstValue = CSng(Val(ReadHelperValue(objNode.InnerText)))
        BetaTarget.Text = CStr(_firstValue)

        CvBox.Text = Nothing

        Try
            ' Iterating the selected node walks its child nodes, each of which describes one
            ' period.
            For Each objNode In doc.DocumentElement.SelectSingleNode(LookupResource(290386))
                For Each objNodeTmp In objNode.ChildNodes
                    nodeName = objNodeTmp.Name
                    ' The first child with the index name sets the slot; if there is none, index
                    ' keeps the previous period's value (0 for the first period).
                    If nodeName = LookupResource(26654) Then
                        index = CInt(objNodeTmp.InnerText)
                        Exit For
                    End If
                Next

                For Each objNodeTmp In objNode.ChildNodes
                    fieldName = objNodeTmp.Name
                    If fieldName = LookupResource(290482) Then
                        ' Unlike the scalars, CSng and CInt throw on unparsable text, and an index
                        ' outside the arrays throws as well; either case lands in the Catch below
                        ' and marks the load as failed.
                        _baseValues(index) = CSng(ReadHelperValue(objNodeTmp.InnerText))
                    ElseIf fieldName = LookupResource(290496) Then
                        _scaledValues(index) = CSng(ReadHelperValue(objNodeTmp.InnerText))
                    ElseIf fieldName = LookupResource(289890) Then
                        _rowCounts(index) = CInt(ReadHelperValue(objNodeTmp.InnerText))
                    End If
                Next
            Next
        Catch ex As Exception
            _hasLoadError = True
            MsgBox("Fehler beim Durchsuchen der XML-Datei.", MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

End Class
End Namespace
