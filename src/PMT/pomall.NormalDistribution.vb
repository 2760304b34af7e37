' Provides numeric approximations for the standard normal distribution, together with helpers that
' style forms and keep a list of recently used modules. NORMVERT converts between a value and its
' upper-tail probability in either direction through ByRef arguments. DistrNormSubCDF returns the
' lower-tail cumulative probability, and SFKT evaluates a rational approximation in a transformed
' argument. The interface routines work on module-level state: UpdateClsMenuRendererColors fills
' BorderRenderer's palette, Zentrier sizes and restyles a form and records its name in
' AktuellerFormName, and AktModulListe keeps colMRUFiles ordered most recent first.
Option Explicit On

Imports C1.Win.C1Ribbon
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Sizer
Imports System.Net.NetworkInformation
Imports System.Math
Imports Lassalle.Flow

Imports C1.C1Excel
Imports C1.C1Excel.XLSheet
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports Microsoft.Win32

Imports C1.Win.C1Chart
Imports C1.Util.Licensing

Namespace PMT
Partial Module pomall


    ''' <summary>
    ''' IFLAG = 1 turns x into the upper-tail probability prob; IFLAG = 2 turns the upper-tail
    ''' probability prob into x. Both x and prob are ByRef.
    ''' </summary>
    Public Sub NORMVERT(ByVal IFLAG As Integer, ByRef x As Double, ByRef prob As Double)

        'Compute the cumulative standard Normal probability.

        Dim z As Single

        If IFLAG = 1 Then
            ' Any exception is swallowed, which leaves prob as last assigned; an IFLAG other than
            ' 1 or 2 changes nothing.
            Try
                'convertes a real number to a single-precision value 
                z = CSng(Abs(x))

                ' Beyond |x| = 7 the tail is taken as exactly 0, so an x below -7 ends as 1 after
                ' the reflection.
                If z > 7.0 Then
                    prob = 0.0
                Else
                    prob = 1 + z * (0.049867347 + z * (0.0211410061 + z * (0.0032776263 + z * (0.0000380036 + z * (0.0000488906 + z * 0.000005383)))))
                    ' The upper tail is 0.5 times the polynomial raised to -16; for x = 0 the
                    ' polynomial is 1 and prob is 0.5.
                    prob = 0.5 * prob ^ (-16)
                End If

                If x < 0.0 Then
                    prob = 1.0 - prob
                End If
            Catch ex As Exception
            End Try
        ElseIf IFLAG = 2 Then
            'IS A NORMAL VERT
            Try
                ' The midpoint is answered directly and leaves before the sign step.
                If prob = 0.5 Then
                    x = 0.0
                    Exit Sub
                End If

                ' Works on the smaller tail z = min(prob, 1 - prob), held as a Single, so z is at
                ' most 0.5 from here on and the sign is restored at the end.
                If prob > 0.5 Then
                    z = CSng(1.0 - prob)
                Else
                    z = CSng(prob)
                End If

                ' Fixed deviates are returned when z compares equal to one of these tail values;
                ' any other z goes to the approximation below.
                If z = 0.05 Then
                    x = 1.64485
                ElseIf z = 0.025 Then
                    x = 1.95996
                ElseIf z = 0.01 Then
                    x = 2.32635
                ElseIf z = 0.005 Then
                    x = 2.57583
                ElseIf z = 0.975 Then
                    x = -1.95996
                ElseIf z = 0.99 Then
                    x = -2.32635
                ElseIf z = 0.995 Then
                    x = -2.57583
                Else
                    ' z becomes t = -ln(4z(1 - z)), which is 0 at z = 0.5 and grows as the tail
                    ' shrinks; the nested steps build a polynomial in t, and x = sqrt(t * poly(t))
                    ' is the positive deviate.
                    z = CSng(-Log(4.0 * z * (1.0 - z)))
                    x = (-3.231081277E-09 * z + 8.360937017E-08) * z - 1.04527497E-06
                    x = (x * z + 5.824238515E-06) * z + 6.841218299E-06
                    x = ((x * z - 0.0002250947176) * z - 0.000836435359) * z + 0.03706987906
                    x = x * z + 1.570796288
                    x = Sqrt(z * x)
                End If

                ' An upper tail above one half lies left of zero, so prob = 0.975 gives the same
                ' magnitude as prob = 0.025, but negative.
                If prob > 0.5 Then
                    x = -x
                End If
            Catch ex As Exception
            End Try
        End If

    End Sub


    Public Function DistrNormSubCDF(ByVal Z As Double) As Double

        'DISTRNORMSC Standard normal cumulative distribution function.
        'DISTRNORMSC(Z) is the probability that a sample from the standard
        'normal distribution is less than or equal to a fixed value Z.
        'Abramowitz & Stegun form 26.2.17.

        Dim KR, Norm As Double
        Dim B1, B2, B3, B4, B5 As Double

        B1 = 0.31938153
        B2 = -0.356563782
        B3 = 1.781477937
        B4 = -1.821255978
        B5 = 1.330274429

        ' Tails beyond six standard deviations are clamped to exactly 1 or 0.
        If Z > 6 Then
            DistrNormSubCDF = 1
            Return DistrNormSubCDF

        ElseIf Z < -6 Then
            DistrNormSubCDF = 0
            Return DistrNormSubCDF
        End If

        ' Norm is the standard normal density at Z; it is even, so only |Z| enters KR, and the
        ' sign is handled by the reflection at the end. At Z = 0, KR is 1, the coefficients sum to
        ' about 1.2533, and 0.3989423 times that is about 0.5, so the result is 0.5.
        Norm = 0.3989423 * Exp(-Z * (Z / 2))
        KR = 1 / (1 + 0.2316419 * Abs(Z))
        DistrNormSubCDF = (B1 + (B2 + (B3 + (B4 + B5 * KR) * KR) * KR) * KR) * KR
        DistrNormSubCDF = 1 - Norm * DistrNormSubCDF

        If Z < 0 Then DistrNormSubCDF = 1 - DistrNormSubCDF

    End Function


    ''' <summary>
    ''' For a² above 24.99 the result is -a; otherwise it depends only on a² through z =
    ''' sqrt(ln(25/a²)), as a cubic over a quartic in z. As a² nears 25, z nears 0 and the ratio
    ''' tends to -5392.55692478/1000, about -5.39.
    ''' </summary>
    Public Function SFKT(ByVal a As Double) As Double

        Dim Sfkt_local As Double
        Dim z As Double

        If a * a > 24.99 Then
            Sfkt_local = -a
        Else
            z = Sqrt(Log(25 / (a * a)))
            Sfkt_local = ((1089.72995117 * z - 3883.68305104) * z + 5621.10547023) * z - 5392.55692478
            Dim yy As Double = ((-3.29129113899 * z + 66.91368273) * z + 507.326632469) * z - 724.964855323
            yy = yy * z + 1000
            Sfkt_local = Sfkt_local / yy
        End If

        SFKT = Sfkt_local

    End Function


    ''' <summary>
    ''' Maps BorderRenderer's palette onto two colours: white for entries 06, 09, 10, 14, 16, 19 and
    ''' 22, and MenuBackgroundFarbe for the rest, including the highlight colour.
    ''' </summary>
    Public Sub UpdateClsMenuRendererColors()
        BorderRenderer.PaletteColor02 = MenuBackgroundFarbe
        BorderRenderer.PaletteColor16 = Color.White
        BorderRenderer.PaletteColor15 = MenuBackgroundFarbe

        BorderRenderer.PaletteColor17 = MenuBackgroundFarbe

        BorderRenderer.PaletteColor01 = MenuBackgroundFarbe

        BorderRenderer.PaletteColor03 = MenuBackgroundFarbe
        BorderRenderer.PaletteColor05 = MenuBackgroundFarbe

        BorderRenderer.PaletteColor10 = Color.White

        BorderRenderer.PaletteColor07 = MenuBackgroundFarbe

        BorderRenderer.PaletteColor12 = MenuBackgroundFarbe

        BorderRenderer.PaletteColor14 = Color.White
        BorderRenderer.PaletteColor09 = Color.White
        BorderRenderer.PaletteColor13 = MenuBackgroundFarbe

        BorderRenderer.PaletteColor04 = MenuBackgroundFarbe
        BorderRenderer.PaletteColor08 = MenuBackgroundFarbe
        BorderRenderer.PaletteColor06 = Color.White

        BorderRenderer.PaletteHighlightColor = MenuBackgroundFarbe

        BorderRenderer.PaletteColor19 = Color.White
        BorderRenderer.PaletteColor11 = MenuBackgroundFarbe

        BorderRenderer.PaletteColor22 = Color.White
        BorderRenderer.PaletteColor18 = MenuBackgroundFarbe

        BorderRenderer.PaletteColor20 = MenuBackgroundFarbe

    End Sub
    ''' <summary>
    ''' frm is late-bound, so any form-like object with these members is accepted; the size it ends
    ''' with is AktScreenSize.
    ''' </summary>
    Public Sub Zentrier(ByVal frm As Object)

        frm.Location = AktLocation
        frm.Size = MiniScreenSize

        frm.Size = AktScreenSize

        ' Styles only controls exactly three levels down (C1Sizer, then TableLayoutPanel, then
        ' CheckBox or Button), and an exception ends this pass silently.
        Try


            Dim ctrl As Control
            For Each ctrl In frm.Controls
                If TypeOf ctrl Is C1Sizer Then
                    For Each ctrl2 As Control In CType(ctrl, C1Sizer).Controls
                        If TypeOf ctrl2 Is TableLayoutPanel Then
                            For Each ctrl3 As Control In CType(ctrl2, TableLayoutPanel).Controls
                                If TypeOf ctrl3 Is CheckBox Then
                                    CType(ctrl3, CheckBox).FlatStyle = FlatStyle.Flat
                                ElseIf TypeOf ctrl3 Is Button Then

                                    With CType(ctrl3, Button)
                                        .Focus()
                                        .FlatStyle = FlatStyle.Flat
                                        .FlatAppearance.BorderSize = 1
                                        .FlatAppearance.BorderColor = CType(ButtonRandFarbe, Color)
                                        .BackColor = CType(ButtonBackcolorFarbe, Color)
                                        .Width = 120
                                        .Height = 30
                                        .Font = New System.Drawing.Font(.Font.Name, CSng(MenuFontsize), .Font.Style, .Font.Unit)
                                    End With

                                    ' Each call adds another pair of handlers, so styling the same
                                    ' form twice makes the hover handlers run twice.
                                    AddHandler CType(ctrl3, Button).MouseEnter, AddressOf Button_MouseEnter
                                    AddHandler CType(ctrl3, Button).MouseLeave, AddressOf Button_MouseLeave

                                End If

                            Next

                        End If
                    Next

                End If
            Next
        Catch ex As Exception
        End Try
        AktuellerFormName = frm.Name ' gets the active subfrom name e.g."frmCRM"


        ' Every top-level control takes ButtonMouseEnterFarbe as its background, except a
        ' MenuStrip, which gets a new clsMenuRenderer and is set back to white.
        For Each ctrl As Control In frm.Controls
            ctrl.BackColor = ButtonMouseEnterFarbe

            If TypeOf ctrl Is MenuStrip Then
                Dim aktMenuStrip As MenuStrip
                aktMenuStrip = ctrl
                aktMenuStrip.Renderer = New clsMenuRenderer

                aktMenuStrip.Refresh()

                ctrl.BackColor = Color.White
            End If

        Next

        frm.StartPosition = FormStartPosition.WindowsDefaultLocation
        frm.Name = AktuellerFormName
        ' The caption is prefixed with the runtime type name, so a form of type frmCRM titled
        ' Kunden shows "frmCRM Kunden"; each further call adds another prefix.
        frm.Text = frm.GetType().Name.ToString() + " " + frm.Text


    End Sub

    ''' <summary>
    ''' Moves ModulName to the front of colMRUFiles, keyed by its string form. With [B, A],
    ''' selecting A removes A and reinserts it before position 1, giving [A, B]; with a limit of 2,
    ''' a new name C gives [C, B, A], and A is then dropped.
    ''' </summary>
    Public Sub AktModulListe(ModulName As Object, Kurzform As Object)

        If colMRUFiles.Count = 0 Then

            colMRUFiles.Add(ModulName, CStr(ModulName))

        Else

            ' Removing a key that is not present throws; the error is ignored, so a new name is
            ' simply inserted.
            Try
                colMRUFiles.Remove(CStr(ModulName))
            Catch ex As Exception
            End Try

            ' If the removal emptied the list, there is no position 1 to insert before, so a plain
            ' Add is used.
            If colMRUFiles.Count = 0 Then
                colMRUFiles.Add(ModulName, CStr(ModulName))
            Else
                colMRUFiles.Add(ModulName, CStr(ModulName), 1)
            End If

            ' Only the last entry is removed, which is enough because each call adds at most one.
            If colMRUFiles.Count > MaxNumRecentFiles Then
                colMRUFiles.Remove(colMRUFiles.Count)

            End If

        End If

        AlleButtonsDeaktivieren()

        AddrecRicht_aktualisieren()

    End Sub


End Module

End Namespace
