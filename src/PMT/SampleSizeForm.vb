' Gives this form three kinds of behavior: a routine that turns a data range and a wanted number
' of divisions into rounded axis limits, handlers that open help content, and a key handler that
' zooms the form's grids. The axis routine writes its results only through AchseMin and AchseMax
' and leaves the other three arguments unchanged. Help comes either from a file path built from
' FlexGridHelpers or, when that helper is not ready, from a numbered topic. Zooming always changes
' the primary, secondary and both probability grids together, so they keep the same relative size.
Imports System.Windows.Forms.VisualStyles
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class SampleSizeForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks a step of 1, 2, 5, 10 or 20 times a power of ten so that at most Teilungen steps cover
    ''' MinWert to MaxWert, then returns limits exactly Teilungen steps apart. Example: 3 to 47 with
    ''' 5 divisions gives a raw step of 8.8, a chosen step of 10, and limits 0 and 50.
    ''' </summary>
    Private Sub ComputeAxisTicks(ByRef MinWert As Single, ByRef MaxWert As Single, ByRef Teilungen As Integer, ByRef AchseMin As Single, ByRef AchseMax As Single)

        Dim Skalen() As Single
        Dim eps As Single
        Dim Teiler As Single
        Dim Abstand As Single
        Dim DiffM As Single
        Dim TmpNK As Single, TmpNE As Single, NK As Single
        Dim Versatz As Single
        Dim Mag As Integer, Ind As Integer, FirstMag As Integer, LastMag As Integer, Spanne As Integer

        ' Index 0 is not used; the scales start at index 1 so that Ind can start at 1.
        ReDim Skalen(5)
        Skalen(1) = 1
        Skalen(2) = 2
        Skalen(3) = 5
        Skalen(4) = 10
        Skalen(5) = 20
        ' Tolerance for snapping quotients that lie within floating-point error of a whole number.
        eps = 0.00002
        Teiler = Teilungen
        Abstand = (MaxWert - MinWert) / Teiler
        ' A zero range has no usable logarithm, so the data limits are returned unchanged.
        If Abstand = 0 Then
            AchseMin = MinWert
            AchseMax = MaxWert
            Exit Sub
        End If
        ' Fix truncates toward zero, so for steps below 1 the exponent comes out one too high and
        ' the next line lowers it; for example, 0.3 gives Mag -1 and DiffM 3.
        Mag = CInt(Fix(CSng(Math.Log(Abstand) / Math.Log(10))))
        If (Abstand < 1) Then Mag = Mag - 1
        DiffM = Abstand / 10 ^ Mag
        ' Finds the smallest of 1, 2 and 5 that covers DiffM; if none does, the loop ends with Ind
        ' at 4, which is the scale 10.
        For Ind = 1 To 3
            If DiffM < Skalen(Ind) + eps Then Exit For
        Next

        ' Each pass tries the next larger step until the rounded limits span no more than
        ' Teilungen steps.
        Do
            TmpNE = Skalen(Ind) * 10 ^ Mag
            TmpNK = MinWert / TmpNE
            FirstMag = CInt(Fix(TmpNK))
            ' Turns truncation into a floor for negative quotients, so -2.5 gives -3.
            If (TmpNK < 0) Then FirstMag = FirstMag - 1
            If Math.Abs(FirstMag + 1.0 - TmpNK) < eps Then FirstMag = FirstMag + 1
            AchseMin = TmpNE * FirstMag
            NK = MaxWert / TmpNE
            ' Fix of NK+1 together with the two adjustments gives the ceiling of NK, so a quotient
            ' already within eps of a whole number, such as 5.0, stays 5 instead of becoming 6.
            LastMag = CInt(Fix(NK + 1.0))
            If (NK < -1) Then LastMag = LastMag - 1
            If Math.Abs(NK + 1.0 - LastMag) < eps Then LastMag = LastMag - 1
            AchseMax = TmpNE * LastMag
            Spanne = LastMag - FirstMag
            If Spanne <= Teilungen Then Exit Do
            Ind = Ind + 1
        Loop

        ' Centers the unused steps around the data; with 4 of 5 steps used, the lower limit moves
        ' down half a step.
        Versatz = (Teilungen - Spanne) / 2
        AchseMin = AchseMin - Versatz * TmpNE
        AchseMax = AchseMin + Teilungen * TmpNE
        ' Widening here keeps the rounding from ever cutting off the data.
        If AchseMin > MinWert Then AchseMin = MinWert
        If AchseMax < MaxWert Then AchseMax = MaxWert
        Erase Skalen

    End Sub

    Public Sub HilfeAufrufen()
        Dim HelpFile As String
        HelpFile = Global.Helpers.FlexGridHelpers.HelpFilePath & Global.Helpers.FlexGridHelpers.ColorNames(26300)
        System.Windows.Forms.Help.ShowHelp(Me, HelpFile)
    End Sub


    Private Sub HandleHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Dim HelpFile As String

        ' When the helper is not ready, help falls back to a numbered topic instead of the built
        ' file path.
        If Global.Helpers.FlexGridHelpers.IsReady Then
            HelpFile = Global.Helpers.FlexGridHelpers.HelpFilePath & Global.Helpers.FlexGridHelpers.ColorNames(26300)
            System.Windows.Forms.Help.ShowHelp(Me, HelpFile)
        Else
            System.Windows.Forms.Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, 41012)
        End If
    End Sub

    Private Sub HandleZoomKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim schriftG As Single
        Dim Key As Char
        Dim fld As C1FlexGrid
        Dim fld1 As C1FlexGrid
        Dim fld2 As C1FlexGrid
        Dim fld3 As C1FlexGrid
        Dim fld4 As C1FlexGrid
        Dim fld5 As C1FlexGrid
        Dim fld6 As C1FlexGrid
        Dim fld7 As C1FlexGrid

        ' Escape is ignored here.
        If e.KeyChar = Chr(27) Then Exit Sub
        ' The zoom keys work only while showHelpHints is set.
        If Not Geometry.UiDefaults.showHelpHints Then Exit Sub

        Key = e.KeyChar
        Select Case Key

            ' Grows the font of each of the four grids by 10 percent and keeps its name, style and
            ' unit; setting e.Handled stops the character from being passed on.
            Case "#"c, "+"c
                fld = GetPrimaryGrid(Me)
                schriftG = fld.Font.Size
                schriftG = schriftG * 1.1
                fld.Font = New Font(fld.Font.Name, schriftG, fld.Font.Style, fld.Font.Unit)
                e.Handled = True
                fld = Nothing
                fld1 = GetSecondaryGrid(Me)
                schriftG = fld1.Font.Size
                schriftG = schriftG * 1.1
                fld1.Font = New Font(fld1.Font.Name, schriftG, fld1.Font.Style, fld1.Font.Unit)
                e.Handled = True
                fld1 = Nothing
                fld2 = GetProbabilityGrid(Me)
                schriftG = fld2.Font.Size
                schriftG = schriftG * 1.1
                fld2.Font = New Font(fld2.Font.Name, schriftG, fld2.Font.Style, fld2.Font.Unit)
                e.Handled = True
                fld2 = Nothing
                fld3 = GetProbabilityGridLeft(Me)
                schriftG = fld3.Font.Size
                schriftG = schriftG * 1.1
                fld3.Font = New Font(fld3.Font.Name, schriftG, fld3.Font.Style, fld3.Font.Unit)
                e.Handled = True
                fld3 = Nothing

            ' Divides by the same factor, so one shrink undoes one grow up to rounding, for
            ' example 10 to 11 and back to 10.
            Case "-"c, "'"c
                fld4 = GetPrimaryGrid(Me)
                schriftG = fld4.Font.Size
                schriftG = schriftG / 1.1
                fld4.Font = New Font(fld4.Font.Name, schriftG, fld4.Font.Style, fld4.Font.Unit)
                e.Handled = True
                fld4 = Nothing
                fld5 = GetSecondaryGrid(Me)
                schriftG = fld5.Font.Size
                schriftG = schriftG / 1.1
                fld5.Font = New Font(fld5.Font.Name, schriftG, fld5.Font.Style, fld5.Font.Unit)
                e.Handled = True
                fld5 = Nothing
                fld6 = GetProbabilityGrid(Me)
                schriftG = fld6.Font.Size
                schriftG = schriftG / 1.1
                fld6.Font = New Font(fld6.Font.Name, schriftG, fld6.Font.Style, fld6.Font.Unit)
                e.Handled = True
                fld6 = Nothing
                fld7 = GetProbabilityGridLeft(Me)
                schriftG = fld7.Font.Size
                schriftG = schriftG / 1.1
                fld7.Font = New Font(fld7.Font.Name, schriftG, fld7.Font.Style, fld7.Font.Unit)
                e.Handled = True
                fld7 = Nothing

            Case Else

        End Select

    End Sub

End Class
End Namespace
