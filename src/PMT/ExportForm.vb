' Gives the export form two ways to open help and a keyboard zoom for its grids. A public method
' and the form's HelpRequested handler both build a help path and pass it to the control-help
' display. That path joins a shared help-file path with entry 21910 of a shared name table. The
' handler uses that path only when a shared readiness flag is set; otherwise it opens a help topic
' by ID. The KeyPress handler is gated by a shared hint flag and scales the fonts of nine grids up
' or down by a factor of 1.1. All the state read here comes from shared helper and default
' objects, not from fields of this class.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Sizer

Namespace PMT

Partial Public Class ExportForm
    Inherits Form

    ''' <summary>
    ''' Opens the same help target as the ready branch of HandleHelpRequested, but without checking
    ''' the readiness flag first.
    ''' </summary>
    Public Sub HilfeAufrufen()

        Dim hilfeString As String
        ' CStr turns the object returned by ConcatStrings into the string that ShowControlHelp
        ' expects.
        hilfeString = CStr(ConcatStrings(Helpers.FlexGridHelpers.HelpFilePath, Helpers.FlexGridHelpers.ColorNames(21910)))
        ShowControlHelp(Me, hilfeString)

    End Sub


    ''' <summary>
    ''' Chooses between two help routes, so only one help display opens per request.
    ''' </summary>
    Private Sub HandleHelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        Dim hilfeString As String

        ' When the helpers are ready, the file-based help is shown and Exit Sub skips the topic
        ' fallback below.
        If Helpers.FlexGridHelpers.IsReady Then

            hilfeString = CStr(ConcatStrings(Helpers.FlexGridHelpers.HelpFilePath, Helpers.FlexGridHelpers.ColorNames(21910)))
            ShowControlHelp(Me, hilfeString)
            Exit Sub

        End If

        ' Fallback route: opens a help topic by its ID, using the content topic from the UI
        ' defaults and the localized string 114348 as the topic parameter.
        ShowControlHelpTopic(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, GetLocalizedString(114348))

    End Sub

    ''' <summary>
    ''' Zooms all nine grids together: "+" or "#" enlarges them and "-" or "'" shrinks them. Any
    ''' other key falls through the Select unchanged and is left unhandled.
    ''' </summary>
    Private Sub HandleKeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        Dim fontSize As Single
        Dim grid As C1FlexGrid

        ' ChrW(27) is the Escape character, so Escape is ignored here before the hint flag is even
        ' read.
        If GetKeyPressChar(e) = ChrW(27) Then Exit Sub
        ' The zoom keys only act while the shared showHelpHints flag is true; otherwise every key
        ' passes through untouched.
        If Not Geometry.UiDefaults.showHelpHints Then Exit Sub

        Select Case GetKeyPressChar(e)
            Case "+"c, "#"c
                ' Each grid is scaled from its own current font size, so grids that start at
                ' different sizes keep their relative proportions.
                grid = CType(GetDaten0(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(grid))
                ' Example: a 10 pt font becomes 11 pt, and a second press makes it 12.1 pt, so
                ' growth compounds with each press.
                fontSize = CSng(fontSize * 1.1)
                ' A Font's size cannot be changed in place, so a new Font is built that copies the
                ' name, style and unit of the current one and changes only the size.
                SetGridFont(grid, New System.Drawing.Font(CStr(GetFontName(GetGridFont(grid))), fontSize, GetFontStyle(GetGridFont(grid)), GetFontUnit(GetGridFont(grid))))
                ' Marking the key as handled stops the "+" or "#" character from also reaching the
                ' form's default key handling.
                SetKeyPressHandled(e, True)

                grid = CType(GetDaten1(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(grid))
                fontSize = CSng(fontSize * 1.1)
                SetGridFont(grid, New System.Drawing.Font(CStr(GetFontName(GetGridFont(grid))), fontSize, GetFontStyle(GetGridFont(grid)), GetFontUnit(GetGridFont(grid))))
                SetKeyPressHandled(e, True)

                grid = CType(GetDaten2(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(grid))
                fontSize = CSng(fontSize * 1.1)
                SetGridFont(grid, New System.Drawing.Font(CStr(GetFontName(GetGridFont(grid))), fontSize, GetFontStyle(GetGridFont(grid)), GetFontUnit(GetGridFont(grid))))
                SetKeyPressHandled(e, True)

                grid = CType(GetKonstanten0(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(grid))
                fontSize = CSng(fontSize * 1.1)
                SetGridFont(grid, New System.Drawing.Font(CStr(GetFontName(GetGridFont(grid))), fontSize, GetFontStyle(GetGridFont(grid)), GetFontUnit(GetGridFont(grid))))
                SetKeyPressHandled(e, True)

                grid = CType(GetKonstanten1(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(grid))
                fontSize = CSng(fontSize * 1.1)
                SetGridFont(grid, New System.Drawing.Font(CStr(GetFontName(GetGridFont(grid))), fontSize, GetFontStyle(GetGridFont(grid)), GetFontUnit(GetGridFont(grid))))
                SetKeyPressHandled(e, True)

                grid = CType(GetKonstanten2(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(grid))
                fontSize = CSng(fontSize * 1.1)
                SetGridFont(grid, New System.Drawing.Font(CStr(GetFontName(GetGridFont(grid))), fontSize, GetFontStyle(GetGridFont(grid)), GetFontUnit(GetGridFont(grid))))
                SetKeyPressHandled(e, True)

                grid = CType(GetList1(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(grid))
                fontSize = CSng(fontSize * 1.1)
                SetGridFont(grid, New System.Drawing.Font(CStr(GetFontName(GetGridFont(grid))), fontSize, GetFontStyle(GetGridFont(grid)), GetFontUnit(GetGridFont(grid))))
                SetKeyPressHandled(e, True)

                grid = CType(GetList20(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(grid))
                fontSize = CSng(fontSize * 1.1)
                SetGridFont(grid, New System.Drawing.Font(CStr(GetFontName(GetGridFont(grid))), fontSize, GetFontStyle(GetGridFont(grid)), GetFontUnit(GetGridFont(grid))))
                SetKeyPressHandled(e, True)

                grid = CType(GetList21(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(grid))
                fontSize = CSng(fontSize * 1.1)
                SetGridFont(grid, New System.Drawing.Font(CStr(GetFontName(GetGridFont(grid))), fontSize, GetFontStyle(GetGridFont(grid)), GetFontUnit(GetGridFont(grid))))
                SetKeyPressHandled(e, True)

            ' This branch mirrors the enlarge branch with division, so pressing "+" and then "-"
            ' returns a font to roughly its previous size. Example: 11 / 1.1 gives about 10 pt,
            ' give or take Single rounding.
            Case "-"c, "'"c
                grid = CType(GetDaten0(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(grid))
                ' Dividing by 1.1 makes each shrink step the exact inverse of one enlarge step,
                ' rather than a fixed reduction in points.
                fontSize = CSng(fontSize / 1.1)
                SetGridFont(grid, New System.Drawing.Font(CStr(GetFontName(GetGridFont(grid))), fontSize, GetFontStyle(GetGridFont(grid)), GetFontUnit(GetGridFont(grid))))
                SetKeyPressHandled(e, True)

                grid = CType(GetDaten1(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(grid))
                fontSize = CSng(fontSize / 1.1)
                SetGridFont(grid, New System.Drawing.Font(CStr(GetFontName(GetGridFont(grid))), fontSize, GetFontStyle(GetGridFont(grid)), GetFontUnit(GetGridFont(grid))))
                SetKeyPressHandled(e, True)

                grid = CType(GetDaten2(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(grid))
                fontSize = CSng(fontSize / 1.1)
                SetGridFont(grid, New System.Drawing.Font(CStr(GetFontName(GetGridFont(grid))), fontSize, GetFontStyle(GetGridFont(grid)), GetFontUnit(GetGridFont(grid))))
                SetKeyPressHandled(e, True)

                grid = CType(GetKonstanten0(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(grid))
                fontSize = CSng(fontSize / 1.1)
                SetGridFont(grid, New System.Drawing.Font(CStr(GetFontName(GetGridFont(grid))), fontSize, GetFontStyle(GetGridFont(grid)), GetFontUnit(GetGridFont(grid))))
                SetKeyPressHandled(e, True)

                grid = CType(GetKonstanten1(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(grid))
                fontSize = CSng(fontSize / 1.1)
                SetGridFont(grid, New System.Drawing.Font(CStr(GetFontName(GetGridFont(grid))), fontSize, GetFontStyle(GetGridFont(grid)), GetFontUnit(GetGridFont(grid))))
                SetKeyPressHandled(e, True)

                grid = CType(GetKonstanten2(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(grid))
                fontSize = CSng(fontSize / 1.1)
                SetGridFont(grid, New System.Drawing.Font(CStr(GetFontName(GetGridFont(grid))), fontSize, GetFontStyle(GetGridFont(grid)), GetFontUnit(GetGridFont(grid))))
                SetKeyPressHandled(e, True)

                grid = CType(GetList1(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(grid))
                fontSize = CSng(fontSize / 1.1)
                SetGridFont(grid, New System.Drawing.Font(CStr(GetFontName(GetGridFont(grid))), fontSize, GetFontStyle(GetGridFont(grid)), GetFontUnit(GetGridFont(grid))))
                SetKeyPressHandled(e, True)

                grid = CType(GetList20(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(grid))
                fontSize = CSng(fontSize / 1.1)
                SetGridFont(grid, New System.Drawing.Font(CStr(GetFontName(GetGridFont(grid))), fontSize, GetFontStyle(GetGridFont(grid)), GetFontUnit(GetGridFont(grid))))
                SetKeyPressHandled(e, True)

                ' This is the last of the nine grids. The grid order does not affect the result,
                ' because each grid is resized on its own.
                grid = CType(GetList21(Me), C1FlexGrid)
                fontSize = GetFontSize(GetGridFont(grid))
                fontSize = CSng(fontSize / 1.1)
                SetGridFont(grid, New System.Drawing.Font(CStr(GetFontName(GetGridFont(grid))), fontSize, GetFontStyle(GetGridFont(grid)), GetFontUnit(GetGridFont(grid))))
                SetKeyPressHandled(e, True)
        End Select

    End Sub

End Class
End Namespace
