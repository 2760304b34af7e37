Namespace PMT
''' <summary>
''' Accessors of the form's own controls, as the other pieces of Inst1 call them.
''' </summary>
Partial Class Inst1

    ''' <summary>
    ''' The base form's part of Dispose (the designer's Dispose hands it the form itself).
    ''' </summary>
    Private Sub DisposeForm(ByVal target As Object, ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend Shared Function GetAggregateBox(ByVal target As Object) As Object
        Return CType(target, Inst1).NAggregateBox
    End Function

    Friend Shared Function GetButton1(ByVal target As Object) As Object
        Return CType(target, Inst1).Button1
    End Function

    Friend Shared Function GetC1Sizer1(ByVal target As Object) As Object
        Return CType(target, Inst1).C1Sizer1
    End Function

    Friend Shared Function GetContextMenuStrip1(ByVal target As Object) As Object
        Return CType(target, Inst1).ContextMenuStrip1
    End Function

    Friend Shared Function GetFgProb(ByVal target As Object) As Object
        Return CType(target, Inst1).fgProb
    End Function

    Friend Shared Function GetFirstLabel(ByVal target As Object) As Object
        Return CType(target, Inst1).Label1
    End Function

    Friend Shared Function GetFlexChart1(ByVal target As Object) As Object
        Return CType(target, Inst1).FlexChart1
    End Function

    Friend Shared Function GetList2(ByVal target As Object) As Object
        Return CType(target, Inst1).List2
    End Function

    Friend Shared Function GetMLControl(ByVal target As Object) As Object
        Return CType(target, Inst1).MlTextBox
    End Function

    Friend Shared Function GetMenuStrip1(ByVal target As Object) As Object
        Return CType(target, Inst1).MenuStrip1
    End Function

    Friend Shared Function GetPanel1(ByVal target As Object) As Object
        Return CType(target, Inst1).Panel1
    End Function

    Friend Shared Function GetRepBox(ByVal target As Object) As Object
        Return CType(target, Inst1).CRepBox
    End Function

    Friend Shared Function GetStatusLabel(ByVal target As Object) As Object
        Return CType(target, Inst1).ToolStripStatusLabel1
    End Function

    Friend Shared Function GetStatusStrip1(ByVal target As Object) As Object
        Return CType(target, Inst1).StatusStrip1
    End Function

    Friend Shared Function GetSumTextBox(ByVal target As Object) As Object
        Return CType(target, Inst1).txtSumD
    End Function

    Friend Shared Function GetTabControl1(ByVal target As Object) As Object
        Return CType(target, Inst1).TabControl1
    End Function

    Friend Shared Function GetTableLayoutPanel2(ByVal target As Object) As Object
        Return CType(target, Inst1).TableLayoutPanel2
    End Function

    Friend Shared Function GetVorBox(ByVal target As Object) As Object
        Return CType(target, Inst1).cVorbox
    End Function

End Class
End Namespace
