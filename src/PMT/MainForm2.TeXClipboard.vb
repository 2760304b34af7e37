' Handles main-form menu actions: a click reads the row and column counts of the grid that opened
' ContextMenuStrip1 and passes them with that grid to ApplyGridColumnSetting, another handler
' moves focus to lblAnzahlProdukte, and a third calls HilfeAufrufen.
Imports C1.C1Zip
Imports C1.Framework
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Util
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports System.Data.DataRowCollection
Imports System.Data.DataTable
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports C1.C1Excel
Imports PMT.ClsTools
Imports PMT.TypeS

Namespace PMT
Partial Public Class MainForm2
    Inherits Form

    Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer

        ' Counts come from list2, glsys or ergeb, depending on which name test matches first; if
        ' none matches, both stay 0, the Integer default.
        If ContextMenuStrip1.SourceControl.Name = "" Then
            rowCount = list2.Rows.Count
            colCount = list2.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            rowCount = glsys.Rows.Count
            colCount = glsys.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = "" Then
            rowCount = ergeb.Rows.Count
            colCount = ergeb.Cols.Count
        End If
        ' CType throws an InvalidCastException if the source control is not a C1FlexGrid.
        ApplyGridColumnSetting(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), rowCount, colCount)
    End Sub


    Private Sub FocusProductCountLabel(sender As Object, e As EventArgs)
        ' Any exception raised while activating the label is caught and ignored, so this handler
        ' never raises.
        Try
            ActivateControl(lblAnzahlProdukte)
        Catch ex As Exception

        End Try

    End Sub


    Private Sub ShowHelp(sender As Object, e As EventArgs)
        HilfeAufrufen()
    End Sub

End Class

    End Namespace
