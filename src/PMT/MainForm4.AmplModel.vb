' Asks the user for a target path, then writes three text files that share one base name and
' differ only by suffix, and reports them in a message box. The first file is built from the
' form's row and column counts, per-row and per-column arrays and the two-dimensional cell array.
' Each of its sections is a label padded to 18 characters followed by fixed-width entries. The
' second file holds only fixed text. The third holds fixed text plus the base name, and the
' Version argument chooses its content. All literal text comes from ResolveLocalizedText, so
' formats, separators and suffixes are set there.
Option Strict Off
Option Explicit On

Imports System.IO
Namespace PMT
Partial Public Class MainForm4
	Inherits System.Windows.Forms.Form

	Sub AMPLDateiSchreiben(ByVal Version As String)
		Dim i As Integer
		Dim Zeile, Feld, Namensteil, IniPath, Basisname As String
		Dim Bezeichnungen() As String
		Dim SaveIni As SaveFileDialog

		' The extension, filter, title and default name are set on the form's own SaveFileDialog1,
		' so they stay in place for any later use of that dialog.
		SaveIni = Me.SaveFileDialog1
		SaveIni.DefaultExt = ResolveLocalizedText(7204)
		SaveIni.Filter = ResolveLocalizedText(64466)
		SaveIni.Title = ResolveLocalizedText(10556)
		SaveIni.FileName = ResolveLocalizedText(54004)
		' Cancelling, or an empty file name, ends the method before any file is created.
		If SaveIni.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
			Exit Sub
		End If
		If Len(SaveIni.FileName) = 0 Then
			Exit Sub
		End If
		' Only the directory and the name without extension are kept. For a chosen path
		' C:\x\model.abc, Namensteil is model, and each output file is the directory, the joining
		' text and model plus its own suffix. File.CreateText overwrites existing files of those
		' names.
		Namensteil = Path.GetFileNameWithoutExtension(SaveIni.FileName)
		IniPath = Path.GetDirectoryName(SaveIni.FileName)
		Basisname = IniPath & ResolveLocalizedText(7380) & Namensteil

		Using objWriter As StreamWriter = File.CreateText(Basisname & ResolveLocalizedText(10600))
			Zeile = ResolveLocalizedText(270796)
			objWriter.WriteLine(Zeile)
			' Index 0 is an unused empty entry, so rows 1 to 10 have labels and _rowCount must not
			' exceed 10. Columns are labelled by number instead and have no such limit.
			Bezeichnungen = New String() {"", ResolveLocalizedText(270884), ResolveLocalizedText(270892), ResolveLocalizedText(270900), ResolveLocalizedText(270908), ResolveLocalizedText(270916), ResolveLocalizedText(270924), ResolveLocalizedText(270932), ResolveLocalizedText(270940), ResolveLocalizedText(270948), ResolveLocalizedText(270956)}
			objWriter.WriteLine(ResolveLocalizedText(270966))

			Feld = Space(18)
			Feld = LSet(ResolveLocalizedText(271016), 18)
			Zeile = Feld
			' One line lists the labels of all rows, each preceded by the separator text. The line
			' is closed with the terminator text that also ends each later section.
			For i = 1 To Me._rowCount
				Zeile = Zeile & ResolveLocalizedText(10664) & Bezeichnungen(i)
			Next
			Zeile = Zeile & ResolveLocalizedText(6976)
			objWriter.WriteLine(Zeile)
			objWriter.WriteLine(ResolveLocalizedText(271038))

			Feld = Space(18)
			Feld = LSet(ResolveLocalizedText(271062), 18)
			Zeile = Feld
			For i = 1 To Me._columnCount
				Zeile = Zeile & ResolveLocalizedText(271082) & Format(i, ResolveLocalizedText(2254))
			Next
			Zeile = Zeile & ResolveLocalizedText(6976)
			objWriter.WriteLine(Zeile)
			objWriter.WriteLine(ResolveLocalizedText(271092))

			Feld = Space(18)
			Feld = LSet(ResolveLocalizedText(10722), 18)
			Zeile = Feld
			For i = 1 To Me._rowCount
				Feld = Space(3)
				Feld = Bezeichnungen(i)
				' RSet pads on the left to 3 characters and cuts longer labels to their first 3,
				' so a label ab becomes " ab".
				Zeile = Zeile & RSet(Feld, 3)
				Feld = Space(8)
				Feld = Format(Me.ColumnValues(i), ResolveLocalizedText(2254))
				' Each row entry takes 3 characters for the label and 4 for the value, 7 in all.
				' Longer text widens the field and keeps one leading space.
				Zeile = Zeile & RSet(Feld, If(Len(Feld) < 4, 4, Len(Feld) + 1))
			Next
			Zeile = Zeile & ResolveLocalizedText(6976)
			objWriter.WriteLine(Zeile)
			objWriter.WriteLine(ResolveLocalizedText(271122))

			Feld = Space(18)
			Feld = LSet(ResolveLocalizedText(195378), 18)
			Zeile = Feld
			For i = 1 To Me._columnCount
				Feld = Space(3)
				' Column labels are a prefix plus the column number. Once that text exceeds 3
				' characters, RSet keeps only its first 3.
				Feld = ResolveLocalizedText(29246) & Format(i, ResolveLocalizedText(2254))
				Zeile = Zeile & RSet(Feld, 3)
				Feld = Space(8)
				Feld = Format(Me.ColumnIndices(i), ResolveLocalizedText(2254))
				Zeile = Zeile & RSet(Feld, If(Len(Feld) < 4, 4, Len(Feld) + 1))
			Next
			Zeile = Zeile & ResolveLocalizedText(6976)
			objWriter.WriteLine(Zeile)
			objWriter.WriteLine(ResolveLocalizedText(271160))

			Feld = Space(18)
			Feld = LSet(ResolveLocalizedText(271186), 18)
			Zeile = Feld
			For i = 1 To Me._rowCount
				Feld = Space(3)
				Feld = Bezeichnungen(i)
				Zeile = Zeile & RSet(Feld, 3)
				Feld = Space(10)
				' Here the value field is a fixed 8 characters with a different format text, and
				' longer results are cut to their first 8.
				Feld = RSet(Format(Me.ColumnWidths2(i), ResolveLocalizedText(33018)), 8)
				Zeile = Zeile & Feld
			Next
			Zeile = Zeile & ResolveLocalizedText(6976)
			objWriter.WriteLine(Zeile)
			objWriter.WriteLine(ResolveLocalizedText(271210))

			Feld = Space(18)
			Feld = LSet(ResolveLocalizedText(271260), 18)
			Zeile = Feld
			For i = 1 To Me._columnCount
				Feld = Space(3)
				Feld = ResolveLocalizedText(29246) & Format(i, ResolveLocalizedText(2254))
				' Column headers take 8 characters each, the same width as each cell written
				' below.
				Zeile = Zeile & RSet(Feld, 8)
			Next
			Zeile = Zeile & ResolveLocalizedText(10868)
			objWriter.WriteLine(Zeile)

			' _columnIndex3 is not a local of this method, so the loop drives shared state and
			' leaves it at _rowCount + 1.
			For _columnIndex3 = 1 To Me._rowCount
				Zeile = ResolveLocalizedText(271284)
				Feld = Space(14)
				Feld = Bezeichnungen(_columnIndex3)
				' Each row starts with the fixed prefix text and its label right-aligned in 5
				' characters. The row's cells from _cellValues(row, column) follow, each in 8
				' characters.
				Zeile = Zeile & RSet(Feld, 5)
				For i = 1 To Me._columnCount
					Feld = Space(8)
					Feld = RSet(Format(Me._cellValues(_columnIndex3, i), ResolveLocalizedText(2254)), 8)
					Zeile = Zeile & Feld
				Next
				' Only the last row receives the terminator, so the whole table forms one section.
				If _columnIndex3 = Me._rowCount Then
					Zeile = Zeile & ResolveLocalizedText(6976)
				End If
				objWriter.WriteLine(Zeile)
			Next
			objWriter.Close()
		End Using

		' The second file uses no form data and always receives the same twenty lines.
		Using objWriterListe As StreamWriter = File.CreateText(Basisname & ResolveLocalizedText(10876))
			objWriterListe.WriteLine(ResolveLocalizedText(271316))
			objWriterListe.WriteLine(ResolveLocalizedText(271332))
			objWriterListe.WriteLine(ResolveLocalizedText(271456))
			objWriterListe.WriteLine(ResolveLocalizedText(271570))
			objWriterListe.WriteLine(ResolveLocalizedText(271676))
			objWriterListe.WriteLine(ResolveLocalizedText(271788))
			objWriterListe.WriteLine(ResolveLocalizedText(271916))
			objWriterListe.WriteLine(ResolveLocalizedText(272016))
			objWriterListe.WriteLine(ResolveLocalizedText(272138))
			objWriterListe.WriteLine(ResolveLocalizedText(272250))
			objWriterListe.WriteLine(ResolveLocalizedText(2248))
			objWriterListe.WriteLine(ResolveLocalizedText(12498))
			objWriterListe.WriteLine(ResolveLocalizedText(2248))
			objWriterListe.WriteLine(ResolveLocalizedText(12520))
			objWriterListe.WriteLine(ResolveLocalizedText(272380))
			objWriterListe.WriteLine(ResolveLocalizedText(272462))
			objWriterListe.WriteLine(ResolveLocalizedText(272534))
			objWriterListe.WriteLine(ResolveLocalizedText(272598))
			objWriterListe.WriteLine(ResolveLocalizedText(272662))
			objWriterListe.WriteLine(ResolveLocalizedText(272722))
			objWriterListe.Close()
		End Using

		Using objWriterInfo As StreamWriter = File.CreateText(Basisname & ResolveLocalizedText(13638))
			' A Version containing the given text produces ten lines, several of which embed
			' Namensteil; any other Version produces three fixed lines.
			If Version.Contains(ResolveLocalizedText(7058)) Then
				objWriterInfo.WriteLine(ResolveLocalizedText(13650) & Namensteil & ResolveLocalizedText(13666))
				objWriterInfo.WriteLine(ResolveLocalizedText(13680) & Namensteil & ResolveLocalizedText(13694))
				objWriterInfo.WriteLine(ResolveLocalizedText(13708))
				objWriterInfo.WriteLine(ResolveLocalizedText(13752))
				objWriterInfo.WriteLine(ResolveLocalizedText(13800))
				objWriterInfo.WriteLine(ResolveLocalizedText(272810) & Namensteil & ResolveLocalizedText(13840))
				objWriterInfo.WriteLine(ResolveLocalizedText(219184) & Namensteil & ResolveLocalizedText(13840))
				objWriterInfo.WriteLine(ResolveLocalizedText(219296))
				objWriterInfo.WriteLine(ResolveLocalizedText(272834))
				objWriterInfo.WriteLine(ResolveLocalizedText(272920) & Namensteil & ResolveLocalizedText(13840))
			Else
				objWriterInfo.WriteLine(ResolveLocalizedText(13800))
				objWriterInfo.WriteLine(ResolveLocalizedText(272990))
				objWriterInfo.WriteLine(ResolveLocalizedText(219426))
			End If
			objWriterInfo.Close()
		End Using

		' The message names the base path three times, the last followed by the info file's
		' suffix.
		MsgBox(ResolveLocalizedText(13942) & Basisname & ResolveLocalizedText(14000) & Basisname & ResolveLocalizedText(14016) & Basisname & ResolveLocalizedText(13638), MsgBoxStyle.OkOnly, Me.Text)
	End Sub
End Class
End Namespace
