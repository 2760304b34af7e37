' Keypress handlers that filter what can be typed into numeric fields and grid editors, a routine
' that fills the GlInstr grid with one row per period, and a resize handler that spreads column
' widths across both grids. Each filter first clears the ErrorProvider message on its control,
' then cancels a rejected key by setting e.Handled and shows Localization.SharedState.OkOnly2
' instead.
Imports C1.Win.C1FlexGrid
Imports System
Imports System.Drawing
Imports System.Windows.Forms

Namespace PMT
Partial Public Class StaticUncertainty
    Inherits System.Windows.Forms.Form


    Public Sub Numein(ByVal sender As Object, ByVal e As KeyPressEventArgs)

        ErrorProvider1.SetError(DirectCast(sender, Control), "")
        ' VB's And binds tighter than Or, so the DefaultValue character is allowed only when the
        ' CallByName lookup returns -1. Or and And do not short-circuit, so that lookup runs on
        ' every key.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = Geometry.UiDefaults.DefaultValue And CallByName(CallByName(sender, GetResource(2510), CallType.Get), GetResource(2522), CallType.Method, Geometry.UiDefaults.DefaultValue) = -1) Then
            ErrorProvider1.SetError(DirectCast(sender, Control), Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

    Public Sub NumeinFG(ByVal sender As Object, ByVal e As KeyPressEditEventArgs)

        ErrorProvider1.SetError(DirectCast(Me.FGF, C1FlexGrid).Editor, "")
        ' When the editor text already holds the resource 33012 text, only digits, control keys
        ' and a single DefaultValue character are accepted.
        If DirectCast(Me.FGF, C1FlexGrid).Editor.Text.IndexOf(GetResource(33012)) <> -1 Then
            If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = Geometry.UiDefaults.DefaultValue And DirectCast(Me.FGF, C1FlexGrid).Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1) Then
                ErrorProvider1.SetError(DirectCast(Me.FGF, C1FlexGrid).Editor, Localization.SharedState.OkOnly2)
                e.Handled = True
            End If
        Else
            ' Otherwise the resource 33012 character is also accepted, once. Each of the two
            ' special characters is accepted only while it is absent from the text.
            If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = Geometry.UiDefaults.DefaultValue And DirectCast(Me.FGF, C1FlexGrid).Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1 Or e.KeyChar = GetResource(33012) And DirectCast(Me.FGF, C1FlexGrid).Editor.Text.IndexOf(GetResource(33012)) = -1) Then
                ErrorProvider1.SetError(DirectCast(Me.FGF, C1FlexGrid).Editor, Localization.SharedState.OkOnly2)
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the else-branch of NumeinFG without the 33012 character, applied to the GlInstr
    ''' editor.
    ''' </summary>
    Public Sub NumeinFG1(ByVal sender As Object, ByVal e As KeyPressEditEventArgs)

        ErrorProvider1.SetError(DirectCast(Me.GlInstr, C1FlexGrid).Editor, "")
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = Geometry.UiDefaults.DefaultValue And DirectCast(Me.GlInstr, C1FlexGrid).Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1) Then
            ErrorProvider1.SetError(DirectCast(Me.GlInstr, C1FlexGrid).Editor, Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

    Public Sub SimulDatenAktualisieren()
        Dim a As Integer
        Dim rg As CellRange
        Dim e As Integer

        ' e is incremented before use, so period 1 lands in row 2 and period n in row n+1. Arrays
        ' are read from index 1.
        e = 1
        For a = 1 To PeriodCount
            e = e + 1
            DirectCast(Me.GlInstr, C1FlexGrid).SetData(e, 0, a)
            DirectCast(Me.GlInstr, C1FlexGrid).SetData(e, 1, Format(BaseValues(a), GetResource(5492)))
            DirectCast(Me.GlInstr, C1FlexGrid).SetData(e, 2, Format(Capacities(a), GetResource(5492)))
            DirectCast(Me.GlInstr, C1FlexGrid).SetData(e, 3, Format(Amounts(a), GetResource(5492)))

            ' Column 3 is overwritten. A positive amount stays formatted, and zero or negative
            ' shows the resource 33012 text instead. Both branches reset the cell background to
            ' white.
            If Amounts(a) > 0 Then
                DirectCast(Me.GlInstr, C1FlexGrid).SetData(e, 3, Format(Amounts(a), GetResource(5492)))
                rg = DirectCast(Me.GlInstr, C1FlexGrid).GetCellRange(e, 3, e, 3)
                rg.StyleNew.BackColor = Color.White
            Else
                DirectCast(Me.GlInstr, C1FlexGrid).SetData(e, 3, GetResource(33012))
                rg = DirectCast(Me.GlInstr, C1FlexGrid).GetCellRange(e, 3, e, 3)
                rg.StyleNew.BackColor = Color.White
            End If
        Next
    End Sub

    Private Sub AutoFitGridColumns(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Dim i As Integer
        Dim vg As C1FlexGrid
        Dim lastCol As Integer
        Dim vh As C1FlexGrid

        vg = DirectCast(Me.FGF, C1FlexGrid)
        PrepareGrid(vg)
        vg.Cols(0).Width = 150
        For i = 0 To vg.Cols.Count - 1
            ' The first column is fixed at 150 and the rest share the remaining width. For
            ' example, width 750 with 5 columns gives (750-150)/4 = 150 each. With a single column
            ' the If skips the division.
            If i > 0 Then vg.Cols(i).Width = CInt((vg.ClientSize.Width - vg.Cols(0).Width) / (vg.Cols.Count - 1))
            vg.Cols(i).TextAlign = TextAlignEnum.CenterCenter
            vg.Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
        Next
        vg = Nothing

        vh = DirectCast(Me.GlInstr, C1FlexGrid)
        PrepareGrid(vh)
        lastCol = vh.Cols.Count - 1
        For i = 0 To lastCol
            ' Every GlInstr column gets an equal share, rounded by CInt. With zero columns the
            ' loop does not run.
            vh.Cols(i).Width = CInt(vh.ClientSize.Width / vh.Cols.Count)
            vh.Cols(i).TextAlign = TextAlignEnum.CenterCenter
            vh.Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
        Next
        vh = Nothing
    End Sub
End Class
End Namespace
