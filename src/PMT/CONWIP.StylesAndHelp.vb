' Resets two layout arrays, writes three value arrays into a grid with colored columns, opens
' help, and zooms two grids' fonts from the keyboard. ApplyCellStyles reads _colOffsets, which
' InitializeGridValues fills with zeros, so offsets show as zero until other code changes them.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class CONWIP
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills slots 1 to 20 and skips slot 0, so both arrays need an upper bound of at least 20.
    ''' </summary>
    Private Sub InitializeGridValues()
        Dim n As Integer
        For n = 1 To 20
            _barHeights2(n) = 1
            _colOffsets(n) = 0
        Next
    End Sub

    Private Sub ApplyCellStyles()
        Dim n As Integer
        Dim Bereich As CellRange

        ' Each value is formatted with the same cached binder, so all three written columns share
        ' one format.
        For n = 1 To _columnCount
            Call SetGridCell(GetGlsys(Me), n, 2, FormatValue(_adjustedWeights(n), GetCachedBinder(6982)))
        Next
        For n = 1 To _columnCount
            Call SetGridCell(GetGlsys(Me), n, 3, FormatValue(_stationValues(n), GetCachedBinder(6982)))
        Next
        ' Stops at _columnCount - 1, so the last cell in column 4 keeps its earlier content but
        ' still takes the salmon tint below.
        For n = 1 To _columnCount - 1
            Call SetGridCell(GetGlsys(Me), n, 4, FormatValue(_colOffsets(n), GetCachedBinder(6982)))
        Next

        ' StyleNew gives each range its own style, so the four background colors don't affect each
        ' other or other cells.
        Bereich = GetGridCellRange(GetGlsys(Me), 1, 1, _columnCount, 1)
        Call SetCellBackColor(Bereich.StyleNew, GetInfoColor())
        Bereich = GetGridCellRange(GetGlsys(Me), 1, 2, _columnCount, 2)
        Call SetCellBackColor(Bereich.StyleNew, GetAquamarineColor())
        Bereich = GetGridCellRange(GetGlsys(Me), 1, 3, _columnCount, 3)
        Call SetCellBackColor(Bereich.StyleNew, GetSkyBlueColor())
        Bereich = GetGridCellRange(GetGlsys(Me), 1, 4, _columnCount, 4)
        Call SetCellBackColor(Bereich.StyleNew, GetSalmonColor())
    End Sub

    Public Sub HilfeAufrufen()
        Dim SQ As String

        ' Builds the same help path as the ready branch of ContWIP_HelpRequested, but without the
        ' IsReady check.
        SQ = CStr(ConcatTwoStrings(Helpers.FlexGridHelpers.HelpFilePath, Helpers.FlexGridHelpers.ColorNames(12295)))
        Call ShowHelp(Me, SQ)
    End Sub

    Private Sub ContWIP_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Dim PfadName As String
        ' When the helper reports ready, a help file path is opened; otherwise the content topic
        ' is shown by topic id.
        If Helpers.FlexGridHelpers.IsReady = True Then
            PfadName = CStr(ConcatTwoStrings(Helpers.FlexGridHelpers.HelpFilePath, Helpers.FlexGridHelpers.ColorNames(12295)))
            Call ShowHelp(Me, PfadName)
        Else
            Call ShowHelpWithNavigator(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, GetCachedBinder(31752))
        End If
    End Sub

    Private Sub HandleZoomKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim akt_Font_Size As Single
        Dim akt_Char As Char

        ' Escape is ignored, and zooming works only while showHelpHints is set.
        If GetKeyChar(e) = Chr(27) Then Exit Sub
        If Not Geometry.UiDefaults.showHelpHints Then Exit Sub

        'Beliebige Taste auf der Tastatur gedrückt
        akt_Char = GetKeyChar(e)
        ' Both grids are scaled together so they stay the same size relative to each other.
        Select Case akt_Char
            Case "+"c, "#"c
                With CType(GetGlsys(Me), C1FlexGrid)
                    akt_Font_Size = GetFontSize(.Font)
                    ' Each press scales by 1.1, so 10 pt becomes 11 pt. The minus branch divides
                    ' by 1.1, which brings it back to about 10 pt.
                    akt_Font_Size = akt_Font_Size * 1.1
                    .Font = New Font(CStr(GetFontName(.Font)), akt_Font_Size, GetFontStyle(.Font),
                                     GetFontUnit(.Font))
                End With
                ' Marking the key as handled stops the character from being processed further.
                Call SetKeyPressHandled2(e, True)
                With CType(GetList1(Me), C1FlexGrid)
                    akt_Font_Size = GetFontSize(.Font)
                    akt_Font_Size = akt_Font_Size * 1.1
                    .Font = New Font(CStr(GetFontName(.Font)), akt_Font_Size, GetFontStyle(.Font),
                                     GetFontUnit(.Font))
                End With
                Call SetKeyPressHandled2(e, True)
            Case "-"c, "'"c
                With CType(GetGlsys(Me), C1FlexGrid)
                    akt_Font_Size = GetFontSize(.Font)
                    ' Division is the inverse of the plus step, so repeated presses shrink the
                    ' font geometrically.
                    akt_Font_Size = akt_Font_Size / 1.1
                    .Font = New Font(CStr(GetFontName(.Font)), akt_Font_Size, GetFontStyle(.Font),
                                     GetFontUnit(.Font))
                End With
                Call SetKeyPressHandled2(e, True)
                With CType(GetList1(Me), C1FlexGrid)
                    akt_Font_Size = GetFontSize(.Font)
                    akt_Font_Size = akt_Font_Size / 1.1
                    .Font = New Font(CStr(GetFontName(.Font)), akt_Font_Size, GetFontStyle(.Font),
                                     GetFontUnit(.Font))
                End With
                Call SetKeyPressHandled2(e, True)
        End Select
    End Sub

End Class
End Namespace
