' Numeric keystroke checks for grid editors and plain controls, a reset of the chart's working
' arrays, and column sizing on form resize. Both key handlers accept digits, control keys and the
' character in Geometry.UiDefaults.DefaultValue (at most once per text). Any other key is flagged
' through ErrorProvider1 and swallowed. The resize handler sets grid column widths before calling
' bild3 and AdjustScrollBars.
Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow
Imports Lassalle.PrnFlow
Imports System.Drawing.Printing


Namespace PMT
Partial Public Class flabgl
    Inherits System.Windows.Forms.Form


    Public Sub NumeinFG(sender As Object, e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)

        Dim _Dugrid As C1FlexGrid

        _Dugrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)

        ' The old error is cleared first, so an earlier rejection's message disappears once a
        ' valid key arrives.
        ErrorProvider1.SetError(_Dugrid.Editor, "")

        ' Column 0 is exempt, so any key passes there.
        If e.Col > 0 Then

            ' The DefaultValue character is allowed only while the editor text lacks it, so a
            ' second one is rejected.
            If Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And _Dugrid.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1) Then
                Exit Sub
            End If

            ErrorProvider1.SetError(_Dugrid.Editor, Localization.SharedState.OkOnly2)
            e.Handled = True

        End If

    End Sub
    Public Sub Numein(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)

        ErrorProvider1.SetError(CType(sender, System.Windows.Forms.Control), "")

        ' Same rule as NumeinFG with no column exemption; sender.Text is late-bound.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And sender.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then

            ErrorProvider1.SetError(CType(sender, System.Windows.Forms.Control), Localization.SharedState.OkOnly2)
            e.Handled = True

        End If

    End Sub
    Private Sub ResetChartData()
        Dim j As Integer
        Dim i As Integer

        ' Only indexes 1 to 30 are cleared; index 0 keeps its value.
        For i = 1 To 30

            ColorIndices(i) = 0
            Priorities(i) = 0
            Thresholds(i) = 0
            HiddenFlags(i) = 0
            PairFloatGrid(i, 1) = 0
            ItemCounts(i) = 0
            LabelValues(i) = 0
            RowStates(i) = 0

            For j = 1 To 30
                Coefficients(i, j) = 0
            Next
        Next

        FlexChart1.Series.Clear()

        AddFlow1.Items.Clear()
    End Sub

    Private Sub OnNoOpEvent(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
    Private Sub BuildGridLayout(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize

        Dim totwidth As Double
        Dim col As Integer

        Try
            Dim headerText As String = CStr(glsys(0, 0))
            ' A throwaway TextBox with the scaled font gives the header width; any exception
            ' leaves column 0 as it was.
            Dim lblsize As New System.Windows.Forms.TextBox

            With lblsize
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                .Text = ""
            End With

            totwidth = lblsize.Width

            glsys.Cols(0).Width = CInt(totwidth)
        Catch ex As Exception
        End Try

        With glsys

            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = TextAlignEnum.CenterCenter
            .Cols(2).TextAlign = TextAlignEnum.CenterCenter

            For col = 2 To glsys.Cols.Count - 1

                ' This overrides the centring just set on column 2.
                .Cols(col).TextAlign = TextAlignEnum.LeftCenter

                If _maxIndex > 0 Then
                    ' Example: client width 900 with columns 0 and 1 at 100 and 200 gives (900 -
                    ' 300) / 6 = 100 per column.
                    .Cols(col).Width = CInt((.ClientSize.Width - (.Cols(0).Width + .Cols(1).Width)) / 6)
                End If

            Next

        End With

        With list1

            .Cols(0).Width = CInt(.ClientSize.Width / 3)
            .Cols(1).Width = CInt(.ClientSize.Width / 3)
            .Cols(2).Width = CInt(.ClientSize.Width / 3)

        End With

        With list2

            .Cols(0).Width = .ClientSize.Width

        End With

        With fgProt

            .Cols(0).Width = CInt(.ClientSize.Width / 3)

        End With

        bild3()

        AdjustScrollBars()

    End Sub
End Class
End Namespace
