' Fills the margin column and margin row of the system grid with formatted values, lets the user
' zoom the system, result and data grids from the keyboard, and opens the help file. FillCells
' takes one 1-based values array in which the row margin values come first and the column margin
' values start after the first _rowCount entries. The zoom handler and both help routines read
' shared settings from UiDefaults and FlexGridHelpers, and zooming only reacts while showHelpHints
' is set.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class TRPROB
    Inherits Form

    ''' <summary>
    ''' Loop counter shared by all four loops in FillCells; being a field, it keeps the last loop's
    ''' exit value after the call returns.
    ''' </summary>
    Private _rowIndex As Integer

    ''' <summary>
    ''' The margin is cleared before writing, so positions not listed in rowPositions or
    ''' columnPositions stay blank. The column margin sits at _columnCount + 2 and the row margin at
    ''' _rowCount + 2, so column _columnCount + 1 and row _rowCount + 1 are not touched here.
    ''' </summary>
    Private Sub FillCells(ByVal rowPositions As Integer(), ByVal columnPositions As Integer(), ByVal values As Integer(), ByVal rowValueCount As Integer, ByVal columnValueCount As Integer)
        SetGridCell(GetSystemControl(Me), 0, _columnCount + 2, GetResourceString(299860))
        For _rowIndex = 1 To _rowCount
            SetGridCell(GetSystemControl(Me), _rowIndex, _columnCount + 2, "")
        Next
        ' Only the first rowValueCount entries of rowPositions and values are used, and value i
        ' lands in row rowPositions(i); with a count of zero nothing is written.
        For _rowIndex = 1 To rowValueCount
            SetGridCell(GetSystemControl(Me), rowPositions(_rowIndex), _columnCount + 2, FormatValue(values(_rowIndex), GetResourceString(2254)))
        Next
        SetGridCell(GetSystemControl(Me), _rowCount + 2, 0, GetResourceString(299874))
        For _rowIndex = 1 To _columnCount
            SetGridCell(GetSystemControl(Me), _rowCount + 2, _rowIndex, "")
        Next
        ' Column values are read after an offset of _rowCount, not rowValueCount. For example,
        ' with _rowCount = 3 and columnValueCount = 2, values(4) goes to column columnPositions(1)
        ' and values(5) goes to columnPositions(2).
        For _rowIndex = _rowCount + 1 To columnValueCount + _rowCount
            SetGridCell(GetSystemControl(Me), _rowCount + 2, columnPositions(_rowIndex - _rowCount), FormatValue(values(_rowIndex), GetResourceString(2254)))
        Next
    End Sub

#Region "grafisch"

    Private Sub HandleZoomKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim fontSize As Single
        Dim keyChar As Char
        Dim systemGrid As C1FlexGrid
        Dim resultGrid As C1FlexGrid
        Dim dataGrid As C1FlexGrid
        ' Escape is passed on untouched, and every other key is ignored unless showHelpHints is
        ' on.
        If e.KeyChar = ChrW(27) Then Exit Sub
        If Not Global.Geometry.UiDefaults.showHelpHints Then Exit Sub
        keyChar = e.KeyChar
        ' "+" or "#" multiplies each grid's font size by 1.1, while "-" or "'" divides it by 1.1.
        ' One step up followed by one step down restores the size, for example 10 to 11 and back
        ' to 10. Setting Handled stops the key from being processed further.
        Select Case keyChar
            Case "+"c, "#"c
                systemGrid = CType(GetSystemControl(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(systemGrid))
                fontSize = fontSize * 1.1
                ' A new Font is built because only its size changes; the name, style and unit are
                ' copied from the grid's current font.
                SetGridFont(systemGrid, New Font(CStr(GetFontName(GetGridFont(systemGrid))), fontSize, GetFontStyle(GetGridFont(systemGrid)), GetFontUnit(GetGridFont(systemGrid))))
                e.Handled = True
                resultGrid = CType(GetResultBox(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(resultGrid))
                fontSize = fontSize * 1.1
                SetGridFont(resultGrid, New Font(CStr(GetFontName(GetGridFont(resultGrid))), fontSize, GetFontStyle(GetGridFont(resultGrid)), GetFontUnit(GetGridFont(resultGrid))))
                e.Handled = True
                dataGrid = CType(GetDataList(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(dataGrid))
                fontSize = fontSize * 1.1
                SetGridFont(dataGrid, New Font(CStr(GetFontName(GetGridFont(dataGrid))), fontSize, GetFontStyle(GetGridFont(dataGrid)), GetFontUnit(GetGridFont(dataGrid))))
                e.Handled = True
            Case "-"c, "'"c
                systemGrid = CType(GetSystemControl(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(systemGrid))
                fontSize = fontSize / 1.1
                SetGridFont(systemGrid, New Font(CStr(GetFontName(GetGridFont(systemGrid))), fontSize, GetFontStyle(GetGridFont(systemGrid)), GetFontUnit(GetGridFont(systemGrid))))
                e.Handled = True
                resultGrid = CType(GetResultBox(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(resultGrid))
                fontSize = fontSize / 1.1
                SetGridFont(resultGrid, New Font(CStr(GetFontName(GetGridFont(resultGrid))), fontSize, GetFontStyle(GetGridFont(resultGrid)), GetFontUnit(GetGridFont(resultGrid))))
                e.Handled = True
                dataGrid = CType(GetDataList(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(dataGrid))
                fontSize = fontSize / 1.1
                SetGridFont(dataGrid, New Font(CStr(GetFontName(GetGridFont(dataGrid))), fontSize, GetFontStyle(GetGridFont(dataGrid)), GetFontUnit(GetGridFont(dataGrid))))
                e.Handled = True
        End Select
    End Sub
#End Region

#Region "Hilfe"
    Public Sub HilfeAufrufen()
        Dim HelpFile As String
        ' The help file path is the base HelpFilePath joined with entry 34100 of ColorNames.
        HelpFile = CStr(ConcatStrings(Global.Helpers.FlexGridHelpers.HelpFilePath, Global.Helpers.FlexGridHelpers.ColorNames(34100)))
        Call ShowContextHelp(Me, HelpFile)
    End Sub

    Private Sub OnHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Dim HelpFile As String
        ' When FlexGridHelpers is not ready, help opens the ContentTopic file at the topic id from
        ' resource 299888 instead of the composed file path.
        If Not Global.Helpers.FlexGridHelpers.IsReady Then
            Call ShowContextHelpNavigated(Me, Global.Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, GetResourceString(299888))
            Exit Sub
        End If
        HelpFile = CStr(ConcatStrings(Global.Helpers.FlexGridHelpers.HelpFilePath, Global.Helpers.FlexGridHelpers.ColorNames(34100)))
        Call ShowContextHelp(Me, HelpFile)
    End Sub
#End Region
End Class
End Namespace
