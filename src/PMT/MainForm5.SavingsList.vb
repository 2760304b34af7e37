' Fills two grids from routing state: a distance-matrix table and a list of savings records. Each
' row is built as one string with "‡" between cells and passed to AddItem. WriteListe joins
' integers with the same separator. writeSavingliste reads _rowCount, _customerCount,
' _distanceMatrix and _records, so these must be filled before it is called.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Sizer
Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports Lassalle.Flow

Namespace PMT
Partial Public Class MainForm5
    Inherits Form

    Public Function WriteListe(liste As List(Of Integer)) As String

        Dim strListe As String = ""

        ' The separator goes before every element but the first, so {3, 7, 9} gives "3‡7‡9"; an
        ' empty list returns "".
        For i As Integer = 0 To liste.Count - 1
            If i = 0 Then
                strListe = liste(i).ToString
            Else
                strListe &= "‡" & liste(i).ToString
            End If
        Next
        Return strListe

    End Function


    Sub writeSavingliste()
        Dim str As String = ""

        GetSystemGrid(Me).AddItem(CStr(ConvertIndexToValue(35326)))

        ' Indices run from 1 to _rowCount, and the index equal to _customerCount is skipped as
        ' both row and column.
        For row As Integer = 1 To _rowCount
            If row <> _customerCount Then
                str = CStr(Geometry.UiDefaults.LabelTexts(row))

                For col As Integer = 1 To _rowCount
                    If col <> _customerCount Then
                        ' Diagonal cells get a fixed value instead of the matrix distance.
                        If row = col Then
                            str &= CStr(ConvertIndexToValue(34974))
                        Else
                            str &= "‡" & _distanceMatrix(row, col).ToString
                        End If
                    End If
                Next
                GetSystemGrid(Me).AddItem(str)
            End If
        Next

        ' Setting Rows.Count to 0 clears GetGrid1 before its four columns are laid out.
        GetGrid1(Me).Rows.Count = 0
        GetGrid1(Me).Cols.Count = 4
        GetGrid1(Me).Cols(0).StarWidth = ConvertIndexToValue(5354)
        GetGrid1(Me).Cols(1).StarWidth = ConvertIndexToValue(5354)
        GetGrid1(Me).Cols(2).StarWidth = ConvertIndexToValue(34664)
        GetGrid1(Me).Cols(3).StarWidth = ConvertIndexToValue(35344)

        GetGrid1(Me).Cols(0).TextAlign = TextAlignEnum.CenterCenter
        GetGrid1(Me).Cols(1).TextAlign = TextAlignEnum.CenterCenter
        GetGrid1(Me).Cols(2).TextAlign = TextAlignEnum.CenterCenter
        GetGrid1(Me).Cols(3).TextAlign = TextAlignEnum.CenterCenter

        str = CStr(ConvertIndexToValue(35352))
        GetGrid1(Me).AddItem(str)
        str = CStr(ConvertIndexToValue(35382))
        GetGrid1(Me).AddItem(str)

        ' Each record adds one row of three cells: FromIndex, ToIndex and Saving.
        For Each record As Routing.CellValue In _records
            str = record.FromIndex.ToString & "‡" & record.ToIndex.ToString & "‡" & record.Saving.ToString
            GetGrid1(Me).AddItem(str)
        Next

    End Sub


End Class
End Namespace
