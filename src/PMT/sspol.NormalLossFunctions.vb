' Provides standard-normal helpers (density, a truncated tail value, first- and second-order loss
' terms, a rational inverse) for a form that finds a level z by Newton iteration, plus help and
' font-zoom handlers. SolveMixtureLevel combines SecondMomentTerm and FirstOrderLoss over two
' parameter sets held in form fields, which must be set before it runs. It logs each step in
' ServiceLevelGrid and hands its result back only through z. The key handler resizes
' ServiceLevelGrid and ResultGrid together.
Option Explicit On
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class sspol
    Inherits System.Windows.Forms.Form

    Private Sub InverseNormal(ByVal p As Double, ByRef z As Double)
        Dim e As Double
        Dim c6 As Double
        Dim e6 As Double

        ' For p below 0.5 the input is first mapped to e = sqrt(-2 ln p), e.g. p = 0.1 gives e ≈
        ' 2.146, before the ratio e6/c6 is formed; otherwise p itself feeds the polynomials.
        If p < 0.5 Then
            e = Math.Sqrt(Math.Log(1 / (p * p)))
            e6 = -0.418841357223 - (0.255469699077 * e) + (0.51891032483 * e ^ 2)
            c6 = 1 + (0.213408070893 * e) + (0.0443993418246 * e ^ 2) - (0.00263978750786 * e ^ 3)
        Else
            e = p
            e6 = 1.12594637449 - (1.31900205032 * e) - (1.80964345776 * e ^ 2) - (0.116500973159 * e ^ 3)
            c6 = 1 + (2.836738 * e) + (0.6559378 * e ^ 2) + (0.008220435 * e ^ 3)
        End If

        z = e6 / c6
    End Sub

    ''' <summary>
    ''' The solved level comes back through the ByRef z, not through the function value.
    ''' </summary>
    Private Function SolveMixtureLevel(ByVal p As Single, ByRef z As Single) As Single
        Dim e, e6, z_neu As Single
        Dim j As Integer

        j = 0
        ' Row 0 records the start value, so z must already hold the initial guess when this is
        ' called.
        ServiceLevelGrid.AddItem((Format(j, "0") & ": ") + Geometry.UiDefaults.ColumnSeparator + Format(z, "0.00"))

        Do
            j += 1
            e = _firstWeight * SecondMomentTerm((z - _firstMean) / _firstScale) - _floatSetting8 * SecondMomentTerm((z - _floatSetting7) / _floatSetting9)
            e6 = -2 * _firstScale * FirstOrderLoss((z - _firstMean) / _firstScale) + 2 * _floatSetting9 * FirstOrderLoss((z - _floatSetting7) / _floatSetting9)
            ' Newton step: the gap between e and the target p is divided by the slope e6; an e6 of
            ' zero makes z_neu infinite or NaN.
            z_neu = z - (e - p) / e6

            ' Steps larger than 0.1 are taken and logged up to j = 20; a 21st large step shows a
            ' critical message and leaves z at the last logged value. A step of 0.1 or less is
            ' accepted without a log row.
            If Math.Abs(z - z_neu) > 0.1 Then
                If j <= 20 Then
                    z = z_neu
                    ServiceLevelGrid.AddItem((Format(j, "0") & ": ") + Geometry.UiDefaults.ColumnSeparator + Format(z, "0.00"))
                Else
                    MsgBox("Nach deutscher Norm zu langsames Verfahren", MsgBoxStyle.Critical, Me.Text)
                    Exit Do
                End If
            Else
                z = z_neu
                Exit Do
            End If
        Loop
    End Function

    Private Function SecondMomentTerm(ByVal x As Double) As Double
        Dim h As Double
        Dim z As Double

        ' z receives the truncated value from N01FehlProb, so this term moves in the same
        ' four-decimal steps.
        N01FehlProb(x, z)
        h = (1 + x ^ 2) * z - x * N01Dichte(x)

        Return h
    End Function

    Sub N01FehlProb(ByVal XK As Double, ByRef PF As Double)
        Dim N1, N2 As Double
        N1 = Math.Abs(XK)
        N2 = 1 / Math.Sqrt(2)
        PF = 0.5 + 0.5 * N01HilfFunc(N1 * N2)
        ' Truncates toward zero to four decimals before the sign flip, e.g. 0.97725 becomes
        ' 0.9772, and for XK > 0 the result is 0.0228.
        PF = 0.0001 * Fix(10000 * PF)
        If XK > 0 Then PF = 1 - PF
    End Sub

    Function FirstOrderLoss(ByVal Z As Double) As Double
        Dim An As Double
        An = 1 - DistrNormSubCDF(Z)
        FirstOrderLoss = N01Dichte(Z) - Z * An
    End Function

    Function N01SecondOrderLoss(ByVal Z As Double)
        Dim N1 As Double
        N01FehlProb(Z, N1)
        ' Equals half of SecondMomentTerm(Z), built from the same truncated N01FehlProb value.
        N01SecondOrderLoss = 0.5 * ((1 + Z ^ 2) * N1 - Z * N01Dichte(Z))
    End Function


    ''' <summary>
    ''' Standard normal density; at x = 0 it gives about 0.3989.
    ''' </summary>
    Function N01Dichte(ByVal x As Double) As Double
        Dim konstanz, qe, EFunktionswert As Double
        konstanz = 3.14159265359
        qe = 1 / (Math.Sqrt(2 * konstanz))
        EFunktionswert = Math.Exp(-0.5 * x * x)
        N01Dichte = qe * EFunktionswert
    End Function

    Public Sub HilfeAufrufen()
        ' The help file path is HelpFilePath joined with entry 26910 of ColorNames.
        Dim Hilfedatei As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(26910)
        System.Windows.Forms.Help.ShowHelp(Me, Hilfedatei)
    End Sub

    Private Sub HandleHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Dim Hilfedatei As String
        ' When the helper is not ready it falls back to topic id 10 of ContentTopic; otherwise it
        ' opens the same file as HilfeAufrufen.
        If Not Helpers.FlexGridHelpers.IsReady Then
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, "10")
            Exit Sub
        Else
            Hilfedatei = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(26910)
        End If
        System.Windows.Forms.Help.ShowHelp(Me, Hilfedatei)
    End Sub

    Private Sub Form_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        Dim OET As Single
        Dim keyAscii As Char

        ' Escape, and every key while showHelpHints is off, passes through unhandled.
        If eventArgs.KeyChar = ChrW(27) Then Exit Sub
        If Not Geometry.UiDefaults.showHelpHints Then Exit Sub

        keyAscii = eventArgs.KeyChar

        Select Case keyAscii

            Case "#"c, "+"c
                Dim Sl_C1F As C1FlexGrid
                Dim Ta_C1F As C1FlexGrid

                Sl_C1F = ServiceLevelGrid
                OET = Sl_C1F.Font.Size
                ' Each press scales both grids by 1.1, e.g. 10 pt to 11 pt; the minus keys divide
                ' by 1.1, so one press of each returns to the original size up to rounding.
                OET = OET * 1.1
                Sl_C1F.Font = New Font(Sl_C1F.Font.Name, OET, Sl_C1F.Font.Style, Sl_C1F.Font.Unit)
                eventArgs.Handled = True
                Sl_C1F = Nothing

                Ta_C1F = ResultGrid
                OET = Ta_C1F.Font.Size
                OET = OET * 1.1
                Ta_C1F.Font = New Font(Ta_C1F.Font.Name, OET, Ta_C1F.Font.Style, Ta_C1F.Font.Unit)
                eventArgs.Handled = True
                Ta_C1F = Nothing

            Case "'"c, "-"c
                Dim Sl_C1F As C1FlexGrid
                Dim Ta_C1F As C1FlexGrid

                Sl_C1F = ServiceLevelGrid
                OET = Sl_C1F.Font.Size
                OET = OET / 1.1
                Sl_C1F.Font = New Font(Sl_C1F.Font.Name, OET, Sl_C1F.Font.Style, Sl_C1F.Font.Unit)
                eventArgs.Handled = True
                Sl_C1F = Nothing

                Ta_C1F = ResultGrid
                OET = Ta_C1F.Font.Size
                OET = OET / 1.1
                Ta_C1F.Font = New Font(Ta_C1F.Font.Name, OET, Ta_C1F.Font.Style, Ta_C1F.Font.Unit)
                eventArgs.Handled = True
                Ta_C1F = Nothing

        End Select
    End Sub


End Class
End Namespace
