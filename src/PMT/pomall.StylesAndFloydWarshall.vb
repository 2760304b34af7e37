' Styles a FlexChart, switches button colors on mouse hover, and computes longest paths over an
' integer adjacency matrix in place. The chart routine clears existing series before applying
' fonts, axis strokes and light grid lines. The hover handlers read module-level color settings,
' and leaving a button puts its colors back. FloydWarshall copies the matrix, improves each pair
' through every intermediate vertex, then writes the result back.
Imports System.Math
Imports Microsoft.VisualBasic
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Util
Imports C1.Win.C1Chart
Imports Lassalle.Flow


Imports C1.Chart.FlexChart.Printing
Imports C1.Win.FlexChart
Imports System.Security.Cryptography
Imports System.Security
Imports System.Data.SqlClient
Imports C1.Win.C1Sizer


Namespace PMT
Partial Module pomall

    ''' <summary>
    ''' The untyped argument is cast to a FlexChart, so any other object throws at the cast. Series
    ''' are cleared first, so call this before adding data.
    ''' </summary>
    Public Sub FlexchartStil(FlexChart)
        With CType(FlexChart, C1.Win.Chart.FlexChart)
            .Series.Clear()
            .BackColor = Color.White
            .Header.Style.StrokeColor = Color.Black
            .Header.Style.Font = New Font("Arial", 16)
            .Legend.Style.Font = New Font("Arial", 12)
            .AxisX.Style.StrokeColor = Color.Black
            .AxisX.Style.Font = New Font("Arial", 12)
            .AxisX.MajorGrid = True
            .AxisX.Style.StrokeWidth = 1
            .AxisX.MajorGridStyle.StrokeWidth = 0.2
            .AxisX.MajorGridStyle.StrokeColor = Color.LightGray
            .AxisY.Style.StrokeColor = Color.Black
            .AxisY.Style.Font = New Font("Arial", 12)
            .AxisY.MajorGrid = True
            .AxisY.Style.StrokeWidth = 1
            .AxisY.MajorGridStyle.StrokeWidth = 0.2
            .AxisY.MajorGridStyle.StrokeColor = Color.LightGray
            .Visible = True
        End With
    End Sub

    Sub Button_MouseEnter(sender As Object, e As Object)
        With CType(sender, Button)
            .UseVisualStyleBackColor = False
            .FlatStyle = FlatStyle.Flat
            ' Enter switches the button to flat style, and leave never sets it back, so the button
            ' stays flat after its first hover.
            .BackColor = ButtonMouseEnterFarbe
            .ForeColor = If(ButtonMouseEnterForegroundFarbe, Nothing)
            SetBackgroundMode(.Handle, 1)  '1 equal transparent
            SetTextColor(.Handle, ButtonMouseEnterFarbe)
        End With
    End Sub

    Sub Button_MouseLeave(sender As Object, e As Object)
        With CType(sender, Button)
            .UseVisualStyleBackColor = False
            .BackColor = If(ButtonBackcolorFarbe, Nothing)
            .ForeColor = Color.Black
            SetBackgroundMode(.Handle, 1)  '1 equal transparent
            SetTextColor(.Handle, If(ButtonRandFarbe, Nothing))
        End With
    End Sub


    Sub Button_Enter(frm As Object)

    End Sub

    ' Longest paths between all vertices; values of -99999 or less mark unreachable vertices.
    Sub FloydWarshall(ByVal graph As Object, ByVal verticesCount As Integer)
        Dim result(verticesCount - 1, verticesCount - 1) As Integer
        ' graph must be an Integer(,) of at least verticesCount by verticesCount, or the cast or
        ' indexing fails. The paths are computed on a copy and then written back into the caller's array.
        For i = 0 To verticesCount - 1
            For j = 0 To verticesCount - 1
                result(i, j) = CType(graph, Integer(,))(i, j)
            Next
        Next

        ' The outer index i is the intermediate vertex. For example, with result(0,1)=3,
        ' result(1,2)=4 and result(0,2)=5, pass i=1 gives 3+4=7>5, so result(0,2) becomes 7.
        For i = 0 To verticesCount - 1
            For j = 0 To verticesCount - 1
                ' Sources that cannot reach i are skipped, so the sentinel never enters a sum.
                If result(j, i) > -99999 Then
                    For k = 0 To verticesCount - 1
                        If result(j, i) + result(i, k) > result(j, k) Then
                            result(j, k) = result(j, i) + result(i, k)
                        End If

                    Next
                End If
            Next
        Next

        ' Although graph is passed ByVal, arrays are reference types, so these writes reach the
        ' caller's array.
        For i = 0 To verticesCount - 1
            For j = 0 To verticesCount - 1
                CType(graph, Integer(,))(i, j) = result(i, j)
            Next
        Next

    End Sub
End Module
End Namespace
