' Writes a per-column value summary and a grand total into list2, clears the grid matrices, opens
' the help topic, and lets keys grow or shrink the fonts of glsys and list2. The summary reads
' _columnNames, _augmented, _columnCount2, _copyCount and offs, which are not set here, so it
' assumes they are already filled.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Sizer

Namespace PMT
Partial Public Class Trasub1
    Inherits System.Windows.Forms.Form

#Disable Warning IDE1006 ' Benennungsstile

    ''' <summary>
    ''' Base index in _augmented after which the copy rows sit, at offs+1 to offs+_copyCount.
    ''' </summary>
    Dim offs As Integer

#Enable Warning IDE1006 ' Benennungsstile
    Private Sub BuildSummaryReport()
        Dim zz As Integer
        Dim summe As Single

        list2.AddItem(GetResourceText(70540) & Localization.SharedState.ReportHeader & GetResourceText(59340))
        For zz = 1 To _columnCount2
            list2.AddItem(GetResourceText(70540) & _columnNames(zz) & GetResourceText(169958) & Format(_augmented(zz, 1), GetResourceText(6982)))
        Next

        summe = 0
        ' Adds rows 1 to _copyCount+1; for example, with _copyCount = 2 it adds rows 1, 2 and 3,
        ' and the next loop adds rows offs+1 and offs+2.
        For zz = 0 To _copyCount
            summe += _augmented(zz + 1, 1)
        Next
        ' With no copies only row 1 counts, and the offs block is skipped.
        If _copyCount > 0 Then
            For zz = 1 To _copyCount
                summe += _augmented(offs + zz, 1)
            Next
        End If
        list2.AddItem(Localization.SharedState.TotalCaption & GetResourceText(100022) & Format(summe, GetResourceText(6982)))
    End Sub
    Private Sub ResetGridMatrices()
        Dim z, zs As Integer

        ' Clears indices 1 to 110 only, so index 0 stays as it was, and the arrays must allow
        ' index 110.
        For z = 1 To 110
            For zs = 1 To 110
                _gridValues(z, zs) = 0
            Next
            _augmented(z, 1) = 0
            _columnNames(z) = ""
        Next
    End Sub

    Public Sub HilfeAufrufen()
        Dim strTitle As String
        strTitle = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(12245)
        ShowHelpTopic(Me, strTitle)
    End Sub

    Private Sub OnHelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
        Dim strTitle As String
        ' Before the helpers are ready, the fixed topic id "1201" in the content file is shown
        ' instead.
        If Not Helpers.FlexGridHelpers.IsReady Then
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, "1201")
        Else
            strTitle = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(12245)
            ShowHelpTopic(Me, strTitle)
        End If
    End Sub

    Private Sub HandleZoomKeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        Dim ts As Single
        Dim ziffer As Char

        ' Escape (code 27) is ignored here.
        If AscW(e.KeyChar) = 27 Then
            Exit Sub
        End If
        ' Zooming only works while showHelpHints is on.
        If Geometry.UiDefaults.showHelpHints = True Then
            ziffer = e.KeyChar
            Select Case ziffer
                Case "#"c, "+"c
                    With glsys
                        ts = .Font.Size
                        ' Each '+' or '#' scales by 1.1, so 10 pt becomes 11 pt, and '-' or an
                        ' apostrophe divides by 1.1; a Font cannot be resized in place, so a new
                        ' one is built.
                        ts *= 1.1
                        .Font = New System.Drawing.Font(.Font.Name, ts, .Font.Style, .Font.Unit)
                        e.Handled = True
                    End With
                    With list2
                        ts = .Font.Size
                        ts *= 1.1
                        .Font = New System.Drawing.Font(.Font.Name, ts, .Font.Style, .Font.Unit)
                        e.Handled = True
                    End With
                Case "'"c, "-"c
                    With glsys
                        ts = .Font.Size
                        ts /= 1.1
                        .Font = New System.Drawing.Font(.Font.Name, ts, .Font.Style, .Font.Unit)
                        e.Handled = True
                    End With
                    With list2
                        ts = .Font.Size
                        ts /= 1.1
                        .Font = New System.Drawing.Font(.Font.Name, ts, .Font.Style, .Font.Unit)
                        e.Handled = True
                    End With
            End Select
        End If
    End Sub
End Class
End Namespace
