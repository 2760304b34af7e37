' Handles the save menu item by preparing a save dialog, prefilled with the current path or a
' default name, then storing the chosen path, copying the row count into a shared setting and
' writing the XML file.
Namespace PMT
Partial Public Class MainForm5
    Inherits System.Windows.Forms.Form

    Private Sub OnSaveClick(sender As Object, e As EventArgs) Handles SpeichernToolStripMenuItem.Click
        Dim dialog As SaveFileDialog
        Dim fileName As String

        dialog = CType(GetSaveFileDialog(Me), SaveFileDialog)
        SetDialogDefaultExt(dialog, ConvertIndexToValue(25320))
        SetDialogFilter(dialog, ConvertIndexToValue(33110))
        SetDialogTitle(dialog, Localization.SharedState.XmlFilter)
        If CompareStrings(_filePath, "", False) = 0 Then
            SetDialogFileName(dialog, ConvertIndexToValue(33176))
        Else
            SetDialogFileName(dialog, _filePath)
        End If
        ' Cancelling or closing the dialog returns early, leaving _filePath, MaxIndex and the file
        ' unchanged.
        If ShowCommonDialog(dialog, Me) <> DialogResult.OK Then
            Return
        End If
        fileName = CStr(GetDialogFileName(dialog))
        _filePath = fileName
        Geometry.UiDefaults.MaxIndex = _rowCount
        SaveXMLFile(fileName)
    End Sub
End Class
End Namespace
