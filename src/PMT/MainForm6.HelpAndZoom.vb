' Holds the form's help invocation, keyboard zoom and the per-item span bookkeeping.
' CalculateColumnSpans reads column 2 of the Offsets grid into _columnSpans, and ApplyColumnSpans
' writes those values back, so a read followed by a write returns the cells as rounded integers.
' Both help entry points build the same path from HelpFilePath and a ColorNames entry.
' HandleKeyPressZoom scales either the flow zoom or the fonts of three grids by a factor of 1.1,
' then always re-runs the grid layout.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class MainForm6
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Zeroes slots 0 through 20 of five parallel arrays, so each array must hold at least 21
    ''' elements, and resets LastIndex as well.
    ''' </summary>
    Private Sub ResetCellSizes()
        Dim p As Integer
        For p = 0 To 20
            ColumnStarts(p) = 0
            BottomLeftValues(p) = 0
            LateStart(p) = 0
            BottomRightValues(p) = 0
            TotalFloat(p) = 0
        Next p
        LastIndex = 0
    End Sub

    ''' <summary>
    ''' Writes rows 1 to ItemCount only, so row 0 is never touched, and an ItemCount of zero writes
    ''' nothing.
    ''' </summary>
    Private Sub ApplyColumnSpans()
        Dim p As Integer
        For p = 1 To ItemCount
            Call SetCellValue(Geometry.UiDefaults.Offsets, p, 2, _columnSpans(p))
        Next p
    End Sub

    ''' <summary>
    ''' Each value passes through RoundValue and then CInt, so _columnSpans holds whole numbers even
    ''' when the grid cells hold fractions.
    ''' </summary>
    Private Sub CalculateColumnSpans()
        Dim p As Integer
        For p = 1 To ItemCount
            _columnSpans(p) = CInt(RoundValue(GetCellValue(Geometry.UiDefaults.Offsets, p, 2)))
        Next p
    End Sub

    Public Sub HilfeAufrufen()
        Dim helpPath As String
        ' Uses the same path construction as the ready branch of OnHelpRequested, so both entry
        ' points open the same target.
        helpPath = CStr(ConcatStrings(Helpers.FlexGridHelpers.HelpFilePath, Helpers.FlexGridHelpers.ColorNames(25100)))
        Call ShowHelp(Me, helpPath)
    End Sub

    Private Overloads Sub OnHelpRequested(ByVal sender As Object, _
        ByVal hlpevent As System.Windows.Forms.HelpEventArgs)

        Dim helpPath As String

        ' When IsReady is false, falls back to the standard Windows Forms help, opening a topic by
        ' id from LookupString instead of the built path.
        If Helpers.FlexGridHelpers.IsReady Then
            helpPath = CStr(ConcatStrings(Helpers.FlexGridHelpers.HelpFilePath, Helpers.FlexGridHelpers.ColorNames(25100)))
            Call ShowHelp(Me, helpPath)
        Else
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, LookupString(175852))
        End If

    End Sub

    Private Sub HandleKeyPressZoom(ByVal sender As Object, _
        ByVal e As KeyPressEventArgs)

        Dim fontSize As Single
        Dim keyChar As Char

        Dim systemGridUp, resultGridUp, listGridUp As C1FlexGrid
        Dim systemGridDown, resultGridDown, listGridDown As C1FlexGrid

        ' Escape returns before anything else, so it marks nothing handled and skips
        ' ArrangeGridLayout.
        If GetKeyPressChar2(e) = Chr(27) Then Exit Sub
        ' Every zoom key is ignored unless showHelpHints is set.
        If Not Geometry.UiDefaults.showHelpHints Then Exit Sub

        keyChar = GetKeyPressChar2(e)

        Select Case keyChar
            ' ")" divides the flow zoom by 1.1 and "(" multiplies it, so one press of each
            ' restores the start, up to Single rounding, for example 1.0 to 1.1 and back to 1.0.
            Case ")"c
                Dim zoomFlow As Object = ReadAddFlow(Me)
                Call SetFlowZoom(zoomFlow, CSng(GetFlowZoom(zoomFlow) / 1.1))
                Call RefreshControl(zoomFlow)
                Call SetKeyPressHandled(e, True)
            Case "("c
                Dim zoomFlow As Object = ReadAddFlow(Me)
                Call SetFlowZoom(zoomFlow, CSng(GetFlowZoom(zoomFlow) * 1.1))
                Call RefreshControl(zoomFlow)
                Call SetKeyPressHandled(e, True)
            ' Scales each grid's font separately, so grids with different sizes keep their ratio;
            ' a 10 pt font becomes 11 pt. A new Font is built with the old name, style and unit
            ' because an existing Font's size cannot be changed.
            Case "#"c, "+"c
                systemGridUp = CType(ReadSystemPanel(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(systemGridUp))
                fontSize = fontSize * 1.1
                Call SetGridFont(systemGridUp, New Font(CStr(GetFontName(GetGridFont(systemGridUp))), fontSize, _
                    GetFontStyle(GetGridFont(systemGridUp)), GetFontUnit(GetGridFont(systemGridUp))))
                Call SetKeyPressHandled(e, True)
                systemGridUp = Nothing

                resultGridUp = CType(ReadResultPanel(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(resultGridUp))
                fontSize = fontSize * 1.1
                Call SetGridFont(resultGridUp, New Font(CStr(GetFontName(GetGridFont(resultGridUp))), fontSize, _
                    GetFontStyle(GetGridFont(resultGridUp)), GetFontUnit(GetGridFont(resultGridUp))))
                Call SetKeyPressHandled(e, True)
                resultGridUp = Nothing

                listGridUp = CType(ReadSecondList(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(listGridUp))
                fontSize = fontSize * 1.1
                Call SetGridFont(listGridUp, New Font(CStr(GetFontName(GetGridFont(listGridUp))), fontSize, _
                    GetFontStyle(GetGridFont(listGridUp)), GetFontUnit(GetGridFont(listGridUp))))
                Call SetKeyPressHandled(e, True)
                listGridUp = Nothing
            ' Mirrors the grow branch by dividing instead, so 11 pt returns to 10 pt.
            Case "'"c, "-"c
                systemGridDown = CType(ReadSystemPanel(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(systemGridDown))
                fontSize = fontSize / 1.1
                Call SetGridFont(systemGridDown, New Font(CStr(GetFontName(GetGridFont(systemGridDown))), fontSize, _
                    GetFontStyle(GetGridFont(systemGridDown)), GetFontUnit(GetGridFont(systemGridDown))))
                Call SetKeyPressHandled(e, True)
                systemGridDown = Nothing

                resultGridDown = CType(ReadResultPanel(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(resultGridDown))
                fontSize = fontSize / 1.1
                Call SetGridFont(resultGridDown, New Font(CStr(GetFontName(GetGridFont(resultGridDown))), fontSize, _
                    GetFontStyle(GetGridFont(resultGridDown)), GetFontUnit(GetGridFont(resultGridDown))))
                Call SetKeyPressHandled(e, True)
                resultGridDown = Nothing

                listGridDown = CType(ReadSecondList(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(listGridDown))
                fontSize = fontSize / 1.1
                Call SetGridFont(listGridDown, New Font(CStr(GetFontName(GetGridFont(listGridDown))), fontSize, _
                    GetFontStyle(GetGridFont(listGridDown)), GetFontUnit(GetGridFont(listGridDown))))
                Call SetKeyPressHandled(e, True)
                listGridDown = Nothing
        End Select

        ' Runs for every key that passed the two early checks, including keys no case matched, so
        ' the layout is recomputed after any such keypress.
        Call ArrangeGridLayout(Nothing, Nothing)

    End Sub

End Class
End Namespace
