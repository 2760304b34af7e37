' Filters keystrokes for the form's grid editors and plain input controls, and lays out grid
' columns when the form resizes. Each filter first clears the ErrorProvider message on its target,
' then rejects a key by showing a message and setting Handled. The filters accept digits, control
' keys, and the Geometry.UiDefaults.DefaultValue character only while the current text does not
' already contain it.
Imports System.ComponentModel
Imports Lassalle.Flow
Imports C1.Win.C1FlexGrid
Imports Lassalle.PrnFlow

Namespace PMT
Partial Public Class DDLTFALT
    Inherits System.Windows.Forms.Form

    Public Sub NumeinFG(sender As Object, e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
        ' Clearing before the check removes an earlier rejection message as soon as an acceptable
        ' key arrives.
        ErrorProvider1.SetError(fgProb.Editor, "")
        ' With editor text "12" followed by the separator, another separator gives IndexOf >= 0
        ' and is rejected, while "5" passes. VB Or/And do not short-circuit, so IndexOf runs on
        ' every keystroke.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And fgProb.Editor.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(fgProb.Editor, Localization.SharedState.OkOnly2)
            ' Setting Handled stops the editor from inserting the rejected character.
            e.Handled = True
        End If
    End Sub


    Public Sub NumeinFGL(sender As Object, e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
        ErrorProvider1.SetError(fgProbL.Editor, "")
        ' Column 0 accepts whole numbers only, and Exit Sub keeps its digits-only message from
        ' being replaced by the general check below.
        If e.Col = 0 Then
            If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
                ErrorProvider1.SetError(fgProbL.Editor, Localization.SharedState.DigitsOnlyMessage)
                e.Handled = True
                Exit Sub
            End If
        End If
        ' The separator lookup is late-bound through CallByName with member names from
        ' LookupResource, so it fails at run time if sender lacks those members.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And CallByName(CallByName(sender, LookupResource(2510), CallType.Get), LookupResource(2522), CallType.Method, Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(fgProbL.Editor, Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Serves ordinary KeyPress events, and CType throws if sender is not a Control.
    ''' </summary>
    Public Sub Numein(sender As Object, e As KeyPressEventArgs)
        ErrorProvider1.SetError(CType(sender, Control), "")
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And CallByName(CallByName(sender, LookupResource(2510), CallType.Get), LookupResource(2522), CallType.Method, Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(CType(sender, Control), Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Widths follow ClientSize only at the moment this runs. List1 needs at least four columns and
    ''' fgProb and fgProbL at least two.
    ''' </summary>
    Private Sub AdjustGridColumnAlignment(a As Object, b As EventArgs) Handles MyBase.Resize
        With List1
            ' With a ClientSize width of 400 and four columns, each column gets 100. Extra columns
            ' raise Cols.Count, which narrows these four, and they stay unsized.
            .Cols(0).Width = CInt(.ClientSize.Width / .Cols.Count)
            .Cols(1).Width = CInt(.ClientSize.Width / .Cols.Count)
            .Cols(2).Width = CInt(.ClientSize.Width / .Cols.Count)
            .Cols(3).Width = CInt(.ClientSize.Width / .Cols.Count)
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = TextAlignEnum.CenterCenter
            .Cols(2).TextAlign = TextAlignEnum.CenterCenter
            .Cols(3).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        End With
        With fgProb
            ' CInt rounds half to even, so a width of 301 gives 150.5, which becomes 150 per
            ' column.
            .Cols(0).Width = CInt(.ClientSize.Width / 2)
            .Cols(1).Width = CInt(.ClientSize.Width / 2)
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        End With
        With fgProbL
            .Cols(0).Width = CInt(.ClientSize.Width / 2)
            .Cols(1).Width = CInt(.ClientSize.Width / 2)
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        End With
    End Sub
End Class
End Namespace
