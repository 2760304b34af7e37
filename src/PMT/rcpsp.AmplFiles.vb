' Exports the current project network and resource data as three text files that share the
' directory and base name picked in a save dialog: a data file, a model file and a start file.
' DatDateiSchreiben reads shared state to build them: NumVor, NumRes, the labels in
' Module1.KnotBez, the successor lists Module1.numv and Module1.vorg, the arrays FEZ, FE, SE,
' Module1.d, kjr and ResKap. That state must be filled before the call. Version only changes what
' the start file contains, and a message box lists the written paths at the end.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports C1.Framework
Imports System.IO
Namespace PMT
Partial Public Class rcpsp
	Inherits System.Windows.Forms.Form
	
	Public Sub DatDateiSchreiben(ByVal Version As String)
		Dim i, r As Integer
		Dim DateinameVoll As String
		Dim sFeld As String
		Dim verzeichnis As String
		Dim dateiname As String
		Dim dateipfad As String
		Dim dlg As SaveFileDialog
		Dim SERG() As String
		Dim horizont As Integer
		Dim lvar As String

		'Datei auswählen
		dlg = Me.SaveFileDialog1
		dlg.DefaultExt = ResourceString(43174)
		dlg.Filter = ResourceString(43184)
		dlg.FileName = ResourceString(6732)
		dlg.Title = ResourceString(141032)
		' Returns early, writing nothing, if the dialog is cancelled or yields an empty name;
		' otherwise each of the three files is created or overwritten by StreamWriter.
		If dlg.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
			Exit Sub
		End If
		If Len(dlg.FileName) = 0 Then
			Exit Sub
		End If
		dateiname = Path.GetFileNameWithoutExtension(dlg.FileName)
		verzeichnis = Path.GetDirectoryName(dlg.FileName)

		'Knotenbezeichnungen aufbereiten
		ReDim SERG(30)
		' SERG holds indices 0 to 30 and only 1 to NumVor are filled, so NumVor must not exceed
		' 30; each label has one resource-string substring replaced by another before it is
		' written.
		For i = 1 To NumVor
			SERG(i) = Replace(Module1.KnotBez(i), ResourceString(27598), ResourceString(19326))
		Next i
		' The shared prefix is the directory, a separator string and the base name without
		' extension; each file appends its own extension string to it.
		dateipfad = verzeichnis & ResourceString(6788) & dateiname

		'Datei schreiben
		DateinameVoll = dateipfad & ResourceString(6794)
		Using mreIOStream As New StreamWriter(DateinameVoll)
			Dim sZeile As String = ResourceString(141046)
			mreIOStream.WriteLine(sZeile)
			mreIOStream.WriteLine(ResourceString(141174))
			sFeld = Space(18)
			sFeld = LSet(ResourceString(141214), 18)
			sZeile = sFeld & FEZ(NumVor).ToString()
			sZeile = sZeile & ResourceString(6476)
			mreIOStream.WriteLine(sZeile)
			mreIOStream.WriteLine(ResourceString(141240))

			sFeld = Space(18)
			sFeld = LSet(ResourceString(141266), 18)
			sZeile = sFeld
			For i = 1 To NumVor
				' Every label is preceded by the same separator string, giving one list line for
				' all activities.
				sZeile = sZeile & ResourceString(41214) & SERG(i)
			Next i
			sZeile = sZeile & ResourceString(6476)
			mreIOStream.WriteLine(sZeile)
			mreIOStream.WriteLine(ResourceString(141288))

			sFeld = Space(18)
			sFeld = LSet(ResourceString(141316), 18)
			sZeile = sFeld
			For i = 1 To NumRes
				' Resource names are a prefix string plus the index formatted with the shared
				' format string.
				sZeile = sZeile & ResourceString(141340) & Format(i, ResourceString(2254))
			Next i
			sZeile = sZeile & ResourceString(6476)
			mreIOStream.WriteLine(sZeile)
			mreIOStream.WriteLine(ResourceString(141354))

			sFeld = Space(18)
			sFeld = LSet(ResourceString(141384), 18)
			' Only the labels of activity 1 and activity NumVor are written as the single values
			' here.
			sZeile = sFeld & SERG(1)
			sZeile = sZeile & ResourceString(6476)
			mreIOStream.WriteLine(sZeile)
			mreIOStream.WriteLine(ResourceString(141420))

			sFeld = Space(18)
			sFeld = LSet(ResourceString(141448), 18)
			sZeile = sFeld & SERG(NumVor)
			sZeile = sZeile & ResourceString(6476)
			mreIOStream.WriteLine(sZeile)
			mreIOStream.WriteLine(ResourceString(141482))

			'Nachfolger
			For i = 1 To NumVor
				sFeld = Space(18)
				' LSet pads or cuts the label text to 18 characters, so a long label is truncated.
				sFeld = LSet(ResourceString(141542) & SERG(i) & ResourceString(43708), 18)
				sZeile = sFeld
				' An activity with no successors gets no line at all; for the others, each
				' successor index from vorg is mapped to its label and right-aligned in 6
				' characters.
				If Module1.numv(i) > 0 Then
					For r = 1 To Module1.numv(i)
						sFeld = SERG(Module1.vorg(i, r))
						sZeile = sZeile & RSet(sFeld, 6)
					Next r
					sZeile = sZeile & ResourceString(6476)
					mreIOStream.WriteLine(sZeile)
				End If
			Next i
			mreIOStream.WriteLine(ResourceString(141562))

			sFeld = Space(18)
			sFeld = LSet(ResourceString(141632), 18)
			sZeile = sFeld
			For i = 1 To NumVor
				sFeld = Space(3)
				sFeld = SERG(i)
				sZeile = sZeile & RSet(sFeld, 6)
				sFeld = Space(8)
				sFeld = Format(FE(i), ResourceString(2254))
				' Each entry is a label in 6 columns and a value in 4; RSet keeps the leftmost
				' characters, so a value such as 12345 is written as 1234.
				sZeile = sZeile & RSet(sFeld, 4)
			Next i
			sZeile = sZeile & ResourceString(6476)
			mreIOStream.WriteLine(sZeile)
			mreIOStream.WriteLine(ResourceString(141660))

			sFeld = Space(18)
			sFeld = LSet(ResourceString(141732), 18)
			sZeile = sFeld
			For i = 1 To NumVor
				sFeld = Space(3)
				sFeld = SERG(i)
				sZeile = sZeile & RSet(sFeld, 6)
				sFeld = Space(8)
				sFeld = Format(SE(i), ResourceString(2254))
				sZeile = sZeile & RSet(sFeld, 4)
			Next i
			sZeile = sZeile & ResourceString(6476)
			mreIOStream.WriteLine(sZeile)
			mreIOStream.WriteLine(ResourceString(141760))

			sFeld = Space(18)
			sFeld = LSet(ResourceString(141796), 18)
			sZeile = sFeld
			For i = 1 To NumVor
				sFeld = Space(3)
				sFeld = SERG(i)
				sZeile = sZeile & RSet(sFeld, 6)
				sFeld = Space(8)
				sFeld = Format(Module1.d(i), ResourceString(2254))
				sZeile = sZeile & RSet(sFeld, 4)
			Next i
			sZeile = sZeile & ResourceString(6476)
			mreIOStream.WriteLine(sZeile)
			mreIOStream.WriteLine(ResourceString(141820))

			'Kapazitätsbedarf
			sFeld = Space(18)
			sFeld = LSet(ResourceString(141864), 18)
			sZeile = sFeld
			For i = 1 To NumVor
				sFeld = SERG(i)
				sZeile = sZeile & RSet(sFeld, 6)
			Next i
			' The header row of the demand matrix ends with its own terminator string, not the one
			' used by the single-line entries.
			sZeile = sZeile & ResourceString(141890)
			mreIOStream.WriteLine(sZeile)
			For r = 1 To NumRes
				sFeld = Space(18)
				' Row labels here are right-aligned in 18 columns by RSet, unlike the left-aligned
				' field names elsewhere.
				sFeld = RSet(ResourceString(141904) & Format(r, ResourceString(2254)), 18)
				sZeile = sFeld
				For i = 1 To NumVor
					sFeld = kjr(i, r).ToString()
					sZeile = sZeile & RSet(sFeld, 6)
				Next i
				' Only the last resource row gets the closing string, so the NumRes rows form one
				' block.
				If r = NumRes Then
					sZeile = sZeile & ResourceString(141914)
				End If
				mreIOStream.WriteLine(sZeile)
			Next r
			mreIOStream.WriteLine(ResourceString(141926))

			'Kapazitäten
			sFeld = Space(18)
			sFeld = LSet(ResourceString(141982), 18)
			sZeile = sFeld
			For i = 1 To NumRes
				sFeld = Space(3)
				' Uses the same name prefix as the demand rows so capacities and demands refer to
				' the same resource names.
				sFeld = ResourceString(141904) & Format(i, ResourceString(2254))
				sZeile = sZeile & RSet(sFeld, 6)
				sFeld = Space(8)
				sFeld = Format(ResKap(i), ResourceString(2254))
				sZeile = sZeile & RSet(sFeld, 4)
			Next i
			sZeile = sZeile & ResourceString(6476)
			mreIOStream.WriteLine(sZeile)
			mreIOStream.Close()
		End Using

		'Modelldatei
		DateinameVoll = dateipfad & ResourceString(7070)
		' The horizon starts at -1, so any nonnegative value in Module1.d replaces it; it becomes
		' the largest of those values plus SE(NumVor), e.g. 3, 5, 2 with SE(NumVor) = 10 gives 15.
		horizont = -1
		For i = 1 To NumVor
			If Module1.d(i) > horizont Then
				horizont = CInt(Module1.d(i))
			End If
		Next i
		horizont = CInt(horizont + SE(NumVor))
		lvar = Format(horizont, ResourceString(2254))
		Using swModell As New StreamWriter(DateinameVoll)
			swModell.WriteLine(ResourceString(142006))
			swModell.WriteLine(ResourceString(142092))
			swModell.WriteLine(ResourceString(142192))
			swModell.WriteLine(ResourceString(142294))
			swModell.WriteLine(ResourceString(142418))
			swModell.WriteLine(ResourceString(142548))
			swModell.WriteLine(ResourceString(142676))
			swModell.WriteLine(ResourceString(142820))
			swModell.WriteLine(ResourceString(142966))
			swModell.WriteLine(ResourceString(143076))
			swModell.WriteLine(ResourceString(143212))
			swModell.WriteLine(ResourceString(143346))
			' The horizon is the only computed value in the model file; every other line is a
			' fixed resource string.
			swModell.WriteLine(ResourceString(143488) & lvar & ResourceString(143520))
			swModell.WriteLine(ResourceString(2248))
			swModell.WriteLine(ResourceString(8692))
			swModell.WriteLine(ResourceString(2248))
			swModell.WriteLine(ResourceString(143646))
			swModell.WriteLine(ResourceString(143690))
			swModell.WriteLine(ResourceString(143802))
			swModell.WriteLine(ResourceString(143878))
			swModell.WriteLine(ResourceString(143962))
			swModell.WriteLine(ResourceString(144086))
			swModell.WriteLine(ResourceString(144262))
			swModell.WriteLine(ResourceString(144366))
			swModell.Close()
		End Using

		'Startdatei
		DateinameVoll = dateipfad & ResourceString(9832)
		Using swStart As New StreamWriter(DateinameVoll)
			' An exact, case-sensitive comparison; on a match the base name is written into
			' several lines, otherwise three fixed lines without it.
			If String.Equals(Version, ResourceString(6542)) Then
				swStart.WriteLine(ResourceString(9844) & dateiname & ResourceString(9860))
				swStart.WriteLine(ResourceString(9874) & dateiname & ResourceString(9888))
				swStart.WriteLine(ResourceString(9902))
				swStart.WriteLine(ResourceString(9946))
				swStart.WriteLine(ResourceString(9994))
				swStart.WriteLine(ResourceString(144506) & dateiname & ResourceString(10034))
				swStart.WriteLine(ResourceString(10010) & dateiname & ResourceString(10034))
			Else
				swStart.WriteLine(ResourceString(9994))
				swStart.WriteLine(ResourceString(144548))
				swStart.WriteLine(ResourceString(10080))
			End If
			swStart.Close()
		End Using
		' The message shows the shared path prefix three times, the last time followed by the
		' start file's extension.
		MsgBox(ResourceString(10136) & dateipfad & ResourceString(10194) & dateipfad & ResourceString(10210) & dateipfad & ResourceString(9832), MsgBoxStyle.OkOnly, Me.Text)
	End Sub
End Class
End Namespace
