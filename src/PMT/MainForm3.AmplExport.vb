' Exports the form's grid data to two text files whose paths the user picks through a save dialog,
' then handles a second menu action that builds a Python model. The export reads shared form state
' (_rowCount, _columnCount2, _scaleFactor, ValueList and _cellValues) and writes the data file
' before the second file. The data file holds header lines, a numbered value list, a column index
' line and one line per row. The second file holds fixed lines taken from resource texts. Only
' after both are written does a message name them.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Timers
Imports C1.Win
Imports Microsoft.VisualBasic.FileIO
Imports System.Drawing.Printing

Namespace PMT
Partial Public Class MainForm3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The menu click only delegates, so the export can also be started from other code through the
    ''' public method.
    ''' </summary>
    Private Sub OnAmplExportClick(ByVal sender As Object, ByVal e As EventArgs) Handles AMPLDateilokalErzeugenToolStripMenuItem.Click
        AMPLDatdateischreiben()
    End Sub

    ''' <summary>
    ''' Returns without writing anything if the dialog is cancelled or yields an empty file name.
    ''' </summary>
    Public Sub AMPLDatdateischreiben()

        'Datei speichern - Auswahl über Dateiexplorer========================================================================
        Dim a As Integer, k As Integer
        Dim temp As String, zeile As String, dateiname As String
        Dim dlg As SaveFileDialog
        Dim objReader As StreamWriter
        Dim objReaderS As StreamWriter

        dlg = CType(GetSaveFileDialog1(Me), SaveFileDialog)
        SetDialogDefaultExtension(dlg, GetResourceText(7204))
        SetDialogFilter(dlg, GetResourceText(64466))
        SetDialogTitle(dlg, GetResourceText(10556))
        SetDialogFileName(dlg, GetResourceText(104538))

        If ShowCommonDialog(dlg, Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        If GetTextLength(GetDialogFileName(dlg)) = 0 Then Exit Sub
        ' The stem from the chosen name is the base for both output files, and each file gets its
        ' own resource suffix.
        dateiname = CStr(GetFileStemName(GetDialogFileName(dlg)))

        ' Each write below happens inside the Try, so the Finally disposes the writer even when
        ' formatting or writing throws partway.
        objReader = CType(CreateTextFile(ConcatStrings(dateiname, GetResourceText(10600))), StreamWriter)
        Try
            zeile = CStr(GetResourceText(104556))
            WriteTextLine(objReader, zeile)

            temp = CStr(MakeSpaces(18))
            ' Each header line is a label padded to 18 characters, a separator, a formatted number
            ' and a terminator; this line and the next both carry _rowCount under different
            ' labels.
            temp = CStr(LeftPadText(GetResourceText(104612), 18))
            zeile = temp
            zeile = CStr(ConcatThreeTexts(zeile, GetResourceText(10664), FormatValue(_rowCount, GetResourceText(2254))))
            zeile = CStr(ConcatStrings(zeile, GetResourceText(6976)))
            WriteTextLine(objReader, zeile)

            temp = CStr(MakeSpaces(18))
            temp = CStr(LeftPadText(GetResourceText(10672), 18))
            zeile = temp
            zeile = CStr(ConcatThreeTexts(zeile, GetResourceText(10664), FormatValue(_rowCount, GetResourceText(2254))))
            zeile = CStr(ConcatStrings(zeile, GetResourceText(6976)))
            WriteTextLine(objReader, zeile)

            temp = CStr(MakeSpaces(18))
            temp = CStr(LeftPadText(GetResourceText(104638), 18))
            zeile = temp
            ' The third header line carries _columnCount2 with the same integer format as the row
            ' count.
            zeile = CStr(ConcatThreeTexts(zeile, GetResourceText(10664), FormatValue(_columnCount2, GetResourceText(2254))))
            zeile = CStr(ConcatStrings(zeile, GetResourceText(6976)))
            WriteTextLine(objReader, zeile)

            temp = CStr(MakeSpaces(18))
            temp = CStr(LeftPadText(GetResourceText(104662), 18))
            zeile = temp
            ' The scale factor uses a different format resource than the integer counts, the same
            ' one used for list and cell values.
            zeile = CStr(ConcatThreeTexts(zeile, GetResourceText(10664), FormatValue(_scaleFactor, GetResourceText(5492))))
            zeile = CStr(ConcatStrings(zeile, GetResourceText(6976)))
            WriteTextLine(objReader, zeile)

            temp = CStr(MakeSpaces(18))
            temp = CStr(LeftPadText(GetResourceText(104686), 18))
            zeile = temp
            ' For each column, the index is right-aligned in 3 characters and ValueList(a) in 8,
            ' all on one line; with _columnCount2 = 2 that gives the label, then 3+8+3+8 = 22
            ' characters, then the terminator. With _columnCount2 = 0 the line is just the label
            ' and terminator.
            For a = 1 To _columnCount2
                temp = CStr(MakeSpaces(3))
                temp = CStr(FormatValue(a, GetResourceText(2254)))
                zeile = CStr(ConcatStrings(zeile, RightAlignText(temp, 3)))
                temp = CStr(MakeSpaces(8))
                temp = CStr(FormatValue(ValueList(a), GetResourceText(5492)))
                zeile = CStr(ConcatStrings(zeile, RightAlignText(temp, 8)))
            Next
            zeile = CStr(ConcatStrings(zeile, GetResourceText(6976)))
            WriteTextLine(objReader, zeile)

            temp = CStr(MakeSpaces(18))
            ' This label is padded to 10 rather than 18, and each column index follows a separator
            ' with an empty format.
            temp = CStr(LeftPadText(GetResourceText(104710), 10))
            zeile = temp
            For a = 1 To _columnCount2
                zeile = CStr(ConcatThreeTexts(zeile, GetResourceText(62238), FormatValue(a, "")))
            Next
            zeile = CStr(ConcatStrings(zeile, GetResourceText(10868)))
            WriteTextLine(objReader, zeile)

            ' Each row line is 5 spaces, the row number right-aligned in 3 characters, then one
            ' 8-character field per column. _cellValues is indexed as (column, row). Row lines get
            ' no terminator of their own; a single terminator line follows the whole block.
            For a = 1 To _rowCount
                temp = CStr(MakeSpaces(5))
                zeile = temp
                temp = CStr(FormatValue(a, GetResourceText(2254)))
                zeile = CStr(ConcatStrings(zeile, RightAlignText(temp, 3)))
                For k = 1 To _columnCount2
                    temp = CStr(MakeSpaces(8))
                    temp = CStr(FormatValue(_cellValues(k, a), GetResourceText(5492)))
                    zeile = CStr(ConcatStrings(zeile, RightAlignText(temp, 8)))
                Next
                WriteTextLine(objReader, zeile)
            Next

            zeile = CStr(GetResourceText(6976))
            WriteTextLine(objReader, zeile)
            CloseTextWriter(objReader)
        Finally
            If objReader IsNot Nothing Then
                DisposeObject(objReader)
            End If
        End Try

        ' The second file is written only after the first has been closed, and it uses the same
        ' stem with a different suffix.
        objReaderS = CType(CreateTextFile(ConcatStrings(dateiname, GetResourceText(10876))), StreamWriter)
        Try
            ' Writes 23 fixed resource lines in this order, with no data from the form.
            WriteTextLine(objReaderS, GetResourceText(104732))
            WriteTextLine(objReaderS, GetResourceText(104784))
            WriteTextLine(objReaderS, GetResourceText(104876))
            WriteTextLine(objReaderS, GetResourceText(104966))
            WriteTextLine(objReaderS, GetResourceText(105054))
            WriteTextLine(objReaderS, GetResourceText(105156))
            WriteTextLine(objReaderS, GetResourceText(105254))
            WriteTextLine(objReaderS, GetResourceText(105340))
            WriteTextLine(objReaderS, GetResourceText(105468))
            WriteTextLine(objReaderS, GetResourceText(105610))
            WriteTextLine(objReaderS, GetResourceText(12498))
            WriteTextLine(objReaderS, GetResourceText(105776))
            WriteTextLine(objReaderS, GetResourceText(105830))
            WriteTextLine(objReaderS, GetResourceText(105914))
            WriteTextLine(objReaderS, GetResourceText(105974))
            WriteTextLine(objReaderS, GetResourceText(106038))
            WriteTextLine(objReaderS, GetResourceText(106098))
            WriteTextLine(objReaderS, GetResourceText(106162))
            WriteTextLine(objReaderS, GetResourceText(106254))
            WriteTextLine(objReaderS, GetResourceText(106394))
            WriteTextLine(objReaderS, GetResourceText(106484))
            WriteTextLine(objReaderS, GetResourceText(106606))
            WriteTextLine(objReaderS, GetResourceText(106666))
            CloseTextWriter(objReaderS)
            ' The message repeats the stem twice and appends the first file's suffix, so the user
            ' sees both output names.
            ShowMessage(ConcatTextArray(New String() {CStr(GetResourceText(13942)), dateiname, CStr(GetResourceText(14000)), dateiname, CStr(GetResourceText(10600))}), MsgBoxStyle.OkOnly, GetFormText(Me))
        Finally
            If objReaderS IsNot Nothing Then
                DisposeObject(objReaderS)
            End If
        End Try

    End Sub


    ''' <summary>
    ''' Clearing intermediate results runs first, so the script is built from a refreshed state.
    ''' </summary>
    Private Sub OnPythonModelClick(ByVal sender As Object, ByVal e As EventArgs) Handles PythonModellToolStripMenuItem.Click

        Try
            ' An exception from either call ends the action and its message is shown. If the chart
            ' refresh throws, the script is not generated.
            OnClearIntermediateResultsClick(Nothing, Nothing)
            PythonModellerzeugen()
        Catch ex As Exception
            ShowMessage(ex.Message, MsgBoxStyle.OkOnly, GetFormText(Me))
        End Try

    End Sub

End Class
End Namespace
