Namespace PMT
Partial Public Class FMSStat

    Private CustomStyle As C1.Win.C1FlexGrid.CellStyle

    Friend Shared Function GetTextBox1(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox1
    End Function

    Friend Shared Function GetTextBox2(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox2
    End Function

    Friend Shared Function GetTextBox3(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox3
    End Function

    Friend Shared Function GetTextBox4(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox4
    End Function

    Friend Shared Function GetTextBox5(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox5
    End Function

    Friend Shared Function GetTextBox6(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox6
    End Function

    Friend Shared Function GetTextBox7(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox7
    End Function

    Friend Shared Function GetTextBox8(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox8
    End Function

    Friend Shared Function GetTextBox9(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox9
    End Function

    Friend Shared Function GetTextBox10(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox10
    End Function

    Friend Shared Function GetTextBox11(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox11
    End Function

    Friend Shared Function GetTextBox12(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox12
    End Function

    Friend Shared Function GetTextBox13(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox13
    End Function

    Friend Shared Function GetTextBox14(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox14
    End Function

    Friend Shared Function GetTextBox15(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox15
    End Function

    Friend Shared Function GetTextBox16(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox16
    End Function

    Friend Shared Function GetTextBox17(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox17
    End Function

    Friend Shared Function GetTextBox18(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox18
    End Function

    Friend Shared Function GetTextBox19(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox19
    End Function

    Friend Shared Function GetTextBox20(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox20
    End Function

    Friend Shared Function GetTextBox21(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox21
    End Function

    Friend Shared Function GetTextBox22(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox22
    End Function

    Friend Shared Function GetTextBox23(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox23
    End Function

    Friend Shared Function GetTextBox24(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox24
    End Function

    Friend Shared Function GetTextBox25(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox25
    End Function

    Friend Shared Function GetTextBox26(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox26
    End Function

    Friend Shared Function GetTextBox27(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox27
    End Function

    Friend Shared Function GetTextBox28(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox28
    End Function

    Friend Shared Function GetTextBox29(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox29
    End Function

    Friend Shared Function GetTextBox30(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TextBox30
    End Function

    Friend Shared Function GetNPbox(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).NPbox
    End Function

    Friend Shared Function GetTableLayoutPanel1(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TableLayoutPanel1
    End Function

    Friend Shared Function GetTableLayoutPanel2(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).TableLayoutPanel2
    End Function

    Friend Shared Function GetList1(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).List1
    End Function

    Friend Shared Function GetList2(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).List2
    End Function

    Friend Shared Function GetButton1(ByVal target As Object) As Object
        Return DirectCast(target, FMSStat).Button1
    End Function

    ''' <summary>
    ''' Anchor of the shown rate, ratio and count boxes (left, as the table's columns).
    ''' </summary>
    Friend Shared Function GetBoxAnchor(ByVal target As Object) As Integer
        Return AnchorStyles.Left
    End Function

    ''' <summary>
    ''' Column count of the table of rate, ratio and count boxes (here a TableLayoutPanel, not a grid's Cols).
    ''' </summary>
    Friend Shared Sub SetColumnCount(ByVal panel As Object, ByVal value As Integer)
        DirectCast(panel, TableLayoutPanel).ColumnCount = value
    End Sub

End Class
End Namespace
