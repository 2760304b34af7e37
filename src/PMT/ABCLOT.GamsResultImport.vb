' Reads a user-chosen text result file and copies matching lines into the cost matrix until a line
' containing "ScreenEval" is reached. The total cost is then taken from the line after that
' marker. One grid row per product and a final total row are appended, the new product rows are
' colored green, and the chart and column widths are refreshed.
Imports System.Text.RegularExpressions

Namespace PMT
Partial Class ABCLOT
    Inherits System.Windows.Forms.Form

    Private Sub HandleImportClick(a As Object, b As System.EventArgs) Handles GAMSResultEinlesenToolStripMenuItem2.Click
        GAMSErgebnisEinlesen()

    End Sub

    Public Sub GAMSErgebnisEinlesen()
        Dim a As Integer
        Dim b, e, g As String
        Dim i As OpenFileDialog
        Dim j As String
        Dim k() As String

        Dim n, o As Integer
        Dim p As Single
        Dim u() As String

        Dim v, w As Integer

        i = GetOpenFileDialog(Me)
        i.DefaultExt = LoadResourceString(10260)
        i.Filter = LoadResourceString(10270)
        i.Title = LoadResourceString(10344)
        i.FileName = LoadResourceString(10382)
        ' This replaces the file name set just above, so the dialog opens at the Personal folder
        ' path followed by a resource suffix.
        i.FileName = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & LoadResourceString(10402)

        If i.ShowDialog(Me) = DialogResult.OK Then
            If Len(i.FileName) <> 0 Then
                g = System.IO.Path.GetFileNameWithoutExtension(i.FileName)
                e = System.IO.Path.GetDirectoryName(i.FileName)

                Using s As New System.IO.StreamReader(i.FileName)
                    j = s.ReadToEnd()
                End Using
                k = Split(j, Chr(10))

                Do Until a >= k.Length - 1 OrElse k(a).Contains("ScreenEval")
                    a = a + 1
                    ReDim u(10)
                    u = Split(k(a), " ")

                    If u(0).Contains(LoadResourceString(10474)) Then
                        ' The second field gives the row index after a regex strip, the third
                        ' gives the column, and the fourth gives the cost.
                        n = CInt(Regex.Replace(u(1), LoadResourceString(10480), ""))
                        o = CInt(u(2).Replace(LoadResourceString(7742), ""))
                        p = CSng(u(3))
                        _costMatrix(n, o) = p
                    End If
                Loop

                ' The total sits on the line after the marker, so the import stops when there is
                ' no marker or the marker is on the last line.
                If a + 1 >= k.Length OrElse Not k(a).Contains("ScreenEval") Then
                    Exit Sub
                End If

                a = a + 1
                b = Split(k(a), " ")(1)
                _totalCost2 = CSng(b)

                If Not _isInitialized Then
                    PopulateGrid(2)
                End If

                v = _productCount
                For n = 1 To v
                    ' Product 2 with costs 3 and 4 gives "n2XX3XX4".
                    b = "n" & Format(n, "")
                    w = _columnCount
                    For o = 1 To w
                        b = b & "XX" & Format(_costMatrix(n, o), "")
                    Next
                    GetResultsField(Me).AddItem(b)
                Next

                ' The range spans the last _productCount rows, which are the rows just added. The
                ' total row is added afterwards, so it stays uncolored.
                _costRange = GetResultsField(Me).GetCellRange(GetResultsField(Me).Rows.Count - _productCount, 1, GetResultsField(Me).Rows.Count - 1, GetResultsField(Me).Cols.Count - 1)
                _costRange.StyleNew.BackColor = Color.LightGreen

                b = Global.Localization.SharedState.Caption2 & "XX" & Format(_totalCost2, "")
                GetResultsField(Me).AddItem(b)

                BuildChart()
                AutoFitColumns(Nothing, Nothing)
            End If
        End If
    End Sub
End Class
End Namespace
