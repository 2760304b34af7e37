' Writes the item table and the links between items held in UiDefaults to a text file line by
' line, and connects the Open and Save handlers to that writer and to OpenXMLFile. Save copies
' ItemCount into UiDefaults.MaxIndex first, because the writer loops up to MaxIndex. Both handlers
' then store the chosen path in UiDefaults.NullValue and show it in the window title.
' _currentFilePath is set only by Open, and it prefills both dialogs.
Imports Geometry
Imports Localization

Namespace PMT
    Partial Public Class MainForm6
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Writes a header, the item count, one block per item and then one block per link. The
        ''' Finally closes the file even if a write throws, but in that case ShowWarnings2 is not
        ''' reset.
        ''' </summary>
        Public Sub SaveXMLFile(ByVal PfadDateiName As String)
            'Speichert die Daten in einer XML-Datei
            Dim i As Integer                'Index
            Dim j As Integer                'Index der Verknüpfung
            Dim Dateinummer As Integer      'FileNummer
            Dim Zeile As String             'Für Textzeilen

            Space(1024)
            Dateinummer = FreeFile()

            ' OpenMode.Output creates the file or overwrites whatever it held.
            FileOpen(Dateinummer, PfadDateiName, OpenMode.Output)
            Try

            Zeile = LTrim("")
            PrintLine(Dateinummer, Zeile)
            PrintLine(Dateinummer, "")
            PrintLine(Dateinummer, "")
            PrintLine(Dateinummer, "")

            Zeile = LTrim("" & Format(UiDefaults.MaxIndex, "") & "")
            PrintLine(Dateinummer, Zeile)
            PrintLine(Dateinummer, "")

            ' The arrays are read 1-based, and Sizes is read at columns 1 and 2. For example, a
            ' MaxIndex of 3 writes blocks for items 1, 2 and 3.
            For i = 1 To UiDefaults.MaxIndex
                PrintLine(Dateinummer, "")
                PrintLine(Dateinummer, "" & Format(i, "") & "")
                PrintLine(Dateinummer, "" & InvokeSupportLookup(UiDefaults.LabelTexts(i)) & "")
                PrintLine(Dateinummer, "" & Format(UiDefaults.Factors(i), "") & "")
                PrintLine(Dateinummer, "" & Format(UiDefaults.Sizes(i, 1), "") & "")
                PrintLine(Dateinummer, "" & Format(UiDefaults.Sizes(i, 2), "") & "")
                PrintLine(Dateinummer, "")
            Next

            PrintLine(Dateinummer, "")
            PrintLine(Dateinummer, "")

            ' LinkCount is reset and renumbered here, so link numbers run on across all items. For
            ' example, item 1 with two children and item 3 with one child gives links 1, 2 and 3.
            UiDefaults.LinkCount = 0

            For i = 1 To UiDefaults.MaxIndex
                If UiDefaults.ChildCounts(i) > 0 Then
                    For j = 1 To UiDefaults.ChildCounts(i)
                        UiDefaults.LinkCount += 1
                        PrintLine(Dateinummer, "")
                        PrintLine(Dateinummer, "" & Format(UiDefaults.LinkCount, "") & "")
                        PrintLine(Dateinummer, "" & Format(i, "") & "")
                        PrintLine(Dateinummer, "" & Format(UiDefaults.Ranks(i, j), "") & "")
                        ' Slots is indexed by the item and by the rank value, not by j.
                        PrintLine(Dateinummer, "" & Format(UiDefaults.Slots(i, UiDefaults.Ranks(i, j)), "") & "")
                        PrintLine(Dateinummer, "")
                    Next
                End If
            Next

            PrintLine(Dateinummer, "")
            PrintLine(Dateinummer, "")

            Zeile = LTrim("")
            PrintLine(Dateinummer, Zeile)

            Finally
            FileClose(Dateinummer)
            End Try

            ' This line is reached only when every write succeeded.
            UiDefaults.ShowWarnings2 = False
        End Sub

#Region "Projekt:Direkt"

        Private Sub OnOpenClick(ByVal Sender As Object, ByVal e As System.EventArgs)
            Dim Dateiname As String
            Dim ofd As OpenFileDialog

            ofd = OpenFileDialog1
            ofd.DefaultExt = ""
            ofd.Filter = ""
            ' The dialog rejects names of files that do not exist.
            ofd.CheckFileExists = True
            ofd.Title = SharedState.FileFilter
            '
            ' Dateiname ermitteln
            '
            If _currentFilePath = "" Then
                ofd.FileName = ""
            Else
                ofd.FileName = _currentFilePath
            End If
            ' Cancel leaves the path, the loaded data and the title unchanged.
            If ofd.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            Dateiname = ofd.FileName
            ' The path is stored before loading, so it stays set even if OpenXMLFile throws.
            _currentFilePath = Dateiname

            OpenXMLFile(Dateiname)
            UiDefaults.NullValue = _currentFilePath
            Me.Text = UiDefaults.EmptyValue & "" & UiDefaults.NullValue
        End Sub

        Private Sub OnSaveClick(ByVal Sender As Object, ByVal e As System.EventArgs)
            Dim Dateiname As String
            Dim ofd As SaveFileDialog

            ofd = SaveFileDialog1
            ofd.DefaultExt = ""
            ofd.Filter = ""
            ofd.Title = SharedState.XmlFilter
            '
            ' Dateiname ermitteln
            '
            If _currentFilePath = "" Then
                ofd.FileName = ""
            Else
                ofd.FileName = _currentFilePath
            End If
            ' Cancel exits before MaxIndex is touched.
            If ofd.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            Dateiname = ofd.FileName

            UiDefaults.MaxIndex = ItemCount
            SaveXMLFile(Dateiname)
            UiDefaults.NullValue = Dateiname
            Me.Text = UiDefaults.EmptyValue & "" & UiDefaults.NullValue
        End Sub

#End Region

    End Class
End Namespace
