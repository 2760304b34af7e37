' Builds a text model from the form's product and column data, pipes it into an external process
' and reads back that process's whole output. The status reported in the output picks which
' message goes to the status label, and may end the run early. Otherwise, the cost lines between
' two marker lines are parsed into _costMatrix. Those costs are then added to the results grid as
' highlighted rows, followed by a total row, and the chart is rebuilt. _productCount, _columnCount
' and the 1-based arrays must already be filled before PythonModellerzeugenUndLoesen runs.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class ABCLOT
        Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Menu handler that calls PythonModellerzeugen, not the solve method below; any exception it
    ''' throws is caught here and goes no further.
    ''' </summary>
    Private Sub OnGenerateClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PythonModellToolStripMenuItem.Click
		Try
			PythonModellerzeugen()
		Catch ex As Exception
		End Try
	End Sub

    Public Sub PythonModellerzeugenUndLoesen()
		Dim ProjZuweisung As Single
		Dim Monatsname As String
		Try
			Dim proc As New System.Diagnostics.ProcessStartInfo
			Dim i, anzProj As Integer

			Dim strMonat As String
			Dim strListe As String

			Dim p As New System.Diagnostics.Process
			Dim stream_out As System.IO.StreamWriter

			' The executable path comes from the shared helper. UseShellExecute must be False for
			' .NET to allow redirecting standard input and output.
			p.StartInfo.FileName = Helpers.FlexGridHelpers.Label
			p.StartInfo.UseShellExecute = False
			p.StartInfo.RedirectStandardInput = True
			p.StartInfo.RedirectStandardOutput = True
			p.StartInfo.CreateNoWindow = True
			p.Start()

			' Each WriteLine to this writer becomes one line of the model text, so the order of
			' the calls below is the order of the lines the process reads.
			stream_out = p.StandardInput
			strMonat = LoadResourceString(16320)
			stream_out.WriteLine(strMonat)

			strMonat = LoadResourceString(16410)
			stream_out.WriteLine(strMonat)

			strMonat = LoadResourceString(16472)
			stream_out.WriteLine(strMonat)

			stream_out.WriteLine(LoadResourceString(16616))
			strMonat = LoadResourceString(16640) & _productCount.ToString(CStr(LoadResourceString(2254))) & LoadResourceString(5740)
			stream_out.WriteLine(strMonat)

			stream_out.WriteLine(LoadResourceString(16664))
			strMonat = LoadResourceString(16688) & _columnCount.ToString(CStr(LoadResourceString(2254))) & LoadResourceString(5740)
			stream_out.WriteLine(strMonat)

			stream_out.WriteLine(LoadResourceString(16712))
			strListe = Space(6)
			' LSet pads the row label with spaces to 6 characters, or cuts it to 6, so each data
			' row starts at the same width.
			strListe = LSet(LoadResourceString(14252), 6)
			strMonat = strListe
			For i = 1 To _columnCount
				strListe = Space(12)
				' VectorC is read with indices 1 to _columnCount, so it is 1-based. Each value is
				' formatted, has one resource substring replaced by another, and gets a separator
				' appended.
				strListe = Format(VectorC(i), LoadResourceString(6572))
				strListe = strListe.Replace(CStr(LoadResourceString(5734)), CStr(LoadResourceString(7844))) & LoadResourceString(5734)
				' RSet right-aligns the value and its separator in 8 characters, and cuts anything
				' longer to 8.
				strMonat = strMonat & RSet(strListe, 8)
			Next i
			strMonat = strMonat & LoadResourceString(14346)
			' This Replace runs after the closing string is appended, so it also sees the
			' separator left after the last value. The Values, Thresholds and VectorB rows below
			' are built the same way, but with width 6.
			strMonat = strMonat.Replace(CStr(LoadResourceString(16768)), CStr(LoadResourceString(14346)))
			stream_out.WriteLine(strMonat)

			stream_out.WriteLine(LoadResourceString(16776))
			strListe = Space(12)
			strListe = LSet(LoadResourceString(14266), 6)
			strMonat = strListe
			For i = 1 To _productCount
				strListe = Space(12)
				strListe = RSet(Format(Values(i), LoadResourceString(5492)), 6)
				strListe = strListe.Replace(CStr(LoadResourceString(5734)), CStr(LoadResourceString(7844))) & LoadResourceString(5734)
				strMonat = strMonat & strListe
			Next i
			strMonat = strMonat & LoadResourceString(14346)
			strMonat = strMonat.Replace(CStr(LoadResourceString(16768)), CStr(LoadResourceString(14346)))
			stream_out.WriteLine(strMonat)

			stream_out.WriteLine(LoadResourceString(16806))
			strListe = Space(12)
			strListe = LSet(LoadResourceString(14280), 6)
			strMonat = strListe
			For i = 1 To _productCount
				strListe = Space(12)
				strListe = RSet(Format(Thresholds(i), LoadResourceString(5492)), 6)
				strListe = strListe.Replace(CStr(LoadResourceString(5734)), CStr(LoadResourceString(7844))) & LoadResourceString(5734)
				strMonat = strMonat & strListe
			Next i
			strMonat = strMonat & LoadResourceString(14346)
			strMonat = strMonat.Replace(CStr(LoadResourceString(16768)), CStr(LoadResourceString(14346)))
			stream_out.WriteLine(strMonat)
			stream_out.WriteLine("")

			stream_out.WriteLine(LoadResourceString(16834))
			strListe = Space(12)
			strListe = LSet(LoadResourceString(14294), 7)
			strMonat = strListe
			For i = 1 To _productCount
				strListe = Space(12)
				strListe = RSet(Format(VectorB(i), LoadResourceString(5492)), 6)
				strListe = strListe.Replace(CStr(LoadResourceString(5734)), CStr(LoadResourceString(7844))) & LoadResourceString(5734)
				strMonat = strMonat & strListe
			Next i
			strMonat = strMonat & LoadResourceString(14346)
			strMonat = strMonat.Replace(CStr(LoadResourceString(16768)), CStr(LoadResourceString(14346)))
			stream_out.WriteLine(strMonat)
			stream_out.WriteLine("")

			stream_out.WriteLine(LoadResourceString(16878))
			strListe = Space(12)
			strListe = LSet(LoadResourceString(14310), 7)
			strMonat = strListe
			For i = 1 To _productCount
				' WeightsC is formatted with ToString and the helper's culture rather than Format,
				' and no substring replacement is applied, so its number style follows that
				' culture.
				strListe = WeightsC(i).ToString(CStr(LoadResourceString(2440)), Helpers.FlexGridHelpers.Culture) & LoadResourceString(5734)
				strListe = RSet(strListe, 6)
				strMonat = strMonat & strListe
			Next i
			strMonat = strMonat & LoadResourceString(14346)
			strMonat = strMonat.Replace(CStr(LoadResourceString(16768)), CStr(LoadResourceString(14346)))
			stream_out.WriteLine(strMonat)
			stream_out.WriteLine("")

			strListe = Space(18)
			strListe = LSet(LoadResourceString(14326), 18)
			strMonat = strListe
			stream_out.WriteLine(strMonat)
			' Each matrix row is 8 spaces, an opening string, then the cells. Every cell except
			' the last in the row gets a separator, and rows are joined by a row separator, with
			' the closing string after the last row. For example, with 2 columns a row reads
			' spaces, opening string, value 1 and separator, then value 2 and the row separator.
			For i = 1 To _productCount
				strListe = Space(8)
				strMonat = strListe & LoadResourceString(14340)
				For anzProj = 1 To _columnCount
					strListe = Space(8)
					strListe = RSet(Format(_cellValues(i, anzProj), LoadResourceString(6572)), 8)
					If anzProj < _columnCount Then
						strListe = strListe.Replace(CStr(LoadResourceString(5734)), CStr(LoadResourceString(7844))) & LoadResourceString(5734)
					Else
						strListe = strListe.Replace(CStr(LoadResourceString(5734)), CStr(LoadResourceString(7844)))
					End If
					strMonat = strMonat & strListe
				Next anzProj
				If i < _productCount Then
					strMonat = strMonat & LoadResourceString(16906)
				Else
					strMonat = strMonat & LoadResourceString(14346)
				End If
				stream_out.WriteLine(strMonat)
			Next i

			strMonat = LoadResourceString(14346)
			stream_out.WriteLine(strMonat)

			strMonat = LoadResourceString(16914)
			stream_out.WriteLine(strMonat)

			strMonat = LoadResourceString(16996)
			stream_out.WriteLine(strMonat)

			strMonat = LoadResourceString(17058)
			stream_out.WriteLine(strMonat)

			strMonat = LoadResourceString(17208)
			stream_out.WriteLine(strMonat)

			strMonat = LoadResourceString(17392)
			stream_out.WriteLine(strMonat)

			strMonat = LoadResourceString(17542)
			stream_out.WriteLine(strMonat)

			strMonat = LoadResourceString(17724)
			stream_out.WriteLine(strMonat)

			strMonat = LoadResourceString(17754)
			stream_out.WriteLine(strMonat)

			strMonat = LoadResourceString(17788)
			stream_out.WriteLine(strMonat)

			strMonat = LoadResourceString(17828)
			stream_out.WriteLine(strMonat)

			strMonat = LoadResourceString(17724)
			stream_out.WriteLine(strMonat)

			strMonat = LoadResourceString(17754)
			stream_out.WriteLine(strMonat)

			strMonat = LoadResourceString(17948)
			stream_out.WriteLine(strMonat)

			strMonat = LoadResourceString(18084)
			stream_out.WriteLine(strMonat)

			strMonat = LoadResourceString(18114)
			stream_out.WriteLine(strMonat)

			strMonat = LoadResourceString(17724)
			stream_out.WriteLine(strMonat)

			strMonat = LoadResourceString(17754)
			stream_out.WriteLine(strMonat)

			strMonat = LoadResourceString(18286)
			stream_out.WriteLine(strMonat)

			strMonat = LoadResourceString(18394) & Helpers.FlexGridHelpers.BatchSize.ToString() & LoadResourceString(5740)
			stream_out.WriteLine(strMonat)
			stream_out.WriteLine("")

			strMonat = LoadResourceString(18474)
			stream_out.WriteLine(strMonat)

			strMonat = LoadResourceString(18540)
			stream_out.WriteLine(strMonat)

			strMonat = LoadResourceString(18590)
			stream_out.WriteLine(strMonat)

			strMonat = LoadResourceString(18702)
			stream_out.WriteLine(strMonat)

			strMonat = LoadResourceString(18814)
			stream_out.WriteLine(strMonat)

			strMonat = LoadResourceString(18914)
			stream_out.WriteLine(strMonat)

			strMonat = LoadResourceString(18972)
			stream_out.WriteLine(strMonat)

			strMonat = LoadResourceString(19026)
			stream_out.WriteLine(strMonat)

			strMonat = LoadResourceString(19164)
			stream_out.WriteLine(strMonat)

			' Closing standard input tells the process no more input is coming. ReadToEnd then
			' blocks until the process closes its output, so the whole output is read whatever the
			' 100 ms wait returned.
			stream_out.Close()
			p.WaitForExit(100)

			Dim rst As Object = p.StandardOutput.ReadToEnd()
			p.StandardOutput.Close()

			Dim Modell(1000) As String
			' Split replaces the 1001-element array with one element per line of the output.
			Modell = Split(CStr(rst), LoadResourceString(10468))

			i = 0

			Dim Value As String
			Dim zeileNr, spalteNr As Integer
			Dim kosten As Double

			Try
				Value = Array.Find(Modell, AddressOf StartsWithFirstLabel)

				' CallByName invokes, late-bound, a member named by a resource string on the
				' output string, with a resource argument, and converts the result to Boolean. The
				' three branches test different arguments, and only the first one that matches
				' runs.
				If CBool(CallByName(rst, CStr(LoadResourceString(19198)), CallType.Get, LoadResourceString(19218))) Then
					Try
						Value = Array.Find(Modell, AddressOf StartsWithSecondLabel)
						Value = Value.Replace(CStr(LoadResourceString(19238)), "")
						Monatsname = Localization.SharedState.Caption2 & LoadResourceString(19244)
						strMonat = Value.Replace(CStr(LoadResourceString(19254)), Monatsname)
						' The text from offset 3 of the found line goes through GetBridgeValue and
						' ParseSingle. The result is kept in _totalCost2, which is reused for the
						' total row at the end.
						ProjZuweisung = ParseSingle(GetBridgeValue(CStr(SubstringFrom(Value, 3))))
						_totalCost2 = ProjZuweisung
						strMonat = Localization.SharedState.Caption1 & LoadResourceString(19264) & Localization.SharedState.Caption2 & LoadResourceString(19244) & Format(_totalCost2, LoadResourceString(5492))
						strMonat = strMonat & LoadResourceString(19298) & Value & LoadResourceString(19306)
						Value = Array.Find(Modell, AddressOf StartsWithThirdLabel)
						Value = Value.Replace(CStr(LoadResourceString(19238)), "")
						strMonat = strMonat & Value & LoadResourceString(5740)
						GetStatusLabel(Me).Text = strMonat
					Catch ex As Exception
					End Try
				ElseIf CBool(CallByName(rst, CStr(LoadResourceString(19198)), CallType.Get, LoadResourceString(19314))) Then
					strMonat = Localization.SharedState.Caption3
					' Each line that contains the marker is appended to the message together with
					' the line after it, and the label is updated after each match.
					For i = 1 To Modell.Length - 1
						If Modell(i).Contains(LoadResourceString(19336)) Then
							strMonat = strMonat & Modell(i) & LoadResourceString(19306) & Modell(i + 1)
							GetStatusLabel(Me).Text = strMonat
						End If
					Next i
				ElseIf CBool(CallByName(rst, CStr(LoadResourceString(19198)), CallType.Get, LoadResourceString(19344))) Then
					strMonat = Localization.SharedState.Caption4
					GetStatusLabel(Me).Text = strMonat
					' In this case the method ends here, so no costs are parsed and the grid and
					' chart stay as they were.
					Exit Sub
				End If
			Catch ex As Exception
			End Try

			' i starts at 0 and moves to the header marker line. If no line has that marker, the
			' index goes past the array and the outer Catch handles the exception.
			Do Until Modell(i).Contains(LoadResourceString(19370))
				i = i + 1
			Loop

			' i moves forward before each line is read, so the header line itself is never parsed.
			Do While Not Modell(i).Contains(LoadResourceString(10496))
				i = i + 1
				Dim Teile(10) As String
				Teile = Split(Modell(i), LoadResourceString(6976))
				' Without this check the end-marker line, already read into Teile, would be parsed
				' as data.
				If Not Modell(i).Contains(LoadResourceString(10496)) Then
					' Fields 1 and 2 are 0-based row and column numbers; field 0 is ignored. For
					' example, fields 0 and 2 with cost 5.5 set _costMatrix(1, 3) to 5.5.
					zeileNr = CInt(ParseDouble(Teile(1)) + 1)
					spalteNr = CInt(ParseDouble(Teile(2)) + 1)
					kosten = ParseDouble(GetBridgeValue(Teile(3)))
					_costMatrix(zeileNr, spalteNr) = CSng(kosten)
				End If
			Loop

			' PopulateGrid(2) runs only when the grid has not been set up yet.
			If Not _isInitialized Then
				PopulateGrid(2)
			End If

			' Each row text is a prefix with the product number, then a separator before every
			' cost, for columns 1 to _columnCount.
			For zeileNr = 1 To _productCount
				strMonat = LoadResourceString(5564) & Format(zeileNr, "")
				For spalteNr = 1 To _columnCount
					strMonat = strMonat & LoadResourceString(5522) & Format(_costMatrix(zeileNr, spalteNr), "")
				Next spalteNr
				GetResultsField(Me).AddItem(strMonat)
			Next zeileNr

			' The range covers exactly the _productCount rows just added, from column 1 to the
			' last column. For example, with 10 rows after adding 3 products, it spans rows 7 to
			' 9.
			_costRange = GetResultsField(Me).GetCellRange(GetResultsField(Me).Rows.Count - _productCount, 1, GetResultsField(Me).Rows.Count - 1, GetResultsField(Me).Cols.Count - 1)
			_costRange.StyleNew.BackColor = Color.LightGreen

			' The total row is added after the range is set, so it is not highlighted.
			strMonat = LoadResourceString(19382) & Format(_totalCost2, "")
			GetResultsField(Me).AddItem(strMonat)

			BuildChart()
		Catch ex As Exception
			' Any exception outside the inner Try blocks ends the run and is passed to
			' GetExceptionMessage.
			GetExceptionMessage(ex)
		End Try
	End Sub
End Class
End Namespace
