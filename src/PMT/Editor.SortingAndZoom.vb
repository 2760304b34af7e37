' Renumbers the network's nodes in topological order and steps the flow diagram's zoom.
' Tiefensuche stores each node's depth-first finish number in Identifiers. TopologischeSortierung
' turns those numbers into a permutation and applies it to the per-node tables in UiDefaults. It
' then rebuilds the link list and the incoming-link lists from the renumbered child lists.
Option Strict Off
Option Explicit On
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports Geometry

Namespace PMT
Partial Public Class Editor
	Inherits System.Windows.Forms.Form


	Public Sub TopologischeSortierung()

		Dim tSortL As Integer()
		Dim i As Integer
		Dim j As Integer
		Dim k As Integer
		Dim y As Integer
		Dim gy As Single()
		Dim k3 As Integer()
		Dim PreToAct As String()
		Dim AlleKreis As Object(,)
		Dim TSB As Integer()

		' These arrays hold indices up to 30, so MaxIndex must stay at or below 30.
		tSortL = New Integer(30) {}
		gy = New Single(30) {}
		k3 = New Integer(30) {}
		PreToAct = New String(30) {}
		AlleKreis = New Object(UiDefaults.MaxIndex, UiDefaults.MaxIndex) {}
		TSB = New Integer(30) {}

		Tiefensuche()

		For y = 1 To UiDefaults.MaxIndex
			' The last node to finish gets position 1. With MaxIndex 3 and finish numbers 1, 2, 3,
			' the positions are 3, 2, 1, so in an acyclic network every parent comes before its
			' children.
			j = UiDefaults.MaxIndex + 1 - Identifiers(y)
			tSortL(y) = j
		Next y

		For y = 1 To UiDefaults.MaxIndex
			' TSB maps each new position back to the node's old number.
			TSB(tSortL(y)) = y
		Next y

		' Ranks is overwritten in place below, so its child lists are copied first; the later
		' temporary arrays do the same for the other tables.
		For y = 1 To UiDefaults.MaxIndex
			For j = 1 To UiDefaults.ChildCounts(y)
				AlleKreis(y, j) = UiDefaults.Ranks(y, j)
			Next j
		Next y

		For y = 1 To UiDefaults.MaxIndex
			i = TSB(y)
			For j = 1 To UiDefaults.ChildCounts(i)
				k = CInt(AlleKreis(i, j))
				' Row y takes the children of old node TSB(y), each renamed to its new position.
				UiDefaults.Ranks(y, j) = tSortL(k)
			Next j
		Next y

		For y = 1 To UiDefaults.MaxIndex
			i = TSB(y)
			k3(y) = UiDefaults.ChildCounts(i)
		Next y

		For y = 1 To UiDefaults.MaxIndex
			UiDefaults.ChildCounts(y) = k3(y)
		Next y

		i = 0
		For y = 1 To UiDefaults.MaxIndex
			For j = 1 To UiDefaults.ChildCounts(y)
				i += 1
				UiDefaults.LinkTable(i, 1) = y
				UiDefaults.LinkTable(i, 2) = UiDefaults.Ranks(y, j)
			Next j
		Next y

		For y = 1 To UiDefaults.MaxIndex
			i = TSB(y)
			PreToAct(y) = UiDefaults.LabelTexts(i)
		Next y

		For y = 1 To UiDefaults.MaxIndex
			UiDefaults.LabelTexts(y) = PreToAct(y)
		Next y

		For y = 1 To UiDefaults.MaxIndex
			i = TSB(y)
			gy(y) = UiDefaults.Sizes(i, 1)
		Next y

		For y = 1 To UiDefaults.MaxIndex
			UiDefaults.Sizes(y, 1) = CInt(gy(y))
		Next y

		For y = 1 To UiDefaults.MaxIndex
			i = TSB(y)
			gy(y) = UiDefaults.Sizes(i, 2)
		Next y

		For y = 1 To UiDefaults.MaxIndex
			UiDefaults.Sizes(y, 2) = CInt(gy(y))
		Next y

		For k = 1 To 6
			For y = 1 To UiDefaults.MaxIndex
				i = TSB(y)
				gy(y) = UiDefaults.Offsets(i, k)
			Next y
			For y = 1 To UiDefaults.MaxIndex
				UiDefaults.Offsets(y, k) = gy(y)
			Next y
		Next k

		' Counts the links that end at y and records their source nodes.
		For y = 1 To UiDefaults.MaxIndex
			UiDefaults.Durations(y) = 0
			i = 0
			For j = 1 To UiDefaults.LinkCount
				If UiDefaults.LinkTable(j, 2) = y Then
					UiDefaults.Durations(y) += 1
					i += 1
					UiDefaults.IncomingLinkTable(y, i) = UiDefaults.LinkTable(j, 1)
				End If
			Next j
			UiDefaults.Durations(y) = i
		Next y
	End Sub


	Public Sub Tiefensuche()

		Dim u As Integer

		For u = 1 To UiDefaults.MaxIndex
			Counters(u) = 0
		Next

		' _undoDepth serves as the finish counter, so Identifiers run from 1 to MaxIndex.
		_undoDepth = 0
		For u = 1 To UiDefaults.MaxIndex
			If Counters(u) = 0 Then
				DFSVisit(u)
			End If
		Next
	End Sub
	Public Sub DFSVisit(ByVal u As Integer)

		Dim i As Integer
		Dim s As Integer
		Dim v As Integer

		' Counters is 0 for unvisited, 1 for in progress and 2 for finished; only unvisited
		' children are entered, so a cycle does not recurse forever.
		Counters(u) = 1
		s = UiDefaults.ChildCounts(u)
		For i = 1 To s
			v = UiDefaults.Ranks(u, i)
			If Counters(v) = 0 Then
				DFSVisit(v)
			End If
		Next i
		Counters(u) = 2
		_undoDepth += 1
		Identifiers(u) = _undoDepth

	End Sub
	Public Sub ZyklenSuche(ByVal k As Integer)
	End Sub


	Private Sub OnZoomInClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
		Dim flow As Object = GetAddFlow1(Me)
		' Starting from 1.0, two clicks give 1.21; zooming out divides by the same factor.
		SetFlowZoom(flow, CSng(GetFlowZoom(flow) * 1.1))
	End Sub

	Private Sub OnZoomOutClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
		Dim flow As Object = GetAddFlow1(Me)
		SetFlowZoom(flow, CSng(GetFlowZoom(flow) / 1.1))
	End Sub

	Private Sub OnResetZoomClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
		SetFlowZoom(GetAddFlow1(Me), 1.0F)
	End Sub

End Class
End Namespace
