' Context-menu handlers print or copy whichever C1FlexGrid opened ContextMenuStrip1, taking column
' bounds from list2 only when that grid's Name is empty; on show, the form selects lblAQL.
Imports Enumerations
Imports System.Drawing.Printing
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Sizer

Namespace PMT
Partial Public Class NCForm
	Inherits System.Windows.Forms.Form

	Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click
		' The cast assumes the menu was opened over a C1FlexGrid; langnumber is handed on
		' unchanged.
		PrintGrid(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), langnumber)
	End Sub

	Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
		Dim colstart As Integer
		Dim colend As Integer
		' An unnamed grid takes its range start and end from list2 through separate lookups;
		' otherwise both Integers keep their default 0.
		If ContextMenuStrip1.SourceControl.Name = "" Then
			colstart = GetRangeStart(GetStartSource(list2))
			colend = GetRangeEnd(GetEndSource(list2))
		End If
		CopyGridAsTex(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), colstart, colend)
	End Sub

	Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles KopierenToolStripMenuItem.Click
		Dim colstart As Integer
		Dim colend As Integer
		' As in OnTexCopyClick, a named grid is passed bounds of 0.
		If ContextMenuStrip1.SourceControl.Name = "" Then
			colstart = GetRangeStart(GetStartSource(list2))
			colend = GetRangeEnd(GetEndSource(list2))
		End If
		CopyGrid(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), colstart, colend)
	End Sub

	Private Sub OnFormShown(sender As Object, e As EventArgs) Handles MyBase.Shown
		Try
			' Any exception from selecting the label is caught and ignored, so showing the form
			' continues.
			lblAQL.Select()
		Catch ex As Exception

		End Try
	End Sub
End Class
End Namespace
