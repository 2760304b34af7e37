' Builds and sizes the grids of the rcpsp form that show activities, their schedule times,
' resources and per-activity resource demand. Gridaufbau fills the activity grid and the time grid
' from AnzKnoten, KnotBez, d, NumRes, Farbe and ResKap, then calls fgkjrAufbauen. fgkjrAufbauen
' writes the kjr demand matrix into C1FlexGrid3, and fgkjrlesen reads the same cell range back
' into kjr. rcpsp_Resize recomputes column widths from the current grid sizes.
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports C1.Win.C1Chart

Namespace PMT
Partial Public Class rcpsp
    Inherits System.Windows.Forms.Form

#Region "genome-Aufbau"

    Private Sub rcpsp_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim r As Integer
        Dim krzg_gr As Size

        ' The four widths take 15, 15, 20 and 20 percent of the grid width, leaving the rest free;
        ' a 400-pixel grid gives 60, 60, 80 and 80.
        With Me.C1FlexGrid2
            .Cols.Count = 4
            For r = 0 To .Cols.Count - 1
                .Cols(r).TextAlign = TextAlignEnum.CenterCenter
                .Cols(r).TextAlignFixed = TextAlignEnum.CenterCenter
                krzg_gr = .Size
                .Cols(0).Width = CInt(krzg_gr.Width * 0.15)
                krzg_gr = .Size
                .Cols(1).Width = CInt(krzg_gr.Width * 0.15)
                krzg_gr = .Size
                .Cols(2).Width = CInt(krzg_gr.Width * 0.2)
                krzg_gr = .Size
                .Cols(3).Width = CInt(krzg_gr.Width * 0.2)
            Next
            .AutoSizeRows()
        End With

        With Me.C1FlexGrid1
            For r = 0 To .Cols.Count - 1
                .Cols(r).TextAlign = TextAlignEnum.CenterCenter
                .Cols(r).TextAlignFixed = TextAlignEnum.CenterCenter
                krzg_gr = .Size
                ' Every column gets an equal share, so a 500-pixel grid with five columns gives
                ' 100 each.
                .Cols(r).Width = CInt(krzg_gr.Width / .Cols.Count)
            Next
        End With

        With Me
            .GridAlign()
            .C1Sizer1.Dock = DockStyle.Top
        End With

    End Sub

    Private Sub Gridaufbau()
        Dim r As Integer
        Dim lastr As Integer
        Dim vsCellRange As CellRange

        ' Rows 1 to AnzKnoten receive one activity each, with row 0 holding the headers.
        lastr = AnzKnoten
        Me.C1FlexGrid2.Clear(ClearFlags.Content)
        With Me.C1FlexGrid2
            For r = 0 To .Cols.Count - 1
                .Cols(r).TextAlign = TextAlignEnum.CenterCenter
                .Cols(r).TextAlignFixed = TextAlignEnum.CenterCenter
                .Cols(r).Width = CInt(.Size.Width / .Cols.Count)
            Next
        End With

        Me.C1FlexGrid2.SetData(0, 0, Local.strVorgang)
        Me.C1FlexGrid2.SetData(0, 1, Local.strDauer & "")
        Me.C1FlexGrid2.SetData(0, 2, Local.strRessource & "")
        Me.C1FlexGrid2.SetData(0, 3, Local.strKapazitaet & "")
        For r = 1 To lastr
            Me.C1FlexGrid2.SetData(r, 0, KnotBez(r))
            ' Column 1 holds the duration d(r) of the activity named in column 0 of the same row.
            Me.C1FlexGrid2.SetData(r, 1, Format(Module1.d(r), ""))
        Next

        Me.C1FlexGrid1.Clear(ClearFlags.Content)
        Me.C1FlexGrid1.SetData(0, 0, Local.strVorgang)
        Me.C1FlexGrid1.SetData(0, 1, Local.strFAZ & "")
        Me.C1FlexGrid1.SetData(0, 2, Local.strFEZ & "")
        Me.C1FlexGrid1.SetData(0, 3, Local.strSAZ & "")
        Me.C1FlexGrid1.SetData(0, 4, Local.strSEZ & "")
        For r = 1 To lastr
            Me.C1FlexGrid1.SetData(r, 0, KnotBez(r))
        Next

        With Me.C1FlexGrid1
            ' Column 0 gets a fifth of the width and each following column copies its left
            ' neighbour, so all five columns end up equal.
            .Cols(0).Width = CInt(.Size.Width / 5)
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            For r = 1 To 4
                .Cols(r).Width = .Cols(r - 1).Width
                .Cols(r).TextAlign = TextAlignEnum.CenterCenter
                .Cols(r).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
        End With

        ' Any exception while writing resource numbers, colours or capacities is swallowed,
        ' leaving the remaining cells unfilled.
        Try
            For r = 1 To NumRes
                Me.C1FlexGrid2.SetData(r, 2, r)
                vsCellRange = Me.C1FlexGrid2.GetCellRange(r, 2, r, 2)
                vsCellRange.StyleNew.BackColor = Farbe(r)
            Next r
            For r = 1 To NumRes
                Me.C1FlexGrid2.SetData(r, 3, ResKap(r).ToString)
            Next
        Catch ex As Exception
        End Try

        Try
            ' The demand grid is rebuilt even when filling the cells above failed.
            fgkjrAufbauen()
            Me.C1FlexGrid4.Refresh()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Copies the demand grid back into kjr for activities 1 to NumVor and resources 1 to NumRes. A
    ''' cell whose content CInt cannot convert raises an exception that is not caught here.
    ''' </summary>
    Sub fgkjrlesen()
        Dim r, c As Integer
        For r = 1 To NumVor
            For c = 1 To NumRes
                kjr(r, c) = CInt(Me.C1FlexGrid3.GetData(r, c))
            Next
        Next
    End Sub

    Sub fgkjrAufbauen()
        Dim r, c As Integer
        Dim crg As CellRange
        With Me.C1FlexGrid3
            ' Rows.Fixed and Cols.Fixed are 0, so the header row and the label column are ordinary
            ' cells and get their look from the styles set below.
            .Clear()
            .Rows.Count = NumVor + 1
            .Rows.Fixed = 0
            ' One column per resource plus the label column; with NumVor 3 and NumRes 2 the grid
            ' has 4 rows and 3 columns.
            .Cols.Count = NumRes + 1
            .Cols.Fixed = 0
            For r = 0 To .Cols.Count - 1
                .Cols(r).Width = 80
                .Cols(r).TextAlign = TextAlignEnum.CenterCenter
            Next
            For r = 1 To .Cols.Count - 1
                Me.C1FlexGrid3.SetData(0, r, r.ToString)
            Next
            For r = 1 To .Rows.Count - 1
                Me.C1FlexGrid3.SetData(r, 0, KnotBez(r))
            Next

            crg = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            crg.StyleNew.BackColor = pomall.rgStyleNewBackColor
            crg.StyleNew.Font = New Font("Arial", 8, FontStyle.Regular)
            crg = .GetCellRange(0, 0, .Rows.Count - 1, 0)
            crg.StyleNew.BackColor = pomall.rgStyleNewBackColor
            crg.StyleNew.Font = New Font("Arial", 8, FontStyle.Regular)

            Me.C1FlexGrid3.SetData(0, 0, "Periode")

            ' The cell at row r and column c shows kjr(r, c), the same indexing fgkjrlesen uses to
            ' read it back.
            For r = 1 To .Rows.Count - 1
                For c = 1 To .Cols.Count - 1
                    Me.C1FlexGrid3.SetData(r, c, kjr(r, c).ToString)
                Next
            Next
        End With

    End Sub
#End Region
End Class
End Namespace
