' Holds the form's menu exit handler and five empirical functions that turn an integer WH and SV
' into a Single ratio. Two of the functions also take a Single DdN. None of them reads or writes
' form state, so they can be called in any order. Each function evaluates one closed-form
' expression in Double arithmetic and stores the results in Single.
Imports PMT.LIBDECL.PUB
Imports System.Math
Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart
Imports C1.Chart
Imports C1.C1Excel

Namespace PMT
Partial Public Class FLBlumen
    Inherits System.Windows.Forms.Form

    Private Sub OnExitClick(ByVal sender As Object, ByVal e As EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub

#Region "Reinullanteile nach Basu 1969 7a"
    Private Function ComputeInverseRatio(ByVal WH As Integer, ByVal SV As Integer) As Single
        Dim ErN As Single
        ' When SV is 1 the power term equals 1, so ErN is 0 and the function returns exactly 1.
        ErN = 0.2199999988079071 + -0.2199999988079071 * Math.Pow(SV, -0.7599999904632568)
        Dim Nenn As Single
        Nenn = 0.8100000023841858 + -0.2800000011920929 * Math.Pow(SV, -0.5099999904632568)
        Dim Ergeb As Single
        Ergeb = ErN / (WH + Nenn)
        Dim Ergebni As Single
        Ergebni = 1.0F - Ergeb
        Return Ergebni
    End Function
#End Region

#Region "Reinullanteile nach Blumenfeld 1985 8"
    Private Function ComputeDensityRatio(ByVal WH As Integer, ByVal SV As Integer) As Single
        Dim Wert As Single
        ' Example: WH=1, SV=2 gives 2*2/(4*2-2) = 4/6 ≈ 0.667, and SV=1 reduces to (WH+1)/(WH+1) =
        ' 1.
        Wert = (WH + 1.0) * SV / ((WH + 3.0) * SV - 2.0)
        Return Wert

    End Function
#End Region

#Region "Reinullanteile nach Knott 1962"
    Private Function ComputeCurveValue(ByVal WH As Integer, ByVal SV As Integer, ByVal DdN As Single) As Single
        Dim BN As Single = 1.67 * (SV - 1) * DdN
        Dim NE As Single = 1 + SV + 0.31 * DdN + 1.67 * SV * WH / (2.0F * DdN)
        ' SV=1 makes BN zero, so R0 is 1, and a larger BN/NE pulls R0 toward 0.
        Dim R0 As Single = 1.0F / (1.0F + BN / NE)
        Return R0
    End Function
#End Region

#Region "Reinullanteile nach Martin 1949"
    Private Function ComputeComplementRatio(ByVal WH As Integer, ByVal SV As Integer) As Single
        Dim abc As Single
        Dim Ben As Single
        ' SV=1 zeroes the numerator, giving 1. For WH=1, SV=2: 0.18/(2+1.0638) ≈ 0.0588, so the
        ' result is about 0.941.
        Ben = 0.18 * (SV - 1.0) / (SV * WH + 0.5319 * SV)
        abc = 1.0F - Ben
        Return abc
    End Function

    Private Function ComputeFittedRatio(ByVal WH As Integer, ByVal SV As Integer, ByVal DdN As Single) As Single
        Dim FF2 As Single
        Dim ABCD As Single
        Dim MO, MV, PO, PV, MN, MZ, PN, PZ As Single
        ' The four coefficients are quadratics in DdN. MZ and PZ build the numerator MO, while MN
        ' and PN build the offset PO, and each is scaled by SV raised to its own negative
        ' exponent.
        MN = -1.404 * Math.Pow(DdN, 2) - 0.0463
        MZ = -2.1197 * Math.Pow(DdN, 2) - 0.0896 * DdN
        PN = 1.8945 * Math.Pow(DdN, 2) + 1.9262 * DdN
        PZ = 2.0607 * Math.Pow(DdN, 2) + 0.1548 * DdN - 0.015
        MV = -0.8196F
        MO = PZ + MZ * Math.Pow(SV, MV)
        PV = -0.8768F
        PO = PN + MN * Math.Pow(SV, PV)
        FF2 = MO / (WH + PO)
        ABCD = 1.0F - FF2
        Return ABCD
    End Function
#End Region

End Class
End Namespace
