' Writes a GAMS model text file (.gms) from the chart's current data after the user picks a target
' in a save dialog. Every fixed piece of text comes from ResolveLookupValue, and the code supplies
' only the layout and the data. It first writes set declarations built from _periodLabels and from
' the 1-based column indices. Then come one block of _resultValues per column, four blocks keyed
' by period label (Column1Values to Column4Values) and a row-by-column table read from CellValues.
' Last come fixed trailing lines. Rows run from 1 to _rowCount and columns from 1 to _columnCount,
' so those arrays are read from index 1.
Imports System.IO
Imports Helpers

Namespace PMT
Partial Public Class GanttChartForm2
	Inherits Form

#Region "GAMS Programm schreiben"

	Public Sub GAMSModellSchreiben(Version As String)

		Dim SfdGAMS As SaveFileDialog
		Dim GAMSPath As String
		Dim GAMSName As String
		Dim TLC As String
		Dim Wert As String
		Dim Feld As String
		Dim swModell As StreamWriter
		Dim i As Int32, j As Int32

		'SaveFileDialog instanzieren

		SfdGAMS = GetModelSaveDialog(Me)

		'Standardverzeichnis und Dateityp festsetzen

		SfdGAMS.DefaultExt = ".gms"
		SfdGAMS.Filter = "Files (*.gms)|*.gms"
		SfdGAMS.Title = ResolveLookupValue(7266)
		SfdGAMS.FileName = ResolveLookupValue(211044)
		' This second assignment replaces the name set just above, so the dialog opens on the
		' MyDocuments path joined with lookup 214102.
		SfdGAMS.FileName = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & ResolveLookupValue(214102)

		' A cancelled dialog returns before any file is created.
		If SfdGAMS.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return

		If Len(SfdGAMS.FileName) = 0 Then Return

		'Dateinamen ermitteln

		GAMSName = Path.GetFileNameWithoutExtension(SfdGAMS.FileName)
		GAMSPath = Path.GetDirectoryName(SfdGAMS.FileName)

		' The path is rebuilt from the chosen directory and base name, so any extension the user
		' typed is dropped and lookup 7386 is appended. File.CreateText overwrites an existing
		' file. It sits outside the Try, so if it throws the exception reaches the caller and
		' there is nothing to dispose.
		swModell = File.CreateText(GAMSPath & ResolveLookupValue(7380) & GAMSName & ResolveLookupValue(7386))

		'Code schreiben
		Try

			TLC = ResolveLookupValue(214160)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(7566)
			swModell.WriteLine(TLC)

			' The separator from lookup 7648 goes only before the second and later labels. For
			' _rowCount = 3 this gives prefix, L1, sep, L2, sep, L3, then the closing text from
			' lookup 7656. With _rowCount = 0 only the prefix and closing text are written.
			TLC = ResolveLookupValue(7578)
			For i = 1 To _rowCount
				If i > 1 Then
					TLC = TLC & ResolveLookupValue(7648) & _periodLabels(i)
				Else
					TLC = TLC & _periodLabels(i)
				End If
			Next
			TLC = TLC & ResolveLookupValue(7656)
			swModell.WriteLine(TLC)

			' The first index gets the prefix from lookup 7742 and later ones get lookup 7732. For
			' _columnCount = 2 the line is opening text, 7742 & "1", 7732 & "2", then 7748.
			TLC = ResolveLookupValue(7662)
			For i = 1 To _columnCount
				If i > 1 Then
					TLC = TLC & ResolveLookupValue(7732) & i.ToString()
				Else
					TLC = TLC & ResolveLookupValue(7742) & i.ToString()
				End If
			Next
			TLC = TLC & ResolveLookupValue(7748)
			swModell.WriteLine(TLC)

			TLC = ResolveLookupValue(7756)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(7778)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(7656)
			swModell.WriteLine(TLC)

			' Each column yields one line: its name (lookup 7742 plus the index), lookup 7834,
			' then the value formatted with pattern 5492 and right-aligned to width 10. In that
			' value, lookup 5734 is replaced with 7844.
			For i = 1 To _columnCount
				TLC = ResolveLookupValue(7742) & i.ToString() & ResolveLookupValue(7834)
				Wert = Space(12)
				Wert = RightAlignText(Format(_resultValues(i), ResolveLookupValue(5492)), 10)
				Wert = Replace(Wert, ResolveLookupValue(5734), ResolveLookupValue(7844))
				TLC = TLC & Wert
				swModell.WriteLine(TLC)
			Next

			TLC = ResolveLookupValue(7656)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(7850)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(7656)
			swModell.WriteLine(TLC)

			' This block and the three after it differ only in their header lookup and their
			' source array. Each line is the period label passed through ConvertToText, then the
			' value formatted and replaced the same way as above.
			For i = 1 To _rowCount
				TLC = ConvertToText(_periodLabels(i)) & ResolveLookupValue(7834)
				Wert = Space(12)
				Wert = RightAlignText(Format(Column1Values(i), ResolveLookupValue(5492)), 10)
				Wert = Replace(Wert, ResolveLookupValue(5734), ResolveLookupValue(7844))
				TLC = TLC & Wert
				swModell.WriteLine(TLC)
			Next

			TLC = ResolveLookupValue(7656)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(7912)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(7656)
			swModell.WriteLine(TLC)

			For i = 1 To _rowCount
				TLC = ConvertToText(_periodLabels(i)) & ResolveLookupValue(7834)
				Wert = Space(12)
				Wert = RightAlignText(Format(Column2Values(i), ResolveLookupValue(5492)), 10)
				Wert = Replace(Wert, ResolveLookupValue(5734), ResolveLookupValue(7844))
				TLC = TLC & Wert
				swModell.WriteLine(TLC)
			Next

			TLC = ResolveLookupValue(7656)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(7978)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(7656)
			swModell.WriteLine(TLC)

			For i = 1 To _rowCount
				TLC = ConvertToText(_periodLabels(i)) & ResolveLookupValue(7834)
				Wert = Space(12)
				Wert = RightAlignText(Format(Column3Values(i), ResolveLookupValue(5492)), 10)
				Wert = Replace(Wert, ResolveLookupValue(5734), ResolveLookupValue(7844))
				TLC = TLC & Wert
				swModell.WriteLine(TLC)
			Next

			TLC = ResolveLookupValue(7656)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(8050)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(7656)
			swModell.WriteLine(TLC)

			For i = 1 To _rowCount
				TLC = ConvertToText(_periodLabels(i)) & ResolveLookupValue(7834)
				Wert = Space(12)
				Wert = RightAlignText(Format(Column4Values(i), ResolveLookupValue(5492)), 10)
				Wert = Replace(Wert, ResolveLookupValue(5734), ResolveLookupValue(7844))
				TLC = TLC & Wert
				swModell.WriteLine(TLC)
			Next

			TLC = ResolveLookupValue(7656)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(8112)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(7656)
			swModell.WriteLine(TLC)

			' This block writes only the label and the fixed suffix from lookup 8186 for each
			' period, with no data value.
			For i = 1 To _rowCount
				TLC = ConvertToText(_periodLabels(i)) & ResolveLookupValue(8186)
				swModell.WriteLine(TLC)
			Next

			TLC = ResolveLookupValue(7748)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(8198)
			swModell.WriteLine(TLC)

			' The table header starts with 8 spaces so the column names sit above the cell fields.
			' Each row label and each cell goes through PadTextLeft with width 8.
			Feld = Space(8)
			TLC = Space(8)
			For j = 1 To _columnCount
				Feld = ResolveLookupValue(7742) & j.ToString()
				Feld = PadTextLeft(Feld, 8)
				TLC = TLC & Feld
			Next
			swModell.WriteLine(TLC)

			For i = 1 To _rowCount
				Feld = _periodLabels(i)
				Feld = PadTextLeft(Feld, 8)
				TLC = Feld
				For j = 1 To _columnCount
					' Each cell value is read late-bound: the property named by lookup 25878 is
					' fetched from the CellValues entry, with FlexGridHelpers.Culture as the
					' argument. A missing member therefore fails only at run time, and the Finally
					' then disposes the writer.
					Feld = CallByName(CellValues(i, j), ResolveLookupValue(25878), CallType.Get, FlexGridHelpers.Culture)
					Feld = PadTextLeft(Feld, 8)
					TLC = TLC & Feld
				Next
				swModell.WriteLine(TLC)
			Next

			' The model text from here on is fixed, written in call order. The literal empty
			' strings produce blank lines in the output.
			TLC = ResolveLookupValue(6976)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(8266)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(8288)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(6976)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(8356)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(8396)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(8460)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(6976)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(8524)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(8558)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(214260)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(6976)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(8634)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(214348)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(214424)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(214504)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(214566)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(214664)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(214792)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(6976)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(214862)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(8992)
			swModell.WriteLine(TLC)
			TLC = ""
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(214880)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(9174)
			swModell.WriteLine(TLC)
			TLC = ""
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(214916)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(9366)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(214946)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(214984)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(215116)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(215150)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(215222)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(215262)
			swModell.WriteLine(TLC)
			TLC = ""
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(215388)
			swModell.WriteLine(TLC)
			TLC = ""
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(9718)
			swModell.WriteLine(TLC)
			TLC = ""
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(215546)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(215618)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(9942)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(215670)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(215838)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(216014)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(10140)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(10170)
			swModell.WriteLine(TLC)
			TLC = ResolveLookupValue(10238)
			swModell.WriteLine(TLC)

		Finally
			' Dispose flushes the buffered text and closes the file. If writing fails partway, the
			' lines written so far stay in the file.
			If swModell IsNot Nothing Then swModell.Dispose()
		End Try

	End Sub

#End Region

End Class
End Namespace
