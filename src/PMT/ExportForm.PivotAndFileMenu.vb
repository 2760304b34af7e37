' Runs a minimum-ratio pivot search and an in-place pivot exchange on the shared Matrix tableau,
' and handles the form's tab switching and its save and open menu items. SolveSystem chooses a
' pivot row Ir for column Jc from the rows listed in Positions. DecomposeMatrix takes such an Ir
' and Jc and rewrites the tableau around that entry. Matrix is indexed one above the logical row
' and column numbers, and column 1 holds the constant term. The menu handlers pass a chosen file
' path to Speichern or Lesen.
Namespace PMT
Partial Public Class ExportForm
    Inherits System.Windows.Forms.Form

    Private Sub SolveSystem(ByRef Nvar As Object, ByRef Mvar As Object, ByRef Nbase As Object, ByRef MMet As Object, ByRef Ir As Object, ByRef Jc As Object, ByRef Rmin As Object)
        Dim eps, ratio, refRatio, curRatio As Double
        Dim ip, iq, rw, ic As Integer

        ' An entry must be below -eps to count as negative, so values within 1e-6 of zero are
        ' never chosen.
        eps = 0.000001
        ' Ir stays 0 when none of the first MMet listed rows has a negative entry in column Jc.
        Ir = 0
        If MMet < 1 Then Exit Sub
        For ip = 1 To MMet
            ' The first qualifying row seeds Rmin and Ir, the inner loop scans only later listed
            ' rows, and the Exit Sub after it stops the outer loop from seeding again.
            If Matrix(Positions(ip) + 1, Jc + 1) < -eps Then
                ' Example: a constant of 6 with a pivot-column entry of -2 gives a ratio of 3.
                Rmin = -Matrix(Positions(ip) + 1, 1) / Matrix(Positions(ip) + 1, Jc + 1)
                Ir = Positions(ip)
                If ip + 1 > MMet Then Exit Sub
                For iq = ip + 1 To MMet
                    rw = Positions(iq)
                    If Matrix(rw + 1, Jc + 1) < -eps Then
                        ratio = -Matrix(rw + 1, 1) / Matrix(rw + 1, Jc + 1)
                        If ratio < Rmin Then
                            Ir = rw
                            Rmin = ratio
                        ElseIf ratio = Rmin Then
                            For ic = 1 To Nvar
                                refRatio = -Matrix(Ir + 1, ic + 1) / Matrix(Ir + 1, Jc + 1)
                                curRatio = -Matrix(rw + 1, ic + 1) / Matrix(rw + 1, Jc + 1)
                                If curRatio <> refRatio Then Exit For
                            Next ic
                            If curRatio < refRatio Then
                                Ir = rw
                            End If
                        End If
                    End If
                Next iq
                Exit Sub
            End If
        Next ip
    End Sub

    Private Sub DecomposeMatrix(ByRef Nvar As Object, ByRef Mvar As Object, ByRef Mrow As Object, ByRef Ncol As Object, ByRef Ir As Object, ByRef Jc As Object)
        Dim piv As Double
        Dim r, c As Integer

        ' The pivot entry must be nonzero, since its reciprocal scales the whole exchange.
        piv = 1 / Matrix(Ir + 1, Jc + 1)
        If Mrow >= 0 Then
            ' Other rows are updated first because they read the pivot row's original values; the
            ' pivot row is rewritten only afterwards.
            For r = 1 To Mrow + 1
                If r - 1 <> Ir Then
                    ' Example: with a pivot of 2, piv is 0.5, so a pivot-column entry of 4 becomes
                    ' 2, and a cell whose pivot-row value is 6 then drops by 12.
                    Matrix(r, Jc + 1) = Matrix(r, Jc + 1) * piv
                    For c = 1 To Ncol + 1
                        If c - 1 <> Jc Then
                            Matrix(r, c) = Matrix(r, c) - Matrix(Ir + 1, c) * Matrix(r, Jc + 1)
                        End If
                    Next c
                End If
            Next r
        End If
        For c = 1 To Ncol + 1
            If c - 1 <> Jc Then
                ' Pivot-row entries change sign and are divided by the pivot, so 6 becomes -3 when
                ' the pivot is 2.
                Matrix(Ir + 1, c) = -Matrix(Ir + 1, c) * piv
            End If
        Next c
        Matrix(Ir + 1, Jc + 1) = piv
    End Sub

    Private Sub OnTabControl1SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Columns are re-fitted whenever any of the three tab controls changes page.
        AutoSizeColumns(Nothing, Nothing)
    End Sub

    Private Sub OnTabControl2SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl2.SelectedIndexChanged
        AutoSizeColumns(Nothing, Nothing)
    End Sub

    Private Sub OnTabControl3SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl3.SelectedIndexChanged
        AutoSizeColumns(Nothing, Nothing)
    End Sub

    Private Sub OnSaveClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SpeichernToolStripMenuItem.Click
        With Me.SaveFileDialog1
            .DefaultExt = ""
            .Filter = ("Excel files(*.xls)|*.xls*")
            .Title = ""
            ' The dialog starts on the last opened file if there is one; saving does not update
            ' _filePath.
            If _filePath = "" Then
                .FileName = ""
            Else
                .FileName = _filePath
            End If

            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Cancel or an empty name skips the save.
                If Len(.FileName) <> 0 Then
                    Call Speichern(.FileName)
                End If
            End If
        End With
    End Sub

    Private Sub OnOpenClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ÖffnenToolStripMenuItem.Click
        With Me.OpenFileDialog1
            .DefaultExt = ""
            .Filter = ("Excel files(*.xls)|*.xls*")
            .Title = ""
            .FileName = ""
            If _filePath = "" Then
                .FileName = ""
            Else
                .FileName = _filePath
            End If
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If Len(.FileName) <> 0 Then
                    ' _filePath is set before Lesen so a later save dialog offers the same file,
                    ' and the path, appended to EmptyValue, becomes the window title.
                    _filePath = .FileName
                    Call Lesen(.FileName)
                    Geometry.UiDefaults.NullValue = _filePath
                    Me.Text = Geometry.UiDefaults.EmptyValue & "" & Geometry.UiDefaults.NullValue
                End If
            End If
        End With
    End Sub
End Class
End Namespace
